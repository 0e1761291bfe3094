' A serializable data model for one document row that inherits from Model and tells listeners
' about each property edit through INotifyPropertyChanged. Every property keeps its value in a
' private field. Each setter stores the new value and raises PropertyChanged only when that value
' differs from the stored one, naming the property with a constant from Columns.Document. The full
' constructor writes the fields directly, so building a Document never raises the event. PrimaryID
' gives the base class the DocumentID as the key.
Imports System.ComponentModel

Imports ZipTrack.Common

Namespace Models

    ''' <summary>
    ''' DataObject exposes the class to data-source designers, and the DataObjectField attribute on
    ''' DocumentID marks that property as the primary key, an identity value and not nullable.
    ''' </summary>
    <Serializable(), DataObject()> _
    Public Class Document
        Inherits ZipTrack.Common.Model
        Implements INotifyPropertyChanged

#Region " Constructors "
        ''' <summary>
        ''' Initializes a new instance of the <see cref="Document"/> class.
        ''' </summary>		
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Initializes a new instance of the <see cref="Document"/> class with the given values.
        ''' </summary>
        Public Sub New(ByVal DocumentID As Integer, ByVal ArchiveID As Integer, ByVal Comment As String, ByVal Content As String, ByVal ContentTypeID As Integer, ByVal FileDate As DateTime, ByVal FileSize As Integer, ByVal LanguageID As Integer, ByVal Name As String, ByVal Percentage As Integer, ByVal Version As Integer)
            ' Arguments go straight into the backing fields and skip the setters, so no
            ' PropertyChanged fires during construction, even when a value differs from the field
            ' default.
            m_DocumentID = DocumentID
            m_ArchiveID = ArchiveID
            m_Comment = Comment
            m_Content = Content
            m_ContentTypeID = ContentTypeID
            m_FileDate = FileDate
            m_FileSize = FileSize
            m_LanguageID = LanguageID
            m_Name = Name
            m_Percentage = Percentage
            m_Version = Version
        End Sub
#End Region


#Region " Properties "

        ''' <summary>
        ''' Minus one is the DocumentID of a document built with the parameterless constructor,
        ''' unlike the zero defaults of the other integer fields.
        ''' </summary>
        Private m_DocumentID As Integer = -1
        Private m_ArchiveID As Integer = 0
		''' <summary>
		''' Text fields start as "--" rather than Nothing, so a new document shows a placeholder and
		''' the first real assignment counts as a change.
		''' </summary>
		Private m_Comment As String = "--"
		Private m_Content As String = "--"
		Private m_ContentTypeID As Integer = 0
		''' <summary>
		''' Now() runs once for each new instance, so FileDate holds the local time the object was
		''' created unless a value is passed in or set later.
		''' </summary>
		Private m_FileDate As DateTime = Now()
		Private m_FileSize As Integer = 0
		Private m_LanguageID As Integer = 0
		Private m_Name As String = "--"
		Private m_Percentage As Integer = 0
		Private m_Version As Integer = 0

		''' <summary>
		''' Every setter raises this event after it writes the field, so a handler that reads the
		''' property back already sees the new value; with no subscribers RaiseEvent does nothing.
		''' </summary>
		Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ' DocumentID
        <DataObjectField(True, True, False)> _
        Public Property DocumentID() As Integer
            Get
                Return m_DocumentID
            End Get
            Set(ByVal value As Integer)
                ' Setting the current value again returns early, so a rebind of the same number
                ' causes no change notification.
                If (m_DocumentID = value) Then
                    Return
                End If

                m_DocumentID = value

                ' The property name comes from Columns.Document, so listeners match on that
                ' constant and not on a literal string in this class.
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Document.DocumentID))
            End Set
        End Property

        ' ArchiveID
        Public Property ArchiveID() As Integer
            Get
                Return m_ArchiveID
            End Get
            Set(ByVal value As Integer)
                If (m_ArchiveID = value) Then
                    Return
                End If

                m_ArchiveID = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Document.ArchiveID))
            End Set
        End Property

        ' Comment
		Public Property Comment() As String
            Get
                Return m_Comment
            End Get
            Set(ByVal value As String)
                ' String.Compare with no options is case-sensitive and culture-aware. So "abc" to
                ' "ABC" counts as a change, Nothing to Nothing does not, and "--" to Nothing does.
                If (String.Compare(m_Comment, value) = 0) Then
                    Return
                End If

                m_Comment = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Document.Comment))
            End Set
        End Property

        ' Content
		Public Property Content() As String
            Get
                Return m_Content
            End Get
            Set(ByVal value As String)
                If (String.Compare(m_Content, value) = 0) Then
                    Return
                End If

                m_Content = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Document.Content))
            End Set
        End Property

        ' ContentTypeID
        Public Property ContentTypeID() As Integer
            Get
                Return m_ContentTypeID
            End Get
            Set(ByVal value As Integer)
                If (m_ContentTypeID = value) Then
                    Return
                End If

                m_ContentTypeID = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Document.ContentTypeID))
            End Set
        End Property

        ' FileDate
        Public Property FileDate() As DateTime
            Get
                Return m_FileDate
            End Get
            Set(ByVal value As DateTime)
                ' DateTime equality compares ticks only, so two values with the same ticks but a
                ' different Kind count as equal and raise no event.
                If (m_FileDate = value) Then
                    Return
                End If

                m_FileDate = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Document.FileDate))
            End Set
        End Property

        ' FileSize
        Public Property FileSize() As Integer
            Get
                Return m_FileSize
            End Get
            Set(ByVal value As Integer)
                If (m_FileSize = value) Then
                    Return
                End If

                m_FileSize = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Document.FileSize))
            End Set
        End Property

        ' LanguageID
        Public Property LanguageID() As Integer
            Get
                Return m_LanguageID
            End Get
            Set(ByVal value As Integer)
                If (m_LanguageID = value) Then
                    Return
                End If

                m_LanguageID = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Document.LanguageID))
            End Set
        End Property

        ' Name
		Public Overrides Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                ' This setter overrides Name from Model but uses the same compare-then-notify
                ' pattern as the other string properties.
                If (String.Compare(m_Name, value) = 0) Then
                    Return
                End If

                m_Name = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Document.Name))
            End Set
        End Property

        ' Percentage
        Public Property Percentage() As Integer
            Get
                Return m_Percentage
            End Get
            Set(ByVal value As Integer)
                If (m_Percentage = value) Then
                    Return
                End If

                m_Percentage = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Document.Percentage))
            End Set
        End Property

        ' Version
        Public Property Version() As Integer
            Get
                Return m_Version
            End Get
            Set(ByVal value As Integer)
                If (m_Version = value) Then
                    Return
                End If

                m_Version = value

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(Columns.Document.Version))
            End Set
        End Property

#End Region

        ''' <summary>
        ''' The base Model reads the record key through this member; it returns the DocumentID
        ''' field, so it is -1 until an ID is assigned.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryID() As Integer
            Get
                Return m_DocumentID
            End Get
        End Property

    End Class
End Namespace
