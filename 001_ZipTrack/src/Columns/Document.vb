' Supplies the document table's column names through shared read-only properties, each in a
' bracketed form for SQL text and a bare form. NotInheritable and the private constructor leave
' the class as a fixed, shared lookup of these names, matching the bracketed names
' Archive.OrderDocumentsBy writes into its filter and sort text.
Namespace Columns
Public NotInheritable Class Document
    ''' <summary>
    ''' No instance can be created; callers read only the shared properties.
    ''' </summary>
    Private Sub New()
    End Sub 
    
    ''' <summary>
    ''' [DocumentID] is also the fallback sort column in Archive.OrderDocumentsBy.
    ''' </summary>
    Private Shared m_DocumentIDColumn As String = "[DocumentID]"
    Private Shared m_DocumentID As String = "DocumentID"
    ''' <summary>
    ''' The link from a document to its archive, the column Archive filters on when it fetches
    ''' documents in order.
    ''' </summary>
    Private Shared m_ArchiveIDColumn As String = "[ArchiveID]"
    Private Shared m_ArchiveID As String = "ArchiveID"
    Private Shared m_CommentColumn As String = "[Comment]"
    Private Shared m_Comment As String = "Comment"
    Private Shared m_ContentColumn As String = "[Content]"
    Private Shared m_Content As String = "Content"
    Private Shared m_ContentTypeIDColumn As String = "[ContentTypeID]"
    Private Shared m_ContentTypeID As String = "ContentTypeID"
    Private Shared m_FileDateColumn As String = "[FileDate]"
    Private Shared m_FileDate As String = "FileDate"
    Private Shared m_FileSizeColumn As String = "[FileSize]"
    Private Shared m_FileSize As String = "FileSize"
    Private Shared m_LanguageIDColumn As String = "[LanguageID]"
    Private Shared m_LanguageID As String = "LanguageID"
    ''' <summary>
    ''' Square brackets keep names such as Name, Content and Version read as identifiers in SQL
    ''' text, even where a name matches a keyword.
    ''' </summary>
    Private Shared m_NameColumn As String = "[Name]"
    Private Shared m_Name As String = "Name"
    Private Shared m_PercentageColumn As String = "[Percentage]"
    Private Shared m_Percentage As String = "Percentage"
    Private Shared m_VersionColumn As String = "[Version]"
    Private Shared m_Version As String = "Version"
    
    ''' <summary>
    ''' Each ...Column property returns the bracketed spelling, and the matching plain property
    ''' returns the bare one.
    ''' </summary>
    Public Shared ReadOnly Property DocumentIDColumn() As String
        Get
            Return m_DocumentIDColumn
        End Get
    End Property
    Public Shared ReadOnly Property DocumentID() As String
        Get
            Return m_DocumentID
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

    Public Shared ReadOnly Property ContentColumn() As String
        Get
            Return m_ContentColumn
        End Get
    End Property
    Public Shared ReadOnly Property Content() As String
        Get
            Return m_Content
        End Get
    End Property

    Public Shared ReadOnly Property ContentTypeIDColumn() As String
        Get
            Return m_ContentTypeIDColumn
        End Get
    End Property
    Public Shared ReadOnly Property ContentTypeID() As String
        Get
            Return m_ContentTypeID
        End Get
    End Property

    Public Shared ReadOnly Property FileDateColumn() As String
        Get
            Return m_FileDateColumn
        End Get
    End Property
    Public Shared ReadOnly Property FileDate() As String
        Get
            Return m_FileDate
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

    Public Shared ReadOnly Property LanguageIDColumn() As String
        Get
            Return m_LanguageIDColumn
        End Get
    End Property
    Public Shared ReadOnly Property LanguageID() As String
        Get
            Return m_LanguageID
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

    Public Shared ReadOnly Property PercentageColumn() As String
        Get
            Return m_PercentageColumn
        End Get
    End Property
    Public Shared ReadOnly Property Percentage() As String
        Get
            Return m_Percentage
        End Get
    End Property

    Public Shared ReadOnly Property VersionColumn() As String
        Get
            Return m_VersionColumn
        End Get
    End Property
    Public Shared ReadOnly Property Version() As String
        Get
            Return m_Version
        End Get
    End Property

End Class
End Namespace
