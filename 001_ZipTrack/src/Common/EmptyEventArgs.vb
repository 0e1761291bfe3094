' EmptyEventArgs describes a selection with no particular item: it pairs a domain with a model and
' fills in whichever one the caller left out. Built from a model, it takes the domain from the
' model's runtime business type. Built from a domain, it creates a new blank business object of
' the matching type. Every constructor ends in InitializeFilter, which selects all rows of that
' domain by requiring a positive ID. Text is always the empty-object title.
Imports ZipTrack.Common

Namespace Common
    Public Class EmptyEventArgs
        Inherits EventArgs

#Region " Member Variables "

        Private m_Model As Model = Nothing
        Private m_Domain As Domains = Domains.None
        Private m_Filter As String = String.Empty

#End Region

#Region " Constructors "

        ''' <summary>
        ''' The private parameterless constructor means callers must supply a model, a domain or
        ''' both.
        ''' </summary>
        Private Sub New()
            ' Disable default constructor
        End Sub

        Public Sub New(ByVal args As Model)
            m_Model = args
            ' A Nothing model fails every TypeOf test. A Nothing model, or any other Model
            ' subtype, falls through to Domains.None, and the filter then stays empty.
            If TypeOf m_Model Is ZipTrack.Business.Archive Then
                m_Domain = Domains.Archives

            ElseIf TypeOf m_Model Is ZipTrack.Business.Bookmark Then
                m_Domain = Domains.Bookmarks

            ElseIf TypeOf m_Model Is ZipTrack.Business.Document Then
                m_Domain = Domains.Documents

            ElseIf TypeOf m_Model Is ZipTrack.Business.Website Then
                m_Domain = Domains.Websites

            Else
                m_Domain = Domains.None

            End If
            InitializeFilter()

        End Sub

        Public Sub New(ByVal args As Domains)
            m_Domain = args
            ' Domains.None, or any value not listed, leaves m_Model as Nothing.
            Select Case m_Domain
                Case Domains.Archives
                    m_Model = New ZipTrack.Business.Archive
                Case Domains.Bookmarks
                    m_Model = New ZipTrack.Business.Bookmark
                Case Domains.Documents
                    m_Model = New ZipTrack.Business.Document
                Case Domains.Websites
                    m_Model = New ZipTrack.Business.Website
            End Select
            InitializeFilter()

        End Sub

        ''' <summary>
        ''' The domain and the model are taken as given, with no check that the model's type matches
        ''' the domain.
        ''' </summary>
        Public Sub New(ByVal view As Domains, ByVal args As Model)
            m_Domain = view
            m_Model = args
            InitializeFilter()

        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' Setting Model afterwards changes neither Domain nor Filter, which keep the values
        ''' computed at construction.
        ''' </summary>
        Public Property Model() As Model
            Get
                Return m_Model
            End Get
            Set(ByVal value As Model)
                m_Model = value
            End Set
        End Property

        Public Overrides ReadOnly Property Domain() As Domains
            Get
                Return m_Domain
            End Get
        End Property

        Public Overrides Property Filter() As String
            Get
                Return m_Filter
            End Get
            Set(ByVal value As String)
                m_Filter = value
            End Set
        End Property


        Public Overrides ReadOnly Property Text() As String
            Get
                Return Titles.Empty
            End Get
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' The filter is the domain's ID column name followed by "&gt;0". For None nothing matches,
        ''' so Filter stays String.Empty.
        ''' </summary>
        Private Sub InitializeFilter()
            Select Case m_Domain
                Case Domains.Archives
                    m_Filter = Columns.Archive.ArchiveIDColumn & ">0"
                Case Domains.Bookmarks
                    m_Filter = Columns.Bookmark.BookmarkIDColumn & ">0"
                Case Domains.Documents
                    m_Filter = Columns.Document.DocumentIDColumn & ">0"
                Case Domains.Websites
                    m_Filter = Columns.Website.WebsiteIDColumn & ">0"

            End Select

        End Sub

#End Region

    End Class

End Namespace
