Imports System.ComponentModel

Namespace Models
    ''' <summary>
    ''' A bindable bookmark record that follows the same early-return, notify-on-change pattern as
    ''' Archive. Each setter compares against the stored field and raises PropertyChanged with a
    ''' ZipTrack.Columns.Bookmark name.
    ''' </summary>
    <Serializable(), _
    DataObject()> _
    Public Class Bookmark
        Inherits ZipTrack.Common.Model
        Implements INotifyPropertyChanged

#Region "Private members"

        ''' <summary>
        ''' The key starts at -1 until assigned, and PrimaryID returns this field.
        ''' </summary>
        Private m_BookmarkID As Integer = (-1)


        ''' <summary>
        ''' Unlike BookmarkID, this defaults to 0 rather than -1.
        ''' </summary>
        Private m_ArchiveID As Integer = 0

        ''' <summary>
        ''' Now is taken in local time when each instance is constructed.
        ''' </summary>
        Private m_Datestamp As DateTime = Now


        ''' <summary>
        ''' A new parameterless bookmark is named "Primary" until a value is set.
        ''' </summary>
        Private m_Name As String = "Primary"


        Private m_Notes As String = "--"


        Private m_WebUrl As String = "--"


#End Region

#Region "Constructors"

        ''' <summary>
        ''' This constructor keeps every field default listed above.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' A constructor which initializes all mutable columns.
        ''' </summary>
        Public Sub New(ByVal BookmarkID As Integer, ByVal ArchiveID As Integer, ByVal Datestamp As DateTime, ByVal Name As String, ByVal Notes As String, ByVal WebUrl As String)
            MyBase.New()
            ' Fields are written directly, not through the setters, so no PropertyChanged is
            ' raised during construction.
            m_BookmarkID = BookmarkID
            m_ArchiveID = ArchiveID
            m_Datestamp = Datestamp
            m_Name = Name
            m_Notes = Notes
            m_WebUrl = WebUrl
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' The attribute declares BookmarkID as the primary key, an identity column, and not
        ''' nullable.
        ''' </summary>
        <DataObjectFieldAttribute(True, True, False)> _
        Public Property BookmarkID() As Integer
            Get
                Return m_BookmarkID
            End Get
            Set(ByVal value As Integer)
                ' Setting the same number returns before the field write and the event.
                If m_BookmarkID = value Then
                    Return
                End If
                m_BookmarkID = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Bookmark.BookmarkID))
            End Set
        End Property

        Public Property ArchiveID() As Integer
            Get
                Return m_ArchiveID
            End Get
            Set(ByVal value As Integer)
                If m_ArchiveID = value Then
                    Return
                End If
                m_ArchiveID = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Bookmark.ArchiveID))
            End Set
        End Property

        Public Property Datestamp() As DateTime
            Get
                Return m_Datestamp
            End Get
            Set(ByVal value As DateTime)
                If m_Datestamp = value Then
                    Return
                End If
                m_Datestamp = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Bookmark.Datestamp))
            End Set
        End Property

        Public Overrides Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                ' The comparison is case-sensitive, and Nothing differs from any string. Changing
                ' "Primary" to "primary" or to Nothing therefore raises the event.
                If String.Compare(m_Name, value) = 0 Then
                    Return
                End If
                m_Name = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Bookmark.Name))
            End Set
        End Property

        Public Property Notes() As String
            Get
                Return m_Notes
            End Get
            Set(ByVal value As String)
                If String.Compare(m_Notes, value) = 0 Then
                    Return
                End If
                m_Notes = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Bookmark.Notes))
            End Set
        End Property

        Public Property WebUrl() As String
            Get
                Return m_WebUrl
            End Get
            Set(ByVal value As String)
                If String.Compare(m_WebUrl, value) = 0 Then
                    Return
                End If
                m_WebUrl = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Bookmark.WebUrl))
            End Set
        End Property

        ''' <summary>
        ''' Code typed as Common.Model reaches the bookmark's key through this property, which
        ''' returns m_BookmarkID.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return m_BookmarkID
            End Get
        End Property

#End Region

#Region "Events"

        ''' <summary>
        ''' RaiseEvent skips the call when no handler is attached.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#End Region

    End Class
End Namespace
