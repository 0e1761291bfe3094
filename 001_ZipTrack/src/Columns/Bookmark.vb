' Supplies the bookmark table's column names through shared read-only properties, each as a
' bracketed form for SQL text and as a bare name. The class cannot be created or inherited, so it
' serves only as a fixed lookup.
Namespace Columns
Public NotInheritable Class Bookmark
    Private Sub New()
    End Sub 
    
    ''' <summary>
    ''' [BookmarkID] is also the fallback sort column in Archive.OrderBookmarksBy.
    ''' </summary>
    Private Shared m_BookmarkIDColumn As String = "[BookmarkID]"
    Private Shared m_BookmarkID As String = "BookmarkID"
    ''' <summary>
    ''' The link from a bookmark to its archive, matching the [ArchiveID] filter that Archive writes
    ''' when fetching bookmarks in order.
    ''' </summary>
    Private Shared m_ArchiveIDColumn As String = "[ArchiveID]"
    Private Shared m_ArchiveID As String = "ArchiveID"
    Private Shared m_DatestampColumn As String = "[Datestamp]"
    Private Shared m_Datestamp As String = "Datestamp"
    Private Shared m_NameColumn As String = "[Name]"
    Private Shared m_Name As String = "Name"
    Private Shared m_NotesColumn As String = "[Notes]"
    Private Shared m_Notes As String = "Notes"
    Private Shared m_WebUrlColumn As String = "[WebUrl]"
    Private Shared m_WebUrl As String = "WebUrl"
    
    ''' <summary>
    ''' Column properties give the bracketed form; the plain properties give the bare name.
    ''' </summary>
    Public Shared ReadOnly Property BookmarkIDColumn() As String
        Get
            Return m_BookmarkIDColumn
        End Get
    End Property
    Public Shared ReadOnly Property BookmarkID() As String
        Get
            Return m_BookmarkID
        End Get
    End Property

    Public Shared ReadOnly Property ArchiveIDColumn() As String
        Get
            Return m_ArchiveIDColumn
        End Get
    End Property
    Public Shared ReadOnly Property ArchiveID() As String
        Get
            Return m_ArchiveID
        End Get
    End Property

    Public Shared ReadOnly Property DatestampColumn() As String
        Get
            Return m_DatestampColumn
        End Get
    End Property
    Public Shared ReadOnly Property Datestamp() As String
        Get
            Return m_Datestamp
        End Get
    End Property

    Public Shared ReadOnly Property NameColumn() As String
        Get
            Return m_NameColumn
        End Get
    End Property
    Public Shared ReadOnly Property Name() As String
        Get
            Return m_Name
        End Get
    End Property

    Public Shared ReadOnly Property NotesColumn() As String
        Get
            Return m_NotesColumn
        End Get
    End Property
    Public Shared ReadOnly Property Notes() As String
        Get
            Return m_Notes
        End Get
    End Property

    Public Shared ReadOnly Property WebUrlColumn() As String
        Get
            Return m_WebUrlColumn
        End Get
    End Property
    Public Shared ReadOnly Property WebUrl() As String
        Get
            Return m_WebUrl
        End Get
    End Property

End Class
End Namespace
