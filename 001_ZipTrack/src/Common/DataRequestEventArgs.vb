' DataRequestEventArgs carries one SQL request from DataHandler to its subscriber and brings the
' subscriber's answer back in Data. Cancel, inherited from CancelEventArgs, tells DataHandler to
' ignore Data and return its failure value.
Namespace Common
    Public Class DataRequestEventArgs
        Inherits System.ComponentModel.CancelEventArgs

#Region " Member Variables "

        ''' <summary>
        ''' Only the constructor sets the request text and the identity flag, and no setter changes
        ''' them afterwards.
        ''' </summary>
        Private m_Request As String = String.Empty
        Private m_RequestID As Boolean = False

        Private m_Data As Object = Nothing
        ''' <summary>
        ''' Result has no setter, so it keeps the None value the constructor assigns.
        ''' </summary>
        Private m_Result As DataLayerResult = DataLayerResult.None

#End Region

#Region " Constructors "

        ''' <summary>
        ''' RequestIdentity marks an insert whose new identity should be returned in Data.
        ''' </summary>
        Public Sub New(ByVal sql As String, Optional ByVal RequestIdentity As Boolean = False)
            m_Request = sql
            m_RequestID = RequestIdentity
            m_Result = DataLayerResult.None
        End Sub

#End Region

#Region " Public properties "

        Public ReadOnly Property Request() As String
            Get
                Return m_Request
            End Get
        End Property

        Public ReadOnly Property IsIdentity() As Boolean
            Get
                Return m_RequestID
            End Get

        End Property

        ''' <summary>
        ''' Data is the one writable member, and the handler fills it. Its expected type depends on
        ''' the event raised: a DataSet, a DataRow, a number for updates and inserts, or any scalar.
        ''' </summary>
        Public Property Data() As Object
            Get
                Return m_Data
            End Get
            Set(ByVal Value As Object)
                m_Data = Value
            End Set
        End Property

        Public ReadOnly Property Result() As DataLayerResult
            Get
                Return m_Result
            End Get
        End Property

#End Region

    End Class
End Namespace
