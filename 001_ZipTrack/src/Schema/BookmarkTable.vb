' Pairs a typed row class with a typed table for bookmarks, each bookmark carrying an ArchiveID
' column. BookmarkTable builds six columns in InitClass, makes BookmarkID the primary key and
' creates BookmarkRow objects through NewRowFromBuilder. Each BookmarkRow caches its table when it
' is constructed, then reads and writes cells through that table's column fields, so those fields
' must be set before rows are used. The getters cast the stored value directly, so callers should
' check the matching Is...ColumnNull function before reading a column that may hold DBNull.
Namespace Schema

<System.Diagnostics.DebuggerStepThrough()> _
Public Class BookmarkRow
    Inherits System.Data.DataRow

    ''' <summary>
    ''' A typed reference to the owning table, taken once in the constructor, so each property
    ''' reaches the column objects without casting Me.Table again.
    ''' </summary>
    Private m_BookmarkTable As BookmarkTable

    Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
        MyBase.New(rb)
        ' The builder ties the row to the table that called NewRowFromBuilder, which for this
        ' class is a BookmarkTable, so the cast holds.
        m_BookmarkTable = CType(Me.Table, BookmarkTable)
    End Sub

    Public Property BookmarkID() As Integer
        Get
            ' CType from DBNull to Integer throws InvalidCastException, so check
            ' IsBookmarkIDColumnNull first. A new row holds the default 0 rather than DBNull.
            Return CType(Me(Me.m_BookmarkTable.BookmarkIDColumn), Integer)
        End Get
        Set(ByVal value As Integer)
            ' Changing the key of a row that is already in the table is checked against the
            ' primary key, so a value another row uses throws.
            Me(Me.m_BookmarkTable.BookmarkIDColumn) = value
        End Set
    End Property

    Public Property ArchiveID() As Integer
        Get
            Return CType(Me(Me.m_BookmarkTable.ArchiveIDColumn), Integer)
        End Get
        Set(ByVal value As Integer)
            Me(Me.m_BookmarkTable.ArchiveIDColumn) = value
        End Set
    End Property

    Public Property Datestamp() As Date
        Get
            ' Returns the stored date. When the row took the default, this is the time InitClass
            ' ran, not the time the row was made.
            Return CType(Me(Me.m_BookmarkTable.DatestampColumn), Date)
        End Get
        Set(ByVal value As Date)
            Me(Me.m_BookmarkTable.DatestampColumn) = value
        End Set
    End Property

    Public Property Name() As String
        Get
            ' A DBNull cell makes this cast throw instead of returning Nothing, so check
            ' IsNameColumnNull first. The Notes and WebUrl getters behave the same way.
            Return CType(Me(Me.m_BookmarkTable.NameColumn), String)
        End Get
        Set(ByVal value As String)
            Me(Me.m_BookmarkTable.NameColumn) = value
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return CType(Me(Me.m_BookmarkTable.NotesColumn), String)
        End Get
        Set(ByVal value As String)
            Me(Me.m_BookmarkTable.NotesColumn) = value
        End Set
    End Property

    Public Property WebUrl() As String
        Get
            Return CType(Me(Me.m_BookmarkTable.WebUrlColumn), String)
        End Get
        Set(ByVal value As String)
            Me(Me.m_BookmarkTable.WebUrlColumn) = value
        End Set
    End Property

    ''' <summary>
    ''' The Is...ColumnNull functions test for DBNull without casting, which makes them the guard
    ''' for the getters above.
    ''' </summary>
    Public Function IsBookmarkIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_BookmarkTable.BookmarkIDColumn)
    End Function

    Public Function IsArchiveIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_BookmarkTable.ArchiveIDColumn)
    End Function

    Public Function IsDatestampColumnNull() As Boolean
        Return Me.IsNull(Me.m_BookmarkTable.DatestampColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_BookmarkTable.NameColumn)
    End Function

    Public Function IsNotesColumnNull() As Boolean
        Return Me.IsNull(Me.m_BookmarkTable.NotesColumn)
    End Function

    Public Function IsWebUrlColumnNull() As Boolean
        Return Me.IsNull(Me.m_BookmarkTable.WebUrlColumn)
    End Function

    ''' <summary>
    ''' Throws NoNullAllowedException, because BookmarkID is the primary key; the other Set...Null
    ''' methods work, as InitClass lets those columns allow DBNull.
    ''' </summary>
    Public Sub SetBookmarkIDColumnNull()
        Me(Me.m_BookmarkTable.BookmarkIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetArchiveIDColumnNull()
        ' Leaves ArchiveID as DBNull, and the ArchiveID getter then throws until a value is set
        ' again.
        Me(Me.m_BookmarkTable.ArchiveIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDatestampColumnNull()
        Me(Me.m_BookmarkTable.DatestampColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me(Me.m_BookmarkTable.NameColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNotesColumnNull()
        Me(Me.m_BookmarkTable.NotesColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetWebUrlColumnNull()
        Me(Me.m_BookmarkTable.WebUrlColumn) = System.Convert.DBNull
    End Sub
End Class

<System.Diagnostics.DebuggerStepThrough()> _
Public Class BookmarkTable
    Inherits System.Data.DataTable
    Implements System.Collections.IEnumerable

    ''' <summary>
    ''' InitClass fills these fields for a new table, and InitVars fills them for a clone. The
    ''' Friend properties expose them to BookmarkRow.
    ''' </summary>
    Private m_BookmarkIDColumn As System.Data.DataColumn

    Private m_ArchiveIDColumn As System.Data.DataColumn

    Private m_DatestampColumn As System.Data.DataColumn

    Private m_NameColumn As System.Data.DataColumn

    Private m_NotesColumn As System.Data.DataColumn

    Private m_WebUrlColumn As System.Data.DataColumn

    Friend Sub New()
        MyBase.New("BookmarkTable")
        Me.InitClass()
    End Sub

    ''' <summary>
    ''' Copies settings from another table but adds no columns and calls neither InitClass nor
    ''' InitVars, so the fields stay Nothing. The source table must belong to a DataSet, because its
    ''' DataSet values are read.
    ''' </summary>
    Friend Sub New(ByVal table As System.Data.DataTable)
        MyBase.New(table.TableName)
        If table.CaseSensitive <> table.DataSet.CaseSensitive Then
            Me.CaseSensitive = table.CaseSensitive
        End If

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

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Count() As Integer
        Get
            Return MyBase.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' table(i) returns the row at position i in Rows as a BookmarkRow. An index out of range
    ''' throws.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As BookmarkRow
        Get
            Return CType(Me.Rows(index), BookmarkRow)
        End Get
    End Property

    Friend ReadOnly Property BookmarkIDColumn() As System.Data.DataColumn
        Get
            Return Me.m_BookmarkIDColumn
        End Get
    End Property

    Friend ReadOnly Property ArchiveIDColumn() As System.Data.DataColumn
        Get
            Return Me.m_ArchiveIDColumn
        End Get
    End Property

    Friend ReadOnly Property DatestampColumn() As System.Data.DataColumn
        Get
            Return Me.m_DatestampColumn
        End Get
    End Property

    Friend ReadOnly Property NameColumn() As System.Data.DataColumn
        Get
            Return Me.m_NameColumn
        End Get
    End Property

    Friend ReadOnly Property NotesColumn() As System.Data.DataColumn
        Get
            Return Me.m_NotesColumn
        End Get
    End Property

    Friend ReadOnly Property WebUrlColumn() As System.Data.DataColumn
        Get
            Return Me.m_WebUrlColumn
        End Get
    End Property

    ''' <summary>
    ''' Rows.Add rejects a row that a table already owns, and a row whose BookmarkID is already in
    ''' use.
    ''' </summary>
    Public Sub AddBookmarkRow(ByVal row As BookmarkRow)
        MyBase.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Rows.Find uses the primary key that InitClass sets on BookmarkID. Returns Nothing when no
    ''' row matches.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal BookmarkID As Integer) As BookmarkRow
        Return CType(MyBase.Rows.Find(New Object() {BookmarkID}), BookmarkRow)
    End Function
    ''' <summary>
    ''' For Each over the table yields the DataRow objects of Rows in order.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return MyBase.Rows.GetEnumerator()
    End Function

    Public Overrides Function Clone() As System.Data.DataTable
        ' The base Clone builds the copy through CreateInstance and copies the schema, but leaves
        ' the copy's fields unset.
        Dim dt As BookmarkTable = CType(MyBase.Clone, BookmarkTable)
        ' Points the copy's fields at its own columns, found by name.
        dt.InitVars()
        Return dt
    End Function

    ''' <summary>
    ''' Makes base methods that create a new table return a BookmarkTable.
    ''' </summary>
    Protected Overrides Function CreateInstance() As System.Data.DataTable
        Return New BookmarkTable()
    End Function

    ''' <summary>
    ''' The names must match the ones InitClass uses, because a missing name leaves the field
    ''' Nothing.
    ''' </summary>
    Friend Sub InitVars()
        Me.m_BookmarkIDColumn = MyBase.Columns("BookmarkID")
        Me.m_ArchiveIDColumn = MyBase.Columns("ArchiveID")
        Me.m_DatestampColumn = MyBase.Columns("Datestamp")
        Me.m_NameColumn = MyBase.Columns("Name")
        Me.m_NotesColumn = MyBase.Columns("Notes")
        Me.m_WebUrlColumn = MyBase.Columns("WebUrl")
    End Sub

    Private Sub InitClass()
        Me.m_BookmarkIDColumn = New System.Data.DataColumn("BookmarkID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_BookmarkIDColumn)
        ' The PrimaryKey assignment at the end of this method resets this, making BookmarkID
        ' non-null and unique.
        Me.m_BookmarkIDColumn.AllowDBNull = True
        Me.m_BookmarkIDColumn.Caption = "Bookmark"
        ' With a default of 0, a second row added without its own BookmarkID collides with the
        ' first row on the key.
        Me.m_BookmarkIDColumn.DefaultValue = 0

        Me.m_ArchiveIDColumn = New System.Data.DataColumn("ArchiveID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_ArchiveIDColumn)
        Me.m_ArchiveIDColumn.AllowDBNull = True
        Me.m_ArchiveIDColumn.Caption = "Archive"
        Me.m_ArchiveIDColumn.DefaultValue = 0

        Me.m_DatestampColumn = New System.Data.DataColumn("Datestamp", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_DatestampColumn)
        Me.m_DatestampColumn.AllowDBNull = True
        Me.m_DatestampColumn.Caption = "Datestamp"
        ' Date.Now is taken once here, so all rows that take the default share the table's
        ' creation time.
        Me.m_DatestampColumn.DefaultValue = Date.Now

        Me.m_NameColumn = New System.Data.DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_NameColumn)
        Me.m_NameColumn.AllowDBNull = True
        Me.m_NameColumn.Caption = "Name"
        Me.m_NameColumn.DefaultValue = String.Empty

        Me.m_NotesColumn = New System.Data.DataColumn("Notes", GetType(System.String), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_NotesColumn)
        Me.m_NotesColumn.AllowDBNull = True
        Me.m_NotesColumn.Caption = "Notes"
        Me.m_NotesColumn.DefaultValue = String.Empty

        Me.m_WebUrlColumn = New System.Data.DataColumn("WebUrl", GetType(System.String), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.m_WebUrlColumn)
        Me.m_WebUrlColumn.AllowDBNull = True
        Me.m_WebUrlColumn.Caption = "Web Url"
        Me.m_WebUrlColumn.DefaultValue = String.Empty
        ' Setting the key last, once every column exists, is what FindByPrimaryKey and the
        ' duplicate check in Rows.Add rely on.
        Me.PrimaryKey = New System.Data.DataColumn() {Me.m_BookmarkIDColumn}

    End Sub

    Public Function NewBookmarkRow() As BookmarkRow
        Return CType(Me.NewRow, BookmarkRow)
    End Function

    ''' <summary>
    ''' NewRow and NewBookmarkRow both go through here, so each row is a BookmarkRow holding its
    ''' cached table reference.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
        Return New BookmarkRow(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
        Return GetType(BookmarkRow)
    End Function

    ''' <summary>
    ''' These overrides pass straight to the base, so the row change and row delete events still
    ''' fire. Removing the base calls would silence those events.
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
    ''' Rows.Remove takes the row out of the table at once instead of only marking it Deleted.
    ''' </summary>
    Public Sub RemoveBookmarkRow(ByVal row As BookmarkRow)
        MyBase.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' ItemArray is filled by position, in the order InitClass adds the columns: BookmarkID,
    ''' ArchiveID, Datestamp, Name, Notes, WebUrl. For example, AddBookmarkRow(12, 7, Date.Now,
    ''' "Docs", "n", "u") makes a row with key 12 holding ArchiveID 7. Swapping two arguments of the
    ''' same type, such as Name and Notes, is not detected.
    ''' </summary>
    Public Function AddBookmarkRow(ByVal BookmarkID As Integer, ByVal ArchiveID As Integer, ByVal Datestamp As Date, ByVal Name As String, ByVal Notes As String, ByVal WebUrl As String) As BookmarkRow
        Dim rowBookmarkRow As BookmarkRow = CType(Me.NewRow, BookmarkRow)
        rowBookmarkRow.ItemArray = New Object() {BookmarkID, ArchiveID, Datestamp, Name, Notes, WebUrl}
        ' Add throws if BookmarkID 12 already exists, which leaves the built row detached.
        MyBase.Rows.Add(rowBookmarkRow)
        Return rowBookmarkRow
    End Function

End Class

End Namespace
