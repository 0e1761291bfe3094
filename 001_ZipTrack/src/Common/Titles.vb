' Titles provides fixed display titles, one per domain plus one for the empty selection, as shared
' read-only properties. The event args classes return these as their Text.
Namespace Common
    Public NotInheritable Class Titles
#Region " Member Variables "

        ''' <summary>
        ''' No setter exposes these shared fields, so they keep their initial values.
        ''' </summary>
        Private Shared m_Empty As String = "Empty Object"
        Private Shared m_Archive As String = "Archive"
        Private Shared m_Bookmark As String = "Bookmark"
        Private Shared m_Document As String = "Document"
        Private Shared m_Website As String = "Website"

#End Region

#Region " Constructors "

        ''' <summary>
        ''' The private constructor prevents instances, since only shared members are used.
        ''' </summary>
        Private Sub New()

        End Sub

#End Region

#Region " Properties "

        Public Shared ReadOnly Property Empty() As String
            Get
                Return m_Empty
            End Get
        End Property

        Public Shared ReadOnly Property Archive() As String
            Get
                Return m_Archive
            End Get
        End Property

        Public Shared ReadOnly Property Bookmark() As String
            Get
                Return m_Bookmark
            End Get
        End Property

        Public Shared ReadOnly Property Document() As String
            Get
                Return m_Document
            End Get
        End Property

        Public Shared ReadOnly Property Website() As String
            Get
                Return m_Website
            End Get
        End Property


#End Region

    End Class

End Namespace
