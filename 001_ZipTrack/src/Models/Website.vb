' A serializable data model for a website entry, holding a name, a URL and login values, that
' inherits from Model and implements INotifyPropertyChanged. Each setter compares the new value
' with its field and raises PropertyChanged, named from Columns.Website, only on a real change.
' The full constructor fills the fields without notifying, and PrimaryID hands WebsiteID to the
' base class.
Imports System.ComponentModel

Imports ZipTrack.Common

Namespace Models

    ''' <summary>
    ''' The DataObject and DataObjectField attributes let data-binding designers find the class and
    ''' treat WebsiteID as its identity primary key.
    ''' </summary>
    <Serializable(), DataObject()> _
    Public Class Website
        Inherits ZipTrack.Common.Model
        Implements INotifyPropertyChanged

#Region " Constructors "
        ''' <summary>
        ''' Initializes a new instance of the <see cref="Website"/> class.
        ''' </summary>		
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Initializes a new instance of the <see cref="Website"/> class with the given values.
        ''' </summary>
        Public Sub New(ByVal WebsiteID As Integer, ByVal Name As String, ByVal Password As String, ByVal UserName As String, ByVal WebsiteUrl As String)
            ' The fields are written directly, so constructing a Website raises no PropertyChanged
            ' events.
            m_WebsiteID = WebsiteID
            m_Name = Name
            m_Password = Password
            m_UserName = UserName
            m_WebsiteUrl = WebsiteUrl
        End Sub
#End Region


#Region " Properties "

        ''' <summary>
        ''' Minus one is the WebsiteID of a website created with the parameterless constructor.
        ''' </summary>
        Private m_WebsiteID As Integer = -1
		Private m_Name As String = "--"
		''' <summary>
		''' Password and the other strings default to "--", so a freshly built object never returns
		''' Nothing from these getters.
		''' </summary>
		Private m_Password As String = "--"
		Private m_UserName As String = "--"
		Private m_WebsiteUrl As String = "--"

		''' <summary>
		''' Handlers run inside the setter, after the field is assigned.
		''' </summary>
		Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ' WebsiteID
        <DataObjectField(True, True, False)> _
        Public Property WebsiteID() As Integer
            Get
                Return m_WebsiteID
            End Get
            Set(ByVal value As Integer)
                ' An equal value returns before both the assignment and the event.
                If (m_WebsiteID = value) Then
                    Return
                End If

                m_WebsiteID = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Website.WebsiteID))
            End Set
        End Property

        ' Name
		Public Overrides Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                ' The compare is case-sensitive, so changing only the letter case of a name still
                ' raises PropertyChanged.
                If (String.Compare(m_Name, value) = 0) Then
                    Return
                End If

                m_Name = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Website.Name))
            End Set
        End Property

        ' Password
		Public Property Password() As String
            Get
                Return m_Password
            End Get
            Set(ByVal value As String)
                ' Password uses the same ordinary compare-and-notify path as the other fields, so
                ' listeners receive its property name whenever it changes.
                If (String.Compare(m_Password, value) = 0) Then
                    Return
                End If

                m_Password = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Website.Password))
            End Set
        End Property

        ' UserName
		Public Property UserName() As String
            Get
                Return m_UserName
            End Get
            Set(ByVal value As String)
                If (String.Compare(m_UserName, value) = 0) Then
                    Return
                End If

                m_UserName = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Website.UserName))
            End Set
        End Property

        ' WebsiteUrl
		Public Property WebsiteUrl() As String
            Get
                Return m_WebsiteUrl
            End Get
            Set(ByVal value As String)
                If (String.Compare(m_WebsiteUrl, value) = 0) Then
                    Return
                End If

                m_WebsiteUrl = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Website.WebsiteUrl))
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Model gets the key from this member, which returns the WebsiteID field.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return m_WebsiteID
            End Get
        End Property

    End Class
End Namespace
