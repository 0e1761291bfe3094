' Wires each Common.DataHandler request event to the matching Host query method. Callers raise a
' request carrying SQL text and read the result back from the event arguments' Data. Initialize
' must run before any request is raised. Calling it twice adds every handler a second time, so
' each request would reach the database twice.
Imports ZipTrack.Common

Namespace Servers
Friend NotInheritable Class Server

#Region "Public Shared Methods"

    Friend Shared Sub Initialize()
        InitializeHandlers()
    End Sub

    Private Shared Sub InitializeHandlers()
        AddHandler Common.DataHandler.RequestDataRow, AddressOf OnRequestDataRow
        AddHandler Common.DataHandler.RequestDataset, AddressOf OnRequestDataset
        AddHandler Common.DataHandler.RequestDataTable, _
        AddressOf OnRequestDataTable
        AddHandler Common.DataHandler.RequestInsert, AddressOf OnRequestInsert
        AddHandler Common.DataHandler.RequestScalar, AddressOf OnRequestScalar
        AddHandler Common.DataHandler.RequestUpdate, AddressOf OnRequestUpdate
    End Sub

    ''' <summary>
    ''' The arguments arrive ByRef, and each handler answers by writing the query result into
    ''' e.Data.
    ''' </summary>
    Private Shared Sub OnRequestDataRow( _
    ByRef e As Common.DataRequestEventArgs)
        e.Data = Host.GetDataRow(e.Request)
    End Sub

    Private Shared Sub OnRequestDataset( _
    ByRef e As Common.DataRequestEventArgs)
        e.Data = Host.GetDataSet(e.Request)
    End Sub

    Private Shared Sub OnRequestDataTable( _
    ByRef e As Common.DataRequestEventArgs)
        e.Data = Host.GetDataTable(e.Request)
    End Sub

    Private Shared Sub OnRequestInsert( _
    ByRef e As Common.DataRequestEventArgs)
        ' e.IsIdentity decides whether Insert returns the new identity or -1.
        e.Data = Host.Insert(e.Request, e.IsIdentity)
    End Sub

    Private Shared Sub OnRequestScalar( _
    ByRef e As Common.DataRequestEventArgs)
        e.Data = Host.GetScalar(e.Request)
    End Sub

    Private Shared Sub OnRequestUpdate( _
    ByRef e As Common.DataRequestEventArgs)
        ' Data receives the affected-row count, boxed as an object.
        e.Data = Host.Update(e.Request)
    End Sub

#End Region

End Class
End Namespace
