' Hands out SQL Server ADO.NET objects through the generic System.Data interfaces from one shared
' instance. Callers such as Host build connections, commands and adapters this way without naming
' SqlClient types.
Imports System.Data.SqlClient

Namespace Servers
Class DbSingletonFactorySql

    ''' <summary>
    ''' Created once when the class is first used; the private constructor leaves Instance as the
    ''' only way to reach it.
    ''' </summary>
    Private Shared _instance As New DbSingletonFactorySql

#Region "Constructor"

    Private Sub New()
        InitializeClass()
    End Sub

    Private Sub InitializeClass()
    End Sub
#End Region

#Region "Public Methods"

    Public Shared ReadOnly Property Instance() As DbSingletonFactorySql
        Get
            Return _instance
        End Get
    End Property

    Public Function CreateConnection() As System.Data.IDbConnection
        Return New SqlClient.SqlConnection
    End Function

	Public Function CreateCommand() As System.Data.IDbCommand
		Return New SqlClient.SqlCommand
	End Function

	Public Function CreateDataReader(ByVal command As System.Data.IDbCommand) As System.Data.IDataReader
		' The command must be a SqlCommand, otherwise the cast throws InvalidCastException, and
		' its connection must already be open.
		Return CType(command, SqlClient.SqlCommand).ExecuteReader()
	End Function

	Public Function CreateDataAdapter() As System.Data.IDbDataAdapter
		Return New SqlClient.SqlDataAdapter
	End Function

#End Region

End Class
End Namespace
