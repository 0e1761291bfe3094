' Extends the model document with a link to the archive it belongs to. The archive is looked up
' through ArchiveManager by ArchiveID on first read, and the result is cached until the setter
' replaces it. ToString writes every field as name=value pairs separated by ::, so a document with
' ID 4 in archive 2 starts "DocumentID=4::ArchiveID=2::".
Imports ZipTrack.Business
Imports ZipTrack.Managers
Imports ZipTrack.Models
Imports ZipTrack.Schema

Namespace Business
Public Class Document
    Inherits ZipTrack.Models.Document
    

#Region "Private members"
'start properties
Dim m_Archive As Archive 
'end properties
#End Region

#Region "Constructors"

    Public Sub New()
        InitializeClass()
    End Sub

    ''' <summary>
    ''' Me is needed because the parameters share the names of the inherited properties they set.
    ''' </summary>
    Public Sub New(DocumentID As Integer, ArchiveID As Integer, Comment As String, Content As String, ContentTypeID As Integer, FileDate As System.DateTime, FileSize As Integer, LanguageID As Integer, Name As String, Percentage As Integer, Version As Integer)
        Me.DocumentID = DocumentID
        Me.ArchiveID = ArchiveID
        Me.Comment = Comment
        Me.Content = Content
        Me.ContentTypeID = ContentTypeID
        Me.FileDate = FileDate
        Me.FileSize = FileSize
        Me.LanguageID = LanguageID
        Me.Name = Name
        Me.Percentage = Percentage
        Me.Version = Version
    End Sub

    ''' <summary>
    ''' Copies all eleven fields from a typed schema row, with no manager call.
    ''' </summary>
    Public Sub New(row As ZipTrack.Schema.DocumentRow)
        DocumentID = row.DocumentID
        ArchiveID = row.ArchiveID
        Comment = row.Comment
        Content = row.Content
        ContentTypeID = row.ContentTypeID
        FileDate = row.FileDate
        FileSize = row.FileSize
        LanguageID = row.LanguageID
        Name = row.Name
        Percentage = row.Percentage
        Version = row.Version
    End Sub

#End Region

#Region "Shared Factory methods"

#End Region

#Region "Public Properties"

    Public Shadows Property Archive() As Archive
        Get
            ' The lookup runs only while nothing is cached; setting Nothing makes the next read
            ' look it up again.
            If m_Archive Is Nothing Then
                LazyLoadArchive()
            End If

            Return m_Archive
        End Get
        Set(ByVal value As Archive)
            m_Archive = value
        End Set
    End Property

#End Region

#Region "Methods"

    Private Sub InitializeClass() 
        'nothing
    End Sub

#End Region

#Region "Lazy Load Methods"
    
    Private Sub LazyLoadArchive()
		' An ArchiveID of 0 or less skips the lookup, so the property returns Nothing.
		If(Me.ArchiveID > 0) Then
			m_Archive = ZipTrack.Managers.ArchiveManager.GetByPrimaryKey(Me.ArchiveID)
		End If
    End Sub
#End Region

#Region "ToString() Override"
    Public Overrides Function ToString() As String
        ' If Comment, Content or Name is Nothing, its ToString call throws and the catch returns
        ' an empty string; Content is written whole, so the line grows with the document text.
        Try
			Dim sb As New System.Text.StringBuilder()

			sb.Append("DocumentID=" & Me.DocumentID.ToString() & "::")
			sb.Append("ArchiveID=" & Me.ArchiveID.ToString() & "::")
			sb.Append("Comment=" & Me.Comment.ToString() & "::")
			sb.Append("Content=" & Me.Content.ToString() & "::")
			sb.Append("ContentTypeID=" & Me.ContentTypeID.ToString() & "::")
			sb.Append("FileDate=" & Me.FileDate.ToString() & "::")
			sb.Append("FileSize=" & Me.FileSize.ToString() & "::")
			sb.Append("LanguageID=" & Me.LanguageID.ToString() & "::")
			sb.Append("Name=" & Me.Name.ToString() & "::")
			sb.Append("Percentage=" & Me.Percentage.ToString() & "::")
			sb.Append("Version=" & Me.Version.ToString() & "::")

			Return sb.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

End Class
End Namespace
