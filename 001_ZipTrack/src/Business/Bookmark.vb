' Extends the model bookmark with a link to the archive that owns it. The archive is looked up
' through ArchiveManager by ArchiveID on first read and cached afterwards. ToString joins the
' fields into one ::-delimited line.
Imports ZipTrack.Business
Imports ZipTrack.Managers
Imports ZipTrack.Models
Imports ZipTrack.Schema

Namespace Business
Public Class Bookmark
    Inherits ZipTrack.Models.Bookmark
    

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
    ''' Me is needed because every parameter has the same name as the property it sets.
    ''' </summary>
    Public Sub New(BookmarkID As Integer, ArchiveID As Integer, Datestamp As System.DateTime, Name As String, Notes As String, WebUrl As String)
        Me.BookmarkID = BookmarkID
        Me.ArchiveID = ArchiveID
        Me.Datestamp = Datestamp
        Me.Name = Name
        Me.Notes = Notes
        Me.WebUrl = WebUrl
    End Sub

    Public Sub New(row As ZipTrack.Schema.BookmarkRow)
        BookmarkID = row.BookmarkID
        ArchiveID = row.ArchiveID
        Datestamp = row.Datestamp
        Name = row.Name
        Notes = row.Notes
        WebUrl = row.WebUrl
    End Sub

#End Region

#Region "Shared Factory methods"

#End Region

#Region "Public Properties"

    Public Shadows Property Archive() As Archive
        Get
            ' The lookup runs only while nothing is cached; an ArchiveID of 0 or less leaves it
            ' Nothing, so each read tries again, and assigning an archive through the setter skips
            ' the lookup.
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
		' IDs of 0 or less are treated as having no archive.
		If(Me.ArchiveID > 0) Then
			m_Archive = ZipTrack.Managers.ArchiveManager.GetByPrimaryKey(Me.ArchiveID)
		End If
    End Sub
#End Region

#Region "ToString() Override"
    Public Overrides Function ToString() As String
        ' A Name, Notes or WebUrl of Nothing makes its ToString throw, and the catch returns an
        ' empty string rather than a partial line.
        Try
			Dim sb As New System.Text.StringBuilder()

			sb.Append("BookmarkID=" & Me.BookmarkID.ToString() & "::")
			sb.Append("ArchiveID=" & Me.ArchiveID.ToString() & "::")
			sb.Append("Datestamp=" & Me.Datestamp.ToString() & "::")
			sb.Append("Name=" & Me.Name.ToString() & "::")
			sb.Append("Notes=" & Me.Notes.ToString() & "::")
			sb.Append("WebUrl=" & Me.WebUrl.ToString() & "::")

			Return sb.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

End Class
End Namespace
