' DataHandler does no database work of its own: each method wraps the SQL text in a
' DataRequestEventArgs, raises one shared event and reads back whatever a subscriber put in Data.
' A handler must be attached before any call. With no subscriber, Cancel stays False and Data
' stays Nothing, so Update and Insert return 0 and the Get methods return Nothing. If a handler
' sets Cancel, the methods return -1 or Nothing instead of reading Data.
Namespace Common
    Public NotInheritable Class DataHandler

#Region " Events "

        Public Shared Event RequestUpdate As DataRequestEventHandler
        Public Shared Event RequestInsert As DataRequestEventHandler
        Public Shared Event RequestDataset As DataRequestEventHandler
        Public Shared Event RequestDataTable As DataRequestEventHandler
        Public Shared Event RequestDataRow As DataRequestEventHandler
        Public Shared Event RequestScalar As DataRequestEventHandler
        Public Shared Event RequestCredentials As DataRequestEventHandler
        Public Shared Event RequestUser As DataRequestEventHandler

        Public Shared Event CreateCredential As DataRequestEventHandler
        Public Shared Event UpdateCredentials As DataRequestEventHandler

#End Region

#Region " Request Update "

        ''' <summary>
        ''' Data goes through NullToZero and then CInt, so Nothing, DBNull or a non-numeric value
        ''' gives 0 and a string "7" gives 7. -1 is kept for the cancelled case.
        ''' </summary>
        Friend Shared Function Update(ByVal sql As String) As Integer
            Dim e As New DataRequestEventArgs(sql)
            RaiseEvent RequestUpdate(e)
            If Not e.Cancel Then
                Return CInt(Utility.NullToZero(e.Data))
            Else
                Return -1
            End If
        End Function

#End Region

#Region " Request Insert "

        ''' <summary>
        ''' This runs the insert without asking for the new identity and discards the returned
        ''' value.
        ''' </summary>
        Friend Shared Sub Insert(ByVal sql As String)
            Insert(sql, False)
        End Sub

        ''' <summary>
        ''' RequestID reaches the handler as IsIdentity. The result is -1 on cancel, 0 when Data is
        ''' missing or non-numeric, and otherwise Data widened to Long.
        ''' </summary>
        Friend Shared Function Insert(ByVal sql As String, ByVal RequestID As Boolean) As Long
            Dim e As New DataRequestEventArgs(sql, RequestID)
            RaiseEvent RequestInsert(e)
            If Not e.Cancel Then
                Return CLng(Utility.NullToZero(e.Data))
            End If
            Return -1L
        End Function

#End Region

#Region " Request DataSet/Table/Row/Value "

        Friend Shared Function GetDataTable(ByVal sql As String) As DataTable
            ' GetDataTable takes the first table, so the handler must return a DataSet holding at
            ' least one table. A Nothing DataSet or an empty Tables collection throws here.
            Return GetDataSet(sql).Tables(0)
        End Function

        Friend Shared Function GetDataSet(ByVal sql As String) As DataSet
            Dim e As New DataRequestEventArgs(sql)
            RaiseEvent RequestDataset(e)
            If Not e.Cancel Then
                ' TryCast turns any Data that is not a DataSet into Nothing rather than an
                ' exception.
                Return TryCast(e.Data, DataSet)
            End If
            Return Nothing
        End Function

        Friend Shared Function GetDataRow(ByVal sql As String) As DataRow
            Dim e As New DataRequestEventArgs(sql)
            RaiseEvent RequestDataRow(e)
            If Not e.Cancel Then
                Return TryCast(e.Data, DataRow)
            End If
            Return Nothing
        End Function

        Friend Shared Function GetScalar(ByVal sql As String) As Object
            Dim e As New DataRequestEventArgs(sql)
            RaiseEvent RequestScalar(e)
            If Not e.Cancel Then
                ' Data comes back unconverted, so a cancelled request and a handler that returned
                ' Nothing look the same to the caller.
                Return e.Data
            End If
            Return Nothing
        End Function

#End Region

    End Class
End Namespace
