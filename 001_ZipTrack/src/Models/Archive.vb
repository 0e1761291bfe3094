Imports System.ComponentModel

Namespace Models
    ''' <summary>
    ''' A serializable, bindable record for one archive entry. It inherits Common.Model and raises
    ''' PropertyChanged only when a setter actually changes a value. The fields start with
    ''' placeholder text, so a parameterless instance holds no Nothing strings.
    ''' </summary>
    <Serializable(), _
    DataObject()> _
    Public Class Archive
        Inherits ZipTrack.Common.Model
        Implements INotifyPropertyChanged

#Region "Private members"

        ''' <summary>
        ''' The key stays -1 until it is assigned. PrimaryID also reads this field.
        ''' </summary>
        Private m_ArchiveID As Integer = (-1)


        Private m_Comment As String = "--"


        ''' <summary>
        ''' Now is evaluated separately for each new instance and gives local time.
        ''' </summary>
        Private m_Datestamp As DateTime = Now


        Private m_Description As String = "n/a"


        Private m_FileSize As Integer = 1


        Private m_FileUrl As String = "--"

        Private m_Name As String = "--"

        Private m_WebsiteID As Integer = 1


#End Region

#Region "Constructors"

        ''' <summary>
        ''' This constructor leaves every field at its placeholder default.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' A constructor which initializes all mutable columns.
        ''' </summary>
        Public Sub New(ByVal ArchiveID As Integer, ByVal Comment As String, ByVal Datestamp As DateTime, ByVal Description As String, ByVal FileSize As Integer, ByVal FileUrl As String, ByVal Name As String, ByVal WebsiteID As Integer)
            MyBase.New()
            ' Fields are assigned directly, bypassing the setters, so construction raises no
            ' PropertyChanged. Any Nothing passed in is stored as is.
            m_ArchiveID = ArchiveID
            m_Comment = Comment
            m_Datestamp = Datestamp
            m_Description = Description
            m_FileSize = FileSize
            m_FileUrl = FileUrl
            m_Name = Name
            m_WebsiteID = WebsiteID
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' The attribute marks ArchiveID as the primary key, an identity column, and not nullable.
        ''' </summary>
        <DataObjectFieldAttribute(True, True, False)> _
        Public Property ArchiveID() As Integer
            Get
                Return m_ArchiveID
            End Get
            Set(ByVal value As Integer)
                ' An equal value returns early, so listeners see only real changes. The event
                ' names the property by the ZipTrack.Columns.Archive constant rather than by a
                ' literal.
                If m_ArchiveID = value Then
                    Return
                End If
                m_ArchiveID = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Archive.ArchiveID))
            End Set
        End Property

        Public Property Comment() As String
            Get
                Return m_Comment
            End Get
            Set(ByVal value As String)
                ' String.Compare is case-sensitive, so changing "abc" to "ABC" raises the event.
                ' Nothing compares equal only to Nothing, so replacing "--" with Nothing also
                ' raises it.
                If String.Compare(m_Comment, value) = 0 Then
                    Return
                End If
                m_Comment = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Archive.Comment))
            End Set
        End Property

        Public Property Datestamp() As DateTime
            Get
                Return m_Datestamp
            End Get
            Set(ByVal value As DateTime)
                ' DateTime equality compares ticks only. A value that differs only in Kind counts
                ' as unchanged and raises nothing.
                If m_Datestamp = value Then
                    Return
                End If
                m_Datestamp = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Archive.Datestamp))
            End Set
        End Property

        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal value As String)
                If String.Compare(m_Description, value) = 0 Then
                    Return
                End If
                m_Description = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Archive.Description))
            End Set
        End Property

        Public Property FileSize() As Integer
            Get
                Return m_FileSize
            End Get
            Set(ByVal value As Integer)
                If m_FileSize = value Then
                    Return
                End If
                m_FileSize = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Archive.FileSize))
            End Set
        End Property

        Public Property FileUrl() As String
            Get
                Return m_FileUrl
            End Get
            Set(ByVal value As String)
                If String.Compare(m_FileUrl, value) = 0 Then
                    Return
                End If
                m_FileUrl = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Archive.FileUrl))
            End Set
        End Property

        ''' <summary>
        ''' Name overrides the Common.Model member, so code typed as Model reads and writes this
        ''' field.
        ''' </summary>
        Public Overrides Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                If String.Compare(m_Name, value) = 0 Then
                    Return
                End If
                m_Name = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Archive.Name))
            End Set
        End Property

        Public Property WebsiteID() As Integer
            Get
                Return m_WebsiteID
            End Get
            Set(ByVal value As Integer)
                If m_WebsiteID = value Then
                    Return
                End If
                m_WebsiteID = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(ZipTrack.Columns.Archive.WebsiteID))
            End Set
        End Property

        ''' <summary>
        ''' PrimaryID returns m_ArchiveID, so it follows whatever the ArchiveID setter stored.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return m_ArchiveID
            End Get
        End Property

#End Region

#Region "Events"


        ''' <summary>
        ''' When no handler is attached, RaiseEvent does nothing, so the setters never need a null
        ''' check.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#End Region


    End Class
End Namespace
