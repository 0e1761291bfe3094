Imports System.Data


Namespace Schema

  ''' <summary>
  ''' Typed DataTable for website login records, built the same way as DocumentTable with five
  ''' columns and WebsiteRow rows.
  ''' </summary>
  <System.Diagnostics.DebuggerStepThrough()> _
  Public Class WebsiteTable : Inherits DataTable : Implements IEnumerable

#Region " Class Member Declarations "
    Private m_WebsiteIDColumn As DataColumn
    Private m_NameColumn As DataColumn
    Private m_PasswordColumn As DataColumn
    Private m_UserNameColumn As DataColumn
    Private m_WebsiteUrlColumn As DataColumn

#End Region

#Region " Constructors "
    ''' <summary>
    ''' Create new empty table.
    ''' </summary>
    Friend Sub New()
      MyBase.New("WebsiteTable")
      Me.InitClass()
    End Sub

    ''' <summary>
    ''' Create a table by reading it into current DataSet from a separate DataTable.
    ''' </summary>
    ''' <param name="table">The DataTable to get the data from.</param>
    Friend Sub New(ByVal table As DataTable)
      ' As in DocumentTable, the source table must belong to a DataSet, and the column fields stay
      ' Nothing until InitVars runs.
      MyBase.New(table.TableName)
      If table.CaseSensitive <> table.DataSet.CaseSensitive Then _
          Me.CaseSensitive = table.CaseSensitive
      If table.Locale.ToString <> table.DataSet.Locale.ToString Then _
          Me.Locale = table.Locale
      If table.Namespace <> table.DataSet.Namespace Then _
          Me.Namespace = table.Namespace
      Me.Prefix = table.Prefix
      Me.MinimumCapacity = table.MinimumCapacity
      Me.DisplayExpression = table.DisplayExpression
    End Sub

#End Region

#Region " Table Properties "
    ''' <summary>
    ''' Gets the number of items is the collection.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Count() As Integer
      Get
        ' Includes rows marked Deleted until AcceptChanges.
        Return Me.Rows.Count
      End Get
    End Property

    ''' <summary>
    ''' Gets an object in the collection by index.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As WebsiteRow
      Get
        Return CType(Me.Rows(index), WebsiteRow)
      End Get
    End Property

#Region " Column Accessors "
    Friend ReadOnly Property WebsiteIDColumn() As DataColumn
      Get
        Return Me.m_WebsiteIDColumn
      End Get
    End Property
    Friend ReadOnly Property NameColumn() As DataColumn
      Get
        Return Me.m_NameColumn
      End Get
    End Property
    Friend ReadOnly Property PasswordColumn() As DataColumn
      Get
        Return Me.m_PasswordColumn
      End Get
    End Property
    Friend ReadOnly Property UserNameColumn() As DataColumn
      Get
        Return Me.m_UserNameColumn
      End Get
    End Property
    Friend ReadOnly Property WebsiteUrlColumn() As DataColumn
      Get
        Return Me.m_WebsiteUrlColumn
      End Get
    End Property

#End Region

#End Region

#Region " Table Methods "
    ''' <summary>
    ''' Add the given WebsiteRow to the WebsiteTable.
    ''' </summary>
    Public Sub AddWebsiteRow(ByVal row As WebsiteRow)

      ' Throws ArgumentException for a row already in this or another table.
      Me.Rows.Add(row)

    End Sub

    ''' <summary>
    ''' Find a row based on its primary key.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal WebsiteID As Integer) As WebsiteRow

      ' Uses the PrimaryKey that InitClass sets on the WebsiteID column; returns Nothing when no
      ' row matches.
      Return CType(Me.Rows.Find(New Object() {WebsiteID}), WebsiteRow)

    End Function

    ''' <summary>
    ''' Returns an enumerator to iterate through the WebsiteTable.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
      Return Me.Rows.GetEnumerator
    End Function

