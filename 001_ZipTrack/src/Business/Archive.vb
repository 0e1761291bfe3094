' Extends the model archive with links to its parent website and to its child bookmarks and
' documents, all fetched through the manager classes. The website is loaded on first read and then
' cached. The child lists are fetched again on every read of Bookmarks or Documents, and on every
' ordered fetch, and the latest result is kept in a proxy list. The RemoveAll and UpdateAll
' methods act only on that kept list, so a fetch must run first or they see the empty list the
' constructor set up.
Imports ZipTrack.Business
Imports ZipTrack.Managers
Imports ZipTrack.Models
Imports ZipTrack.Schema

Namespace Business
Public Class Archive
    Inherits ZipTrack.Models.Archive
    

#Region "Private members"
'start properties
Dim m_Website As Website 
''' <summary>
''' Holds the last list returned by Bookmarks or OrderBookmarksBy; every constructor sets it to an
''' empty list, so the bulk methods never meet Nothing.
''' </summary>
Dim m_BookmarkProxy As System.Collections.Generic.List(Of Bookmark) = Nothing
Dim m_DocumentProxy As System.Collections.Generic.List(Of Document) = Nothing
'end properties
#End Region

#Region "Constructors"

    Public Sub New()
        InitializeClass()
        m_BookmarkProxy = New System.Collections.Generic.List(Of Bookmark)()
        m_DocumentProxy = New System.Collections.Generic.List(Of Document)()
    End Sub

    ''' <summary>
    ''' Me is needed because each parameter has the same name as the inherited property it sets, and
    ''' would otherwise hide it.
    ''' </summary>
    Public Sub New(ArchiveID As Integer, Comment As String, Datestamp As System.DateTime, Description As String, FileSize As Integer, FileUrl As String, Name As String, WebsiteID As Integer)
        Me.ArchiveID = ArchiveID
        Me.Comment = Comment
        Me.Datestamp = Datestamp
        Me.Description = Description
        Me.FileSize = FileSize
        Me.FileUrl = FileUrl
        Me.Name = Name
        Me.WebsiteID = WebsiteID
        m_BookmarkProxy = New System.Collections.Generic.List(Of Bookmark)()
        m_DocumentProxy = New System.Collections.Generic.List(Of Document)()
    End Sub

    ''' <summary>
    ''' Fills the object field by field from a typed schema row, with no manager call.
    ''' </summary>
    Public Sub New(row As ZipTrack.Schema.ArchiveRow)
        ArchiveID = row.ArchiveID
        Comment = row.Comment
        Datestamp = row.Datestamp
        Description = row.Description
        FileSize = row.FileSize
        FileUrl = row.FileUrl
        Name = row.Name
        WebsiteID = row.WebsiteID
        m_BookmarkProxy = New System.Collections.Generic.List(Of Bookmark)()
        m_DocumentProxy = New System.Collections.Generic.List(Of Document)()
    End Sub

#End Region

#Region "Shared Factory methods"

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Shadows hides any base member named Website, so code that holds the object as
    ''' ZipTrack.Models.Archive does not reach this lazy getter.
    ''' </summary>
    Public Shadows Property Website() As Website
        Get
            ' The lookup runs only while nothing is cached; with a WebsiteID of 0 or less it stays
            ' Nothing and each later read tries again, and setting Nothing forces a reload on the
            ' next read.
            If m_Website Is Nothing Then
                LazyLoadWebsite()
            End If

            Return m_Website
        End Get
        Set(ByVal value As Website)
            m_Website = value
        End Set
    End Property
    Public ReadOnly Property Bookmarks() As System.Collections.Generic.List(Of Bookmark)
        Get
            ' The manager is called on every read and its result replaces the kept list, which the
            ' bulk methods then use.
            m_BookmarkProxy = ZipTrack.Managers.BookmarkManager.GetBookmarksByArchiveID(ArchiveID)
            Return m_BookmarkProxy
        End Get
    End Property

    Public ReadOnly Property Documents() As System.Collections.Generic.List(Of Document)
        Get
            m_DocumentProxy = ZipTrack.Managers.DocumentManager.GetDocumentsByArchiveID(ArchiveID)
            Return m_DocumentProxy
        End Get
    End Property

#End Region

#Region "Methods"

    Private Sub InitializeClass() 
        'nothing
    End Sub

    'provides the ability to order the list 
    Public Function OrderBookmarksBy(ColumnName As String, ASC As String) As System.Collections.Generic.List(Of Bookmark)
		Dim sWhere as String = ""
		
		' Only a single word, optionally in square brackets, is accepted as the sort column, so
		' text such as "Name desc" with a space falls back to [BookmarkID], as Nothing does.
		If ColumnName Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(ColumnName, "^\[?\w+\]?$") Then ColumnName = "[BookmarkID]"
		' The direction must be empty, ASC or DESC in any letter case; anything else becomes
		' empty, so no direction is written.
		If ASC Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(ASC, "^(ASC|DESC)?$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then ASC = ""
		' With ArchiveID 7, ColumnName "[Name]" and ASC "desc", this gives "[ArchiveID]=7 ORDER BY
		' [Name] desc".
		sWhere = "[ArchiveID]=" & ArchiveID.ToString() & " ORDER BY " & ColumnName & " " & ASC 
		' The ordered result replaces the kept list, so RemoveAllBookmarks and UpdateAllBookmarks
		' then act on exactly these bookmarks.
		m_BookmarkProxy = ZipTrack.Managers.BookmarkManager.GetBookmarksWhere(sWhere)
		Return m_BookmarkProxy
	End Function

    'provides the ability to order the list 
    Public Function OrderDocumentsBy(ColumnName As String, ASC As String) As System.Collections.Generic.List(Of Document)
		Dim sWhere as String = ""
		
		' Uses the same checks as OrderBookmarksBy, falling back to [DocumentID].
		If ColumnName Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(ColumnName, "^\[?\w+\]?$") Then ColumnName = "[DocumentID]"
		If ASC Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(ASC, "^(ASC|DESC)?$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then ASC = ""
		sWhere = "[ArchiveID]=" & ArchiveID.ToString() & " ORDER BY " & ColumnName & " " & ASC 
		m_DocumentProxy = ZipTrack.Managers.DocumentManager.GetDocumentsWhere(sWhere)
		Return m_DocumentProxy
	End Function

   'remove this Bookmark
    Public Sub RemoveBookmark(o As Bookmark)        
         ' Deletes by key only; the bookmark stays in the kept list until the next fetch.
         ZipTrack.Managers.BookmarkManager.Delete(o.BookmarkID)
    End Sub

    Public Sub RemoveAllBookmarks()
        ' Deletes each bookmark in the kept list, which is empty until Bookmarks or
        ' OrderBookmarksBy has run; the list itself is not cleared.
        m_BookmarkProxy.ForEach(AddressOf RemoveBookmark)
	End Sub

    'update the current Bookmark
    Public Sub UpdateBookmark(o As Bookmark)
		ZipTrack.Managers.BookmarkManager.Update(o)
    End Sub

    Public Sub UpdateAllBookmarks()    
        ' Makes one manager Update call for each bookmark in the kept list.
        m_BookmarkProxy.ForEach(AddressOf UpdateBookmark)
    End Sub


   'remove this Document
    Public Sub RemoveDocument(o As Document)        
         ZipTrack.Managers.DocumentManager.Delete(o.DocumentID)
    End Sub

    Public Sub RemoveAllDocuments()
        ' Like RemoveAllBookmarks, this needs Documents or OrderDocumentsBy to have filled the
        ' kept list first.
        m_DocumentProxy.ForEach(AddressOf RemoveDocument)
	End Sub

    'update the current Document
    Public Sub UpdateDocument(o As Document)
		ZipTrack.Managers.DocumentManager.Update(o)
    End Sub

    Public Sub UpdateAllDocuments()    
        m_DocumentProxy.ForEach(AddressOf UpdateDocument)
    End Sub
#End Region

#Region "Lazy Load Methods"
    
    Private Sub LazyLoadWebsite()
		' An ID of 0 or less counts as no website, so no lookup is made.
		If(Me.WebsiteID > 0) Then
			m_Website = ZipTrack.Managers.WebsiteManager.GetByPrimaryKey(Me.WebsiteID)
		End If
    End Sub
#End Region

#Region "ToString() Override"
    Public Overrides Function ToString() As String
        ' A string field that is Nothing makes its ToString call throw, and the catch then returns
        ' an empty string instead of a partial line.
        Try
			Dim sb As New System.Text.StringBuilder()

			' Each field is written as name=value followed by ::, so the result also ends with ::.
			sb.Append("ArchiveID=" & Me.ArchiveID.ToString() & "::")
			sb.Append("Comment=" & Me.Comment.ToString() & "::")
			sb.Append("Datestamp=" & Me.Datestamp.ToString() & "::")
			sb.Append("Description=" & Me.Description.ToString() & "::")
			sb.Append("FileSize=" & Me.FileSize.ToString() & "::")
			sb.Append("FileUrl=" & Me.FileUrl.ToString() & "::")
			sb.Append("Name=" & Me.Name.ToString() & "::")
			sb.Append("WebsiteID=" & Me.WebsiteID.ToString() & "::")

			Return sb.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

End Class
End Namespace
