' Stand-in for SQL Server Express: the System.Data.SqlClient classes that Servers.Host and
' DbSingletonFactorySql use, running the same SQL on SQLite (Mono.Data.Sqlite) in a database file
' at the connection string's AttachDBFilename path. A missing file is made from the T-SQL script
' of the same name (dbArchive.sql beside dbArchive.mdf). Compiled into the program in place of the
' real SqlClient only when the build is not on Windows; see README.
Imports System.Data.Common
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.SqlClient

    Public Class SqlConnection
        Inherits DbConnection

        Friend ReadOnly Inner As New SqliteConnection()
        Private m_ConnectionString As String = String.Empty
        Private m_DatabaseFile As String = String.Empty

        ''' <summary>
        ''' Reads AttachDBFilename, expanding |DataDirectory| from the AppDomain as SQL Server does.
        ''' </summary>
        Public Overrides Property ConnectionString() As String
            Get
                Return m_ConnectionString
            End Get
            Set(ByVal value As String)
                m_ConnectionString = value
                Dim builder As New DbConnectionStringBuilder With {.ConnectionString = value}
                Dim file As String = CStr(builder("AttachDBFilename"))
                Dim folder As String = CStr(AppDomain.CurrentDomain.GetData("DataDirectory"))
                file = file.Replace("|DataDirectory|", folder).Replace("\"c, IO.Path.DirectorySeparatorChar)
                m_DatabaseFile = IO.Path.GetFullPath(file)
                Inner.ConnectionString = "Data Source=" & m_DatabaseFile
            End Set
        End Property

        Public Overrides Sub Open()
            Dim isNew As Boolean = Not IO.File.Exists(m_DatabaseFile)
            Dim script As String = IO.Path.ChangeExtension(m_DatabaseFile, ".sql")
            If isNew AndAlso Not IO.File.Exists(script) Then
                Throw New IO.FileNotFoundException("Cannot attach the database file: it does not exist.", m_DatabaseFile)
            End If
            Inner.Open()
            If isNew Then
                ' T-SQL types that SQLite's parser does not take: identity keys and (max) lengths.
                Dim sql As String = IO.File.ReadAllText(script)
                sql = Regex.Replace(sql, "\bint\s+IDENTITY\s*\(\s*1\s*,\s*1\s*\)\s+PRIMARY\s+KEY", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
                sql = Regex.Replace(sql, "\(max\)", String.Empty, RegexOptions.IgnoreCase)
                Using command As New SqliteCommand(sql, Inner)
                    command.ExecuteNonQuery()
                End Using
            End If
        End Sub

        Public Overrides Sub Close()
            Inner.Close()
        End Sub

        Public Overrides ReadOnly Property State() As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Overrides ReadOnly Property Database() As String
            Get
                Return Inner.Database
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource() As String
            Get
                Return m_DatabaseFile
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion() As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return Inner.BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New SqlCommand With {.Connection = Me}
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class SqlCommand
        Inherits DbCommand

        Private ReadOnly Inner As New SqliteCommand()
        Private m_Connection As SqlConnection

        Public Overrides Property CommandText() As String

        ''' <summary>
        ''' What SQL Server answers and SQLite words otherwise: SELECT @@IDENTITY is the last rowid
        ''' of the connection, and a quoted date in this culture's general format (Date.ToString, as
        ''' the managers write it) becomes ISO text, which SQLite orders and compares as dates.
        ''' </summary>
        Private Function Translate() As String
            If Regex.IsMatch(CommandText, "^\s*SELECT\s+@@IDENTITY\s*$", RegexOptions.IgnoreCase) Then
                Return "SELECT last_insert_rowid()"
            End If
            Return Regex.Replace(CommandText, "'([^']*(?:''[^']*)*)'", AddressOf DateLiteral)
        End Function

        Private Shared Function DateLiteral(ByVal m As Match) As String
            Dim value As Date
            If Date.TryParseExact(m.Groups(1).Value, "G", CultureInfo.CurrentCulture, DateTimeStyles.None, value) Then
                Return "'" & value.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
            End If
            Return m.Value
        End Function

        Private Function Prepared() As SqliteCommand
            Inner.Connection = m_Connection.Inner
            Inner.CommandText = Translate()
            Return Inner
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Return Prepared().ExecuteNonQuery()
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Return Prepared().ExecuteScalar()
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return Prepared().ExecuteReader(behavior)
        End Function

        Protected Overrides Property DbConnection() As DbConnection
            Get
                Return m_Connection
            End Get
            Set(ByVal value As DbConnection)
                m_Connection = CType(value, SqlConnection)
            End Set
        End Property

        Public Overrides Property CommandTimeout() As Integer
        Public Overrides Property CommandType() As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible() As Boolean
        Public Overrides Property UpdatedRowSource() As UpdateRowSource
        Protected Overrides Property DbTransaction() As DbTransaction

        Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
            Get
                Return Inner.Parameters
            End Get
        End Property

        Public Overrides Sub Cancel()
            Inner.Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return Inner.CreateParameter()
        End Function
    End Class

    ''' <summary>
    ''' Fill runs SelectCommand through DbDataAdapter; a statement with no result set, such as a
    ''' DELETE, adds no table, as on SQL Server.
    ''' </summary>
    Public Class SqlDataAdapter
        Inherits DbDataAdapter
    End Class

End Namespace
