' Four event args classes, one each for archives, bookmarks, documents and websites, each carry a
' single business object and a row filter for that domain. All four share one pattern: a
' constructor takes nothing, an ID or an object, and the ID form loads the object through the
' domain's manager only when the ID is positive. Every constructor finishes with InitializeFilter,
' which selects just that object's row when it has a positive ID and every row otherwise. Domain
' and Text are fixed per class.
Option Strict On
Option Explicit On

Imports ZipTrack.Common

Namespace EventArgs

    Public Class ArchiveEventArgs
        Inherits Common.EventArgs

#Region " Member Variables "

        Private m_Archive As Business.Archive
        Private m_Filter As String = String.Empty

#End Region

#Region " Constructors "

        Public Sub New()
            InitializeFilter()
        End Sub

        ''' <summary>
        ''' An ID of zero or less skips the lookup and leaves m_Archive Nothing. InitializeFilter
        ''' then also falls back to all rows if the manager returns Nothing.
        ''' </summary>
        Public Sub New(ByVal ArchiveID As Integer)
            If ArchiveID > 0 Then
                m_Archive = Managers.ArchiveManager.GetByPrimaryKey(ArchiveID)

            End If
            InitializeFilter()
        End Sub

        Public Sub New(ByVal biz As Business.Archive)
            m_Archive = biz
            InitializeFilter()
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' Assigning Archive later does not rebuild Filter, which still reflects the object given
        ''' at construction.
        ''' </summary>
        Public Property Archive() As Business.Archive
            Get
                Return m_Archive
            End Get
            Set(ByVal value As Business.Archive)
                m_Archive = value
            End Set
        End Property

        ''' <summary>
        ''' Filter is writable, so a handler can replace the generated condition.
        ''' </summary>
        Public Overrides Property Filter() As String
            Get
                Return m_Filter
            End Get
            Set(ByVal value As String)
                m_Filter = value
            End Set
        End Property

        Public Overrides ReadOnly Property Domain() As Domains
            Get
                Return Domains.Archives
            End Get
        End Property

        Public Overrides ReadOnly Property Text() As String
            Get
                Return Titles.Archive
            End Get
        End Property

#End Region

#Region " Methods "

        Private Sub InitializeFilter()
            ' OrElse short-circuits, so a Nothing archive is never dereferenced. For example, an
            ' archive with ArchiveID 42 gives the ID column followed by "=42", while an unsaved
            ' archive with ID 0 gives the column followed by ">0".
            If IsNothing(m_Archive) OrElse (m_Archive.ArchiveID <= 0) Then
                m_Filter = Columns.Archive.ArchiveIDColumn & ">0"
            Else
                m_Filter = Columns.Archive.ArchiveIDColumn & "=" & m_Archive.ArchiveID.ToString()
            End If
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' BookmarkEventArgs follows the same pattern as ArchiveEventArgs, using BookmarkManager and
    ''' the bookmark ID column.
    ''' </summary>
    Public Class BookmarkEventArgs
        Inherits Common.EventArgs

#Region " Member Variables "

        Private m_Bookmark As Business.Bookmark
        Private m_Filter As String = String.Empty

#End Region

#Region " Constructors "

        Public Sub New()
            InitializeFilter()
        End Sub

        Public Sub New(ByVal BookmarkID As Integer)
            ' Non-positive IDs skip the BookmarkManager lookup, which leads to the all-rows
            ' filter.
            If BookmarkID > 0 Then
                m_Bookmark = Managers.BookmarkManager.GetByPrimaryKey(BookmarkID)

            End If
            InitializeFilter()
        End Sub

        Public Sub New(ByVal biz As Business.Bookmark)
            m_Bookmark = biz
            InitializeFilter()
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' Replacing the bookmark here leaves Filter unchanged.
        ''' </summary>
        Public Property Bookmark() As Business.Bookmark
            Get
                Return m_Bookmark
            End Get
            Set(ByVal value As Business.Bookmark)
                m_Bookmark = value
            End Set
        End Property

        Public Overrides Property Filter() As String
            Get
                Return m_Filter
            End Get
            Set(ByVal value As String)
                m_Filter = value
            End Set
        End Property

        Public Overrides ReadOnly Property Domain() As Domains
            Get
                Return Domains.Bookmarks
            End Get
        End Property

        Public Overrides ReadOnly Property Text() As String
            Get
                Return Titles.Bookmark
            End Get
        End Property

#End Region

