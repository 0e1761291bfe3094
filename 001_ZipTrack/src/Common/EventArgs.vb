' Abstract base for the domain event args: each subclass reports its domain, an editable row
' filter string and a display title.
Namespace Common
    Public MustInherit Class EventArgs
        Inherits System.EventArgs
        Public MustOverride ReadOnly Property Domain() As Domains
        Public MustOverride Property Filter() As String
        Public MustOverride ReadOnly Property Text() As String
    End Class
End Namespace
