' Defines the typed row for website entries, whose properties read and write cells through column
' objects exposed by WebsiteTable. Each row keeps its WebsiteTable from construction. Each value
' has a getter, a setter, an Is...ColumnNull test and a Set...ColumnNull reset.
Namespace Schema
<Global.System.Diagnostics.DebuggerStepThrough()> _
Public Class WebsiteRow
    Inherits Global.System.Data.DataRow

    ''' <summary>
    ''' Taken from Me.Table in the constructor, so the cast relies on the row having been built by a
    ''' WebsiteTable.
    ''' </summary>
    Private m_WebsiteTable As WebsiteTable

    Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
        MyBase.New(rb)
        m_WebsiteTable = CType(Me.Table, WebsiteTable)

    End Sub

    Public Property WebsiteID() As Integer
        Get
            ' A DBNull cell makes this cast throw InvalidCastException, so call
            ' IsWebsiteIDColumnNull first when the value may be missing. The string getters below
            ' fail the same way.
            Return CType(Me(Me.m_WebsiteTable.WebsiteIDColumn), Integer)
        End Get
        Set(ByVal value As Integer)
            Me(Me.m_WebsiteTable.WebsiteIDColumn) = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return CType(Me(Me.m_WebsiteTable.NameColumn), String)
        End Get
        Set(ByVal value As String)
            Me(Me.m_WebsiteTable.NameColumn) = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return CType(Me(Me.m_WebsiteTable.PasswordColumn), String)
        End Get
        Set(ByVal value As String)
            Me(Me.m_WebsiteTable.PasswordColumn) = value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return CType(Me(Me.m_WebsiteTable.UserNameColumn), String)
        End Get
        Set(ByVal value As String)
            Me(Me.m_WebsiteTable.UserNameColumn) = value
        End Set
    End Property

    Public Property WebsiteUrl() As String
        Get
            Return CType(Me(Me.m_WebsiteTable.WebsiteUrlColumn), String)
        End Get
        Set(ByVal value As String)
            Me(Me.m_WebsiteTable.WebsiteUrlColumn) = value
        End Set
    End Property

    ''' <summary>
    ''' These tests check for DBNull directly, without the cast that the getters perform.
    ''' </summary>
    Public Function IsWebsiteIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_WebsiteTable.WebsiteIDColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_WebsiteTable.NameColumn)
    End Function

    Public Function IsPasswordColumnNull() As Boolean
        Return Me.IsNull(Me.m_WebsiteTable.PasswordColumn)
    End Function

    Public Function IsUserNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_WebsiteTable.UserNameColumn)
    End Function

    Public Function IsWebsiteUrlColumnNull() As Boolean
        Return Me.IsNull(Me.m_WebsiteTable.WebsiteUrlColumn)
    End Function

    ''' <summary>
    ''' Writing DBNull succeeds only if the WebsiteID column allows nulls; otherwise it throws.
    ''' </summary>
    Public Sub SetWebsiteIDColumnNull()
        Me(Me.m_WebsiteTable.WebsiteIDColumn) = Global.System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me(Me.m_WebsiteTable.NameColumn) = Global.System.Convert.DBNull
    End Sub

    Public Sub SetPasswordColumnNull()
        Me(Me.m_WebsiteTable.PasswordColumn) = Global.System.Convert.DBNull
    End Sub

    Public Sub SetUserNameColumnNull()
        Me(Me.m_WebsiteTable.UserNameColumn) = Global.System.Convert.DBNull
    End Sub

    Public Sub SetWebsiteUrlColumnNull()
        Me(Me.m_WebsiteTable.WebsiteUrlColumn) = Global.System.Convert.DBNull
    End Sub
End Class

End Namespace
