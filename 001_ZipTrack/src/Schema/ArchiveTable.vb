' Defines a typed ADO.NET table whose eight columns describe archived files, with ArchiveID as the
' primary key. The parameterless constructor builds the schema through InitClass and stores each
' column in a field. Other code in the assembly indexes cells by those fields, so they must be set
' before any row is touched. Rows come out as ArchiveRow because NewRow calls NewRowFromBuilder,
' and the casts in Item, NewArchiveRow and the AddArchiveRow overload depend on that. Clone
' rebinds the column fields through InitVars, which finds the columns by name.
Namespace Schema

<System.Diagnostics.DebuggerStepThrough()> _
Public Class ArchiveTable
    Inherits System.Data.DataTable
    Implements System.Collections.IEnumerable

    ''' <summary>
    ''' InitClass fills these column fields for a new table, and InitVars fills them after cloning.
    ''' The Friend ...Column properties hand them to other code in the assembly, so cells can be
    ''' indexed by column object instead of by name.
    ''' </summary>
    Private m_ArchiveIDColumn As System.Data.DataColumn

    Private m_CommentColumn As System.Data.DataColumn

    Private m_DatestampColumn As System.Data.DataColumn

    Private m_DescriptionColumn As System.Data.DataColumn

    Private m_FileSizeColumn As System.Data.DataColumn

    Private m_FileUrlColumn As System.Data.DataColumn

    Private m_NameColumn As System.Data.DataColumn

    Private m_WebsiteIDColumn As System.Data.DataColumn

    Friend Sub New()
        MyBase.New("ArchiveTable")
        Me.InitClass()
    End Sub

    ''' <summary>
    ''' Copies settings from an existing table but adds no columns and calls neither InitClass nor
    ''' InitVars, so the column fields stay Nothing until InitVars runs on a table that has the
    ''' columns. The table passed in must belong to a DataSet, because its DataSet values are read
    ''' in each comparison. CaseSensitive, Locale and Namespace are copied only when they differ
    ''' from that DataSet's own values.
    ''' </summary>
    Friend Sub New(ByVal table As System.Data.DataTable)
        MyBase.New(table.TableName)
        If table.CaseSensitive <> table.DataSet.CaseSensitive Then
            Me.CaseSensitive = table.CaseSensitive
        End If

        ' Locales are compared by their names through ToString, not by object identity.
        If table.Locale.ToString() <> table.DataSet.Locale.ToString() Then
            Me.Locale = table.Locale
        End If

        If table.Namespace <> table.DataSet.Namespace Then
            Me.Namespace = table.Namespace
        End If

        Me.Prefix = table.Prefix
        Me.MinimumCapacity = table.MinimumCapacity
        Me.DisplayExpression = table.DisplayExpression
    End Sub

    ''' <summary>
    ''' Browsable(False) keeps Count out of designer property grids. It always equals Rows.Count.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Count() As Integer
        Get
            Return MyBase.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Default property, so table(i) returns the row at position i in Rows as an ArchiveRow. An
    ''' index outside 0 to Count - 1 throws.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As ArchiveRow
        Get
            Return CType(Me.Rows(index), ArchiveRow)
        End Get
    End Property

    Friend ReadOnly Property ArchiveIDColumn() As System.Data.DataColumn
        Get
            Return Me.m_ArchiveIDColumn
        End Get
    End Property

    Friend ReadOnly Property CommentColumn() As System.Data.DataColumn
        Get
            Return Me.m_CommentColumn
        End Get
    End Property

    Friend ReadOnly Property DatestampColumn() As System.Data.DataColumn
        Get
            Return Me.m_DatestampColumn
        End Get
    End Property

    Friend ReadOnly Property DescriptionColumn() As System.Data.DataColumn
        Get
            Return Me.m_DescriptionColumn
        End Get
    End Property

    Friend ReadOnly Property FileSizeColumn() As System.Data.DataColumn
        Get
            Return Me.m_FileSizeColumn
        End Get
    End Property

    Friend ReadOnly Property FileUrlColumn() As System.Data.DataColumn
        Get
            Return Me.m_FileUrlColumn
        End Get
    End Property

    Friend ReadOnly Property NameColumn() As System.Data.DataColumn
        Get
            Return Me.m_NameColumn
        End Get
    End Property

    Friend ReadOnly Property WebsiteIDColumn() As System.Data.DataColumn
        Get
            Return Me.m_WebsiteIDColumn
        End Get
    End Property

    ''' <summary>
    ''' Rows.Add throws if the row already belongs to a table, or if its ArchiveID is already used
    ''' by another row, since that breaks the primary key.
    ''' </summary>
    Public Sub AddArchiveRow(ByVal row As ArchiveRow)
        MyBase.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Rows.Find uses the primary key that InitClass sets on ArchiveID. Returns Nothing when no row
    ''' matches.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal ArchiveID As Integer) As ArchiveRow
        Return CType(MyBase.Rows.Find(New Object() {ArchiveID}), ArchiveRow)
    End Function
    ''' <summary>
    ''' Lets For Each run over the table directly. Each item is a DataRow, in Rows order, that can
    ''' be cast to ArchiveRow.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return MyBase.Rows.GetEnumerator()
    End Function

    Public Overrides Function Clone() As System.Data.DataTable
        ' The base Clone builds the copy through CreateInstance and copies the schema into it, but
        ' it leaves the copy's column fields unset.
        Dim dt As ArchiveTable = CType(MyBase.Clone, ArchiveTable)
        ' Points the copy's fields at its own columns by name. Without this step, the Friend
        ' column properties of the clone would return Nothing or the wrong columns.
        dt.InitVars()
        Return dt
    End Function

    ''' <summary>
    ''' Returns an ArchiveTable, so base methods that create a new table, such as Clone, produce
    ''' this typed class and not a plain DataTable.
    ''' </summary>
    Protected Overrides Function CreateInstance() As System.Data.DataTable
        Return New ArchiveTable
    End Function

    ''' <summary>
    ''' Rebinds each field by column name instead of rebuilding the schema. The names must match the
    ''' ones InitClass uses, because a missing name leaves the field Nothing.
    ''' </summary>
    Friend Sub InitVars()
        Me.m_ArchiveIDColumn = MyBase.Columns("ArchiveID")
        Me.m_CommentColumn = MyBase.Columns("Comment")
        Me.m_DatestampColumn = MyBase.Columns("Datestamp")
        Me.m_DescriptionColumn = MyBase.Columns("Description")
        Me.m_FileSizeColumn = MyBase.Columns("FileSize")
        Me.m_FileUrlColumn = MyBase.Columns("FileUrl")
        Me.m_NameColumn = MyBase.Columns("Name")
        Me.m_WebsiteIDColumn = MyBase.Columns("WebsiteID")
    End Sub

    ''' <summary>
    ''' ArchiveID is the primary key, so it must be unique and not null; every other column allows
    ''' DBNull.
    ''' </summary>
    Private Sub InitClass()
        Me.m_ArchiveIDColumn = New System.Data.DataColumn("ArchiveID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_ArchiveIDColumn)
        ' The PrimaryKey assignment at the end of this method undoes this setting, turning
        ' AllowDBNull off for ArchiveID.
        Me.m_ArchiveIDColumn.AllowDBNull = True
        Me.m_ArchiveIDColumn.Caption = "Archive"
        ' With a default of 0, two rows added without their own ArchiveID both get 0, and the
        ' second Add then fails on the primary key.
        Me.m_ArchiveIDColumn.DefaultValue = 0

        Me.m_CommentColumn = New System.Data.DataColumn("Comment", GetType(System.String), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_CommentColumn)
        Me.m_CommentColumn.AllowDBNull = True
        Me.m_CommentColumn.Caption = "Comment"
        Me.m_CommentColumn.DefaultValue = String.Empty

        Me.m_DatestampColumn = New System.Data.DataColumn("Datestamp", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_DatestampColumn)
        Me.m_DatestampColumn.AllowDBNull = True
        Me.m_DatestampColumn.Caption = "Datestamp"
        ' Date.Now is read once, when InitClass runs. Every row that takes the default therefore
        ' gets the table's creation time, not the time the row was made.
        Me.m_DatestampColumn.DefaultValue = Date.Now

        Me.m_DescriptionColumn = New System.Data.DataColumn("Description", GetType(System.String), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_DescriptionColumn)
        Me.m_DescriptionColumn.AllowDBNull = True
        Me.m_DescriptionColumn.Caption = "Description"
        Me.m_DescriptionColumn.DefaultValue = String.Empty

        Me.m_FileSizeColumn = New System.Data.DataColumn("FileSize", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_FileSizeColumn)
        Me.m_FileSizeColumn.AllowDBNull = True
        Me.m_FileSizeColumn.Caption = "File Size"
        Me.m_FileSizeColumn.DefaultValue = 0

        Me.m_FileUrlColumn = New System.Data.DataColumn("FileUrl", GetType(System.String), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_FileUrlColumn)
        Me.m_FileUrlColumn.AllowDBNull = True
        Me.m_FileUrlColumn.Caption = "File Url"
        Me.m_FileUrlColumn.DefaultValue = String.Empty

        Me.m_NameColumn = New System.Data.DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_NameColumn)
        Me.m_NameColumn.AllowDBNull = True
        Me.m_NameColumn.Caption = "Name"
        Me.m_NameColumn.DefaultValue = String.Empty

        Me.m_WebsiteIDColumn = New System.Data.DataColumn("WebsiteID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_WebsiteIDColumn)
        Me.m_WebsiteIDColumn.AllowDBNull = True
        Me.m_WebsiteIDColumn.Caption = "Website"
        Me.m_WebsiteIDColumn.DefaultValue = 0
        ' The key is set last, after all columns exist. This makes ArchiveID unique and non-null,
        ' and it lets FindByPrimaryKey search by it.
        Me.PrimaryKey = New System.Data.DataColumn() {Me.m_ArchiveIDColumn}

    End Sub

    Public Function NewArchiveRow() As ArchiveRow
        Return CType(Me.NewRow, ArchiveRow)
    End Function

    ''' <summary>
    ''' NewRow calls this, so each row the table creates is an ArchiveRow.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
        Return New ArchiveRow(builder)
    End Function

    ''' <summary>
    ''' Tells the base class which row type to use when it builds typed arrays of rows, such as
    ''' those returned by Select.
    ''' </summary>
    Protected Overrides Function GetRowType() As System.Type
        Return GetType(ArchiveRow)
    End Function

    ''' <summary>
    ''' The four event overrides only call the base, so RowChanging, RowChanged, RowDeleting and
    ''' RowDeleted are still raised. Dropping a base call would silence that event.
    ''' </summary>
    Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
        MyBase.OnRowChanged(e)
    End Sub

    Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
        MyBase.OnRowChanging(e)
    End Sub

    Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
        MyBase.OnRowDeleted(e)
    End Sub

    Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
        MyBase.OnRowDeleting(e)
    End Sub

    ''' <summary>
    ''' Rows.Remove takes the row out of the table at once instead of only marking it Deleted, so no
    ''' pending deletion is left behind.
    ''' </summary>
    Public Sub RemoveArchiveRow(ByVal row As ArchiveRow)
        MyBase.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' ItemArray is filled by position, in the order InitClass adds the columns: ArchiveID,
    ''' Comment, Datestamp, Description, FileSize, FileUrl, Name, WebsiteID. For example,
    ''' AddArchiveRow(7, "a", Date.Now, "b", 2048, "c", "d", 3) gives a row with ArchiveID 7,
    ''' FileSize 2048 and WebsiteID 3. Every column is assigned, so none of the defaults apply.
    ''' </summary>
    Public Function AddArchiveRow(ByVal ArchiveID As Integer, ByVal Comment As String, ByVal Datestamp As Date, ByVal Description As String, ByVal FileSize As Integer, ByVal FileUrl As String, ByVal Name As String, ByVal WebsiteID As Integer) As ArchiveRow
        Dim rowArchiveRow As ArchiveRow = CType(Me.NewRow, ArchiveRow)
        rowArchiveRow.ItemArray = New Object() {ArchiveID, Comment, Datestamp, Description, FileSize, FileUrl, Name, WebsiteID}
        ' A duplicate ArchiveID throws here, after the row has been built but before it joins the
        ' table.
        MyBase.Rows.Add(rowArchiveRow)
        Return rowArchiveRow
    End Function
End Class

End Namespace
