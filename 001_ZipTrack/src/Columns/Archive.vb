' Supplies the archive table's column names, each in two spellings: bracketed for writing straight
' into SQL text, and bare. They come through shared read-only properties on a class that can be
' neither created nor inherited. The bracketed spellings match the ones the business classes write
' into filter and ORDER BY text, such as [ArchiveID] and [WebsiteID].
Namespace Columns
Public NotInheritable Class Archive
    ''' <summary>
    ''' The private constructor, with NotInheritable, leaves the shared properties as the only way
    ''' to use the class.
    ''' </summary>
    Private Sub New()
    End Sub 
    
    ''' <summary>
    ''' The fields are shared and not ReadOnly, but only the getters below expose them, so code
    ''' outside the class cannot change them.
    ''' </summary>
    Private Shared m_ArchiveIDColumn As String = "[ArchiveID]"
    Private Shared m_ArchiveID As String = "ArchiveID"
    Private Shared m_CommentColumn As String = "[Comment]"
    Private Shared m_Comment As String = "Comment"
    Private Shared m_DatestampColumn As String = "[Datestamp]"
    Private Shared m_Datestamp As String = "Datestamp"
    Private Shared m_DescriptionColumn As String = "[Description]"
    Private Shared m_Description As String = "Description"
    Private Shared m_FileSizeColumn As String = "[FileSize]"
    Private Shared m_FileSize As String = "FileSize"
    Private Shared m_FileUrlColumn As String = "[FileUrl]"
    Private Shared m_FileUrl As String = "FileUrl"
    Private Shared m_NameColumn As String = "[Name]"
    Private Shared m_Name As String = "Name"
    ''' <summary>
    ''' The link from an archive to its website, the same column Website.OrderArchivesBy filters on.
    ''' </summary>
    Private Shared m_WebsiteIDColumn As String = "[WebsiteID]"
    Private Shared m_WebsiteID As String = "WebsiteID"
    
    ''' <summary>
    ''' Each ...Column property returns the bracketed form, and the property of the plain name
    ''' returns the same name without brackets.
    ''' </summary>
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

    Public Shared ReadOnly Property CommentColumn() As String
        Get
            Return m_CommentColumn
        End Get
    End Property
    Public Shared ReadOnly Property Comment() As String
        Get
            Return m_Comment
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

    Public Shared ReadOnly Property DescriptionColumn() As String
        Get
            Return m_DescriptionColumn
        End Get
    End Property
    Public Shared ReadOnly Property Description() As String
        Get
            Return m_Description
        End Get
    End Property

    Public Shared ReadOnly Property FileSizeColumn() As String
        Get
            Return m_FileSizeColumn
        End Get
    End Property
    Public Shared ReadOnly Property FileSize() As String
        Get
            Return m_FileSize
        End Get
    End Property

    Public Shared ReadOnly Property FileUrlColumn() As String
        Get
            Return m_FileUrlColumn
        End Get
    End Property
    Public Shared ReadOnly Property FileUrl() As String
        Get
            Return m_FileUrl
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

    Public Shared ReadOnly Property WebsiteIDColumn() As String
        Get
            Return m_WebsiteIDColumn
        End Get
    End Property
    Public Shared ReadOnly Property WebsiteID() As String
        Get
            Return m_WebsiteID
        End Get
    End Property

End Class
End Namespace