#Region " Copy/Clone Bindings "
    ''' <summary>
    ''' Type-safe version of <see cref="DataTable.Clone"/>.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
      Dim dt As WebsiteTable = CType(MyBase.Clone, WebsiteTable)
      ' Rebinds the fields by name to the clone's own columns.
      dt.InitVars()
      Return dt
    End Function

    ''' <summary>
    ''' Create a new instance interlal.
    ''' </summary>
    Protected Overrides Function CreateInstance() As DataTable
      Return New WebsiteTable()
    End Function

    ''' <summary>
    ''' Names must match InitClass; an unmatched name leaves its field Nothing.
    ''' </summary>
    Friend Sub InitVars()
      Me.m_WebsiteIDColumn = MyBase.Columns("WebsiteID")
      Me.m_NameColumn = MyBase.Columns("Name")
      Me.m_PasswordColumn = MyBase.Columns("Password")
      Me.m_UserNameColumn = MyBase.Columns("UserName")
      Me.m_WebsiteUrlColumn = MyBase.Columns("WebsiteUrl")
    End Sub

    ''' <summary>
    ''' Column order fixes the ItemArray order in the value-based AddWebsiteRow. WebsiteID is the
    ''' primary key, so it must be unique and not null; the other columns allow DBNull. Text
    ''' columns default to String.Empty and WebsiteID to 0.
    ''' </summary>
    Private Sub InitClass()
      Me.m_WebsiteIDColumn = New DataColumn("WebsiteID", GetType(Integer), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_WebsiteIDColumn)
      Me.m_WebsiteIDColumn.AllowDBNull = True
      Me.m_WebsiteIDColumn.Caption = "Website"
      Me.m_WebsiteIDColumn.DefaultValue = 0
      Me.m_NameColumn = New DataColumn("Name", GetType(String), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_NameColumn)
      Me.m_NameColumn.AllowDBNull = True
      Me.m_NameColumn.Caption = "Name"
      Me.m_NameColumn.DefaultValue = String.Empty
      Me.m_PasswordColumn = New DataColumn("Password", GetType(String), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_PasswordColumn)
      Me.m_PasswordColumn.AllowDBNull = True
      Me.m_PasswordColumn.Caption = "Password"
      Me.m_PasswordColumn.DefaultValue = String.Empty
      Me.m_UserNameColumn = New DataColumn("UserName", GetType(String), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_UserNameColumn)
      Me.m_UserNameColumn.AllowDBNull = True
      Me.m_UserNameColumn.Caption = "User Name"
      Me.m_UserNameColumn.DefaultValue = String.Empty
      Me.m_WebsiteUrlColumn = New DataColumn("WebsiteUrl", GetType(String), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_WebsiteUrlColumn)
      Me.m_WebsiteUrlColumn.AllowDBNull = True
      Me.m_WebsiteUrlColumn.Caption = "Website Url"
      Me.m_WebsiteUrlColumn.DefaultValue = String.Empty
      Me.PrimaryKey = New DataColumn() {Me.m_WebsiteIDColumn}
    End Sub

#End Region

#Region " Row Factory "
    ''' <summary>
    ''' Returns a new <see cref="WebsiteRow"/> object.
    ''' </summary>
    Public Function NewWebsiteRow() As WebsiteRow
      Return CType(Me.NewRow, WebsiteRow)
    End Function

    ''' <summary>
    ''' Type-safe version of <see cref="DataTable.NewRowFromBuilder"/>.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
      ' Makes NewRow return WebsiteRow so the casts in this class succeed.
      Return New WebsiteRow(builder)
    End Function

    ''' <summary>
    ''' Returns the type of row object handled by this table. 
    ''' </summary>
    Protected Overrides Function GetRowType() As System.Type
      Return GetType(WebsiteRow)
    End Function
#End Region

#Region " DataRow Events "
    ''' <summary>
    ''' Event raised when a <see cref="WebsiteRow"/> has been changed.
    ''' </summary>
    Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanged(e)
    End Sub

    ''' <summary>
    ''' Event raised when a <see cref="WebsiteRow"/> is changing.
    ''' </summary>
    Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanging(e)
    End Sub

    ''' <summary>
    ''' Event raised when a <see cref="WebsiteRow"/> has been deleted.
    ''' </summary>
    Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleted(e)
    End Sub

    ''' <summary>
    ''' Event raised when a <see cref="WebsiteRow"/> is deleting.
    ''' </summary>
    Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleting(e)
    End Sub

    ''' <summary>
    ''' Remove a <see cref="WebsiteRow"/> from this table.
    ''' </summary>
    Public Sub RemoveWebsiteRow(ByVal row As WebsiteRow)
      ' Removes the row at once instead of marking it Deleted, so no deletion remains for a later
      ' update.
      Me.Rows.Remove(row)
    End Sub

#End Region

    Public Function AddWebsiteRow(ByVal WebsiteID As Integer, _
                                  ByVal Name As String, _
                                  ByVal Password As String, _
                                  ByVal UserName As String, _
                                  ByVal WebsiteUrl As String) As WebsiteRow

      Dim row As WebsiteRow = CType(Me.NewRow, WebsiteRow)
      ' Order is WebsiteID, Name, Password, UserName, WebsiteUrl, as in InitClass. All four text
      ' columns are strings, so swapping two of them here stores each value in the wrong column
      ' without error.
      row.ItemArray = New Object() {WebsiteID, Name, Password, UserName, WebsiteUrl}
      Me.Rows.Add(row)
      Return row

    End Function

#End Region

  End Class

End Namespace
