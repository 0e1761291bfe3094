' Abstract base for business objects, exposing an editable name and a read-only primary ID.
Namespace Common
    Public MustInherit Class Model        
        Public MustOverride Property Name() As String
        Public MustOverride ReadOnly Property PrimaryID() As Integer
    End Class
End Namespace
