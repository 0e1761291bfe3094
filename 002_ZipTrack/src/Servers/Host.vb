' Runs raw SQL text against a SQL Server Express user-instance database file in the application's
' Data folder. The shared constructor sets the DataDirectory path and the connection string once.
' Each query method then creates, opens and disposes its own connection through
' DbSingletonFactorySql, so no connection is shared between calls. Update and Insert return counts
' or identity values, the Get methods return DataSet, DataTable, DataRow or scalar results, and
' IsReady checks whether the database can be opened.
Imports System.Data.SqlClient
Imports System.IO

Namespace Servers
    Friend NotInheritable Class Host

        ''' <summary>
        ''' Stays empty until the shared constructor runs, and IsReady treats an empty string as not
        ''' ready.
        ''' </summary>
        Private Shared _ConnectionString As String = ""
        Private Shared _Factory As DbSingletonFactorySql = Nothing

#Region "Constructor"

        ''' <summary>
        ''' Runs once before the first access to any shared member, so every method sees the
        ''' connection string and factory already set.
        ''' </summary>
        Shared Sub New()
            ' Perform component initialization
            InitializeClass()
        End Sub

		Private Shared Sub InitializeClass()
			Application.DoEvents()
			' Supplies the value for the |DataDirectory| placeholder in the connection string
			' below, pointing at the Data folder beside the startup folder.
			AppDomain.CurrentDomain.SetData("DataDirectory", modStrings.DataDirectory)
			_ConnectionString = "data source=.\SQLEXPRESS;Integrated Security=SSPI;AttachDBFilename=|DataDirectory|dbArchive.mdf;User Instance=true"
			_Factory = DbSingletonFactorySql.Instance
		End Sub

#End Region

#Region "Public Properties"

		''' <summary>
		''' Opens and then closes a throwaway connection. Any exception, such as a missing file or a
		''' stopped server, is swallowed and yields False.
		''' </summary>
		Public Shared ReadOnly Property IsReady() As Boolean
			Get
				Dim Ready As Boolean = False
				Dim connection As System.Data.IDbConnection

				Try
					If _ConnectionString.Length > 0 Then
						connection = _Factory.CreateConnection()
						Try
							connection.ConnectionString = _ConnectionString
							connection.Open()

							If connection.State = ConnectionState.Open Then
								Ready = True
								connection.Close()
							End If
						Finally
							If Not connection Is Nothing Then
								connection.Dispose()
							End If
						End Try
					End If
				Catch ex As System.Exception
				End Try

				Return Ready
			End Get
		End Property

		Private Shared ReadOnly Property ParentDirectory() As String
			Get
				Dim StartDirectory As New DirectoryInfo(Application.StartupPath)

				Return StartDirectory.Parent.FullName
			End Get
		End Property

#End Region

#Region "Performs & Saves Modifications"

        ''' <summary>
        ''' Returns the row count that ExecuteNonQuery reports, for example 3 when an UPDATE changes
        ''' three rows.
        ''' </summary>
        Public Shared Function Update(ByVal sql As String) As Integer


            Dim connection As System.Data.IDbConnection = _Factory.CreateConnection
            connection.ConnectionString = _ConnectionString
            Dim command As System.Data.IDbCommand = _Factory.CreateCommand
            command.Connection = connection
            command.CommandText = sql
            connection.Open()
            Dim i As Integer
            Try
                i = command.ExecuteNonQuery()
            Finally
                connection.Close()
                connection.Dispose()
            End Try

            Return i
        End Function

        Public Shared Sub Insert(ByVal sql As String)

            Insert(sql, False)

        End Sub

		Public Shared Function Insert(ByVal sql As String, _
		ByVal GetID As Boolean) As Long
			Dim ID As Long = -1

			Dim connection As System.Data.IDbConnection = _Factory.CreateConnection
			connection.ConnectionString = _ConnectionString
			Dim command As System.Data.IDbCommand = _Factory.CreateCommand
			command.Connection = connection
			command.CommandText = sql
			connection.Open()
			Try
				command.ExecuteNonQuery()
				If GetID = True Then
					'  Get the last inserted ID.
					command.CommandText = "SELECT @@IDENTITY"
					ID = CType(command.ExecuteScalar(), Long)
				End If
			Finally
				connection.Close()
				connection.Dispose()
			End Try

			Return ID
		End Function
#End Region

#Region "Retrieves Saved Data"

		Public Shared Function GetDataSet(ByVal sql As String) As DataSet
			Dim connection As System.Data.IDbConnection = _Factory.CreateConnection
			connection.ConnectionString = _ConnectionString
			Dim command As System.Data.IDbCommand = _Factory.CreateCommand
			command.Connection = connection
			command.CommandText = sql
			Dim adapter As System.Data.IDbDataAdapter = _Factory.CreateDataAdapter
			adapter.SelectCommand = command

			Dim ds As DataSet = New DataSet
			' Fill opens the closed connection itself and closes it when done, so no explicit Open
			' is needed here.
			adapter.Fill(ds)
			connection.Close()
			connection.Dispose()

			Return ds
		End Function

		Public Shared Function GetDataTable(ByVal sql As String) As DataTable
			' Takes only the first result table, so a batch that returns several result sets loses
			' the rest.
			Return GetDataSet(sql).Tables(0)
		End Function

		Public Shared Function GetDataRow(ByVal sql As String) As DataRow
			Dim dt As DataTable = GetDataTable(sql)
			' An empty result gives Nothing rather than an exception, so callers must check for
			' it.
			If dt.Rows.Count > 0 Then
				Return dt.Rows(0)
			Else
				Return Nothing
			End If
		End Function

		Public Shared Function GetScalar(ByVal sql As String) As Object
			Dim connection As System.Data.IDbConnection = _Factory.CreateConnection
			connection.ConnectionString = _ConnectionString
			Dim command As System.Data.IDbCommand = _Factory.CreateCommand
			command.Connection = connection
			command.CommandText = sql
			connection.Open()
			Dim result As Object
			Try
				' ExecuteScalar yields the first column of the first row, or Nothing when the
				' query returns no rows.
				result = command.ExecuteScalar()
			Finally
				connection.Close()
				connection.Dispose()
			End Try

			Return result
		End Function

#End Region

    End Class
End Namespace