#Region " Methods "

        Private Sub InitializeFilter()
            ' A bookmark with BookmarkID 7 gives the ID column followed by "=7". A missing or
            ' unsaved bookmark gives the column followed by ">0".
            If IsNothing(m_Bookmark) OrElse (m_Bookmark.BookmarkID <= 0) Then
                m_Filter = Columns.Bookmark.BookmarkIDColumn & ">0"
            Else
                m_Filter = Columns.Bookmark.BookmarkIDColumn & "=" & m_Bookmark.BookmarkID.ToString()
            End If
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' DocumentEventArgs applies the same pattern to documents through DocumentManager.
    ''' </summary>
    Public Class DocumentEventArgs
        Inherits Common.EventArgs

#Region " Member Variables "

        Private m_Document As Business.Document
        Private m_Filter As String = String.Empty

#End Region

#Region " Constructors "

        Public Sub New()
            InitializeFilter()
        End Sub

        Public Sub New(ByVal DocumentID As Integer)
            ' The document is fetched only for a positive ID, and otherwise Filter selects every
            ' document.
            If DocumentID > 0 Then
                m_Document = Managers.DocumentManager.GetByPrimaryKey(DocumentID)

            End If
            InitializeFilter()
        End Sub

        Public Sub New(ByVal biz As Business.Document)
            m_Document = biz
            InitializeFilter()
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' Filter is not recalculated when Document is reassigned.
        ''' </summary>
        Public Property Document() As Business.Document
            Get
                Return m_Document
            End Get
            Set(ByVal value As Business.Document)
                m_Document = value
            End Set
        End Property

        Public Overrides Property Filter() As String
            Get
                Return m_Filter
            End Get
            Set(ByVal value As String)
                m_Filter = value
            End Set
        End Property

        Public Overrides ReadOnly Property Domain() As Domains
            Get
                Return Domains.Documents
            End Get
        End Property

        Public Overrides ReadOnly Property Text() As String
            Get
                Return Titles.Document
            End Get
        End Property

#End Region

#Region " Methods "

        Private Sub InitializeFilter()
            ' With DocumentID 3 the filter is the ID column followed by "=3". With Nothing or an
            ' ID of zero or less, it is the column followed by ">0".
            If IsNothing(m_Document) OrElse (m_Document.DocumentID <= 0) Then
                m_Filter = Columns.Document.DocumentIDColumn & ">0"
            Else
                m_Filter = Columns.Document.DocumentIDColumn & "=" & m_Document.DocumentID.ToString()
            End If
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' WebsiteEventArgs applies the same pattern to websites through WebsiteManager.
    ''' </summary>
    Public Class WebsiteEventArgs
        Inherits Common.EventArgs

#Region " Member Variables "

        Private m_Website As Business.Website
        Private m_Filter As String = String.Empty

#End Region

#Region " Constructors "

        Public Sub New()
            InitializeFilter()
        End Sub

        Public Sub New(ByVal WebsiteID As Integer)
            ' A positive ID loads the website, and any other ID leaves it Nothing.
            If WebsiteID > 0 Then
                m_Website = Managers.WebsiteManager.GetByPrimaryKey(WebsiteID)

            End If
            InitializeFilter()
        End Sub

        Public Sub New(ByVal biz As Business.Website)
            m_Website = biz
            InitializeFilter()
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' Changing Website after construction does not update Filter.
        ''' </summary>
        Public Property Website() As Business.Website
            Get
                Return m_Website
            End Get
            Set(ByVal value As Business.Website)
                m_Website = value
            End Set
        End Property

        Public Overrides Property Filter() As String
            Get
                Return m_Filter
            End Get
            Set(ByVal value As String)
                m_Filter = value
            End Set
        End Property

        Public Overrides ReadOnly Property Domain() As Domains
            Get
                Return Domains.Websites
            End Get
        End Property

        Public Overrides ReadOnly Property Text() As String
            Get
                Return Titles.Website
            End Get
        End Property

#End Region

#Region " Methods "

        Private Sub InitializeFilter()
            ' A saved website narrows the filter to its own WebsiteID. Otherwise the filter keeps
            ' every row with a positive ID.
            If IsNothing(m_Website) OrElse (m_Website.WebsiteID <= 0) Then
                m_Filter = Columns.Website.WebsiteIDColumn & ">0"
            Else
                m_Filter = Columns.Website.WebsiteIDColumn & "=" & m_Website.WebsiteID.ToString()
            End If
        End Sub

#End Region

    End Class

End Namespace
