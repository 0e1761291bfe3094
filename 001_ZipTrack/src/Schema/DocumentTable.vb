Imports System.Data


Namespace Schema

  ''' <summary>
  ''' Typed DataTable for document records: one field per column, DocumentRow as the row type, and
  ''' typed add, find and remove. The debugger steps over its members.
  ''' </summary>
  <System.Diagnostics.DebuggerStepThrough()> _
  Public Class DocumentTable : Inherits DataTable : Implements IEnumerable

#Region " Class Member Declarations "
    Private m_DocumentIDColumn As DataColumn
    Private m_ArchiveIDColumn As DataColumn
    Private m_CommentColumn As DataColumn
    Private m_ContentColumn As DataColumn
    Private m_ContentTypeIDColumn As DataColumn
    Private m_FileDateColumn As DataColumn
    Private m_FileSizeColumn As DataColumn
    Private m_LanguageIDColumn As DataColumn
    Private m_NameColumn As DataColumn
    Private m_PercentageColumn As DataColumn
    Private m_VersionColumn As DataColumn

#End Region

#Region " Constructors "
    ''' <summary>
    ''' Create new empty table.
    ''' </summary>
    Friend Sub New()
      ' InitClass must run here so every new table, including those built by CreateInstance, holds
      ' all eleven columns.
      MyBase.New("DocumentTable")
      Me.InitClass()
    End Sub

    ''' <summary>
    ''' Create a table by reading it into current DataSet from a separate DataTable.
    ''' </summary>
    ''' <param name="table">The DataTable to get the data from.</param>
    Friend Sub New(ByVal table As DataTable)
      ' Reads table.DataSet, so the source table must belong to a DataSet. CaseSensitive, Locale
      ' and Namespace are copied only where they differ from that DataSet. No columns are built
      ' here, so the column fields stay Nothing until InitVars binds them by name.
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
        ' Counts rows in every state, including rows marked Deleted that stay until AcceptChanges.
        Return Me.Rows.Count
      End Get
    End Property

    ''' <summary>
    ''' Gets an object in the collection by index.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As DocumentRow
      Get
        ' Throws IndexOutOfRangeException when index is outside 0 to Count - 1.
        Return CType(Me.Rows(index), DocumentRow)
      End Get
    End Property

#Region " Column Accessors "
    Friend ReadOnly Property DocumentIDColumn() As DataColumn
      Get
        Return Me.m_DocumentIDColumn
      End Get
    End Property
    Friend ReadOnly Property ArchiveIDColumn() As DataColumn
      Get
        Return Me.m_ArchiveIDColumn
      End Get
    End Property
    Friend ReadOnly Property CommentColumn() As DataColumn
      Get
        Return Me.m_CommentColumn
      End Get
    End Property
    Friend ReadOnly Property ContentColumn() As DataColumn
      Get
        Return Me.m_ContentColumn
      End Get
    End Property
    Friend ReadOnly Property ContentTypeIDColumn() As DataColumn
      Get
        Return Me.m_ContentTypeIDColumn
      End Get
    End Property
    Friend ReadOnly Property FileDateColumn() As DataColumn
      Get
        Return Me.m_FileDateColumn
      End Get
    End Property
    Friend ReadOnly Property FileSizeColumn() As DataColumn
      Get
        Return Me.m_FileSizeColumn
      End Get
    End Property
    Friend ReadOnly Property LanguageIDColumn() As DataColumn
      Get
        Return Me.m_LanguageIDColumn
      End Get
    End Property
    Friend ReadOnly Property NameColumn() As DataColumn
      Get
        Return Me.m_NameColumn
      End Get
    End Property
    Friend ReadOnly Property PercentageColumn() As DataColumn
      Get
        Return Me.m_PercentageColumn
      End Get
    End Property
    Friend ReadOnly Property VersionColumn() As DataColumn
      Get
        Return Me.m_VersionColumn
      End Get
    End Property

#End Region

#End Region

#Region " Table Methods "
    ''' <summary>
    ''' Add the given DocumentRow to the DocumentTable.
    ''' </summary>
    Public Sub AddDocumentRow(ByVal row As DocumentRow)

      ' Rows.Add throws ArgumentException if the row already belongs to this or another table.
      Me.Rows.Add(row)

    End Sub

    ''' <summary>
    ''' Find a row based on its primary key.
    ''' </summary>
    Public Function FindByPrimaryKey(ByVal DocumentID As Integer) As DocumentRow

      ' Rows.Find uses the PrimaryKey that InitClass sets on the DocumentID column. It returns
      ' Nothing when no row has this ID.
      Return CType(Me.Rows.Find(New Object() {DocumentID}), DocumentRow)

    End Function

    ''' <summary>
    ''' Returns an enumerator to iterate through the DocumentTable.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
      ' Yields rows in Rows order, including rows marked Deleted.
      Return Me.Rows.GetEnumerator
    End Function

#Region " Copy/Clone Bindings "
    ''' <summary>
    ''' Type-safe version of <see cref="DataTable.Clone"/>.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
      ' MyBase.Clone builds the copy through CreateInstance, which is why this cast holds.
      Dim dt As DocumentTable = CType(MyBase.Clone, DocumentTable)
      ' Rebinds the column fields by name so the clone's accessors refer to the clone's own
      ' columns.
      dt.InitVars()
      Return dt
    End Function

    ''' <summary>
    ''' Create a new instance interlal.
    ''' </summary>
    Protected Overrides Function CreateInstance() As DataTable
      ' Must return a DocumentTable, because Clone casts the result to that type.
      Return New DocumentTable()
    End Function

    ''' <summary>
    ''' Each name must match one given in InitClass; a name not found leaves its field Nothing.
    ''' </summary>
    Friend Sub InitVars()
      Me.m_DocumentIDColumn = MyBase.Columns("DocumentID")
      Me.m_ArchiveIDColumn = MyBase.Columns("ArchiveID")
      Me.m_CommentColumn = MyBase.Columns("Comment")
      Me.m_ContentColumn = MyBase.Columns("Content")
      Me.m_ContentTypeIDColumn = MyBase.Columns("ContentTypeID")
      Me.m_FileDateColumn = MyBase.Columns("FileDate")
      Me.m_FileSizeColumn = MyBase.Columns("FileSize")
      Me.m_LanguageIDColumn = MyBase.Columns("LanguageID")
      Me.m_NameColumn = MyBase.Columns("Name")
      Me.m_PercentageColumn = MyBase.Columns("Percentage")
      Me.m_VersionColumn = MyBase.Columns("Version")
    End Sub

    ''' <summary>
    ''' Column order here fixes the ItemArray order in the value-based AddDocumentRow. DocumentID is
    ''' the primary key, so it must be unique and not null. Defaults are 0 for numbers and
    ''' String.Empty for text.
    ''' </summary>
    Private Sub InitClass()
      Me.m_DocumentIDColumn = New DataColumn("DocumentID", GetType(Integer), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_DocumentIDColumn)
      Me.m_DocumentIDColumn.AllowDBNull = True
      Me.m_DocumentIDColumn.Caption = "Document"
      Me.m_DocumentIDColumn.DefaultValue = 0
      Me.m_ArchiveIDColumn = New DataColumn("ArchiveID", GetType(Integer), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_ArchiveIDColumn)
      Me.m_ArchiveIDColumn.AllowDBNull = True
      Me.m_ArchiveIDColumn.Caption = "Archive"
      Me.m_ArchiveIDColumn.DefaultValue = 0
      Me.m_CommentColumn = New DataColumn("Comment", GetType(String), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_CommentColumn)
      Me.m_CommentColumn.AllowDBNull = True
      Me.m_CommentColumn.Caption = "Comment"
      Me.m_CommentColumn.DefaultValue = String.Empty
      Me.m_ContentColumn = New DataColumn("Content", GetType(String), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_ContentColumn)
      Me.m_ContentColumn.AllowDBNull = True
      Me.m_ContentColumn.Caption = "Content"
      Me.m_ContentColumn.DefaultValue = String.Empty
      Me.m_ContentTypeIDColumn = New DataColumn("ContentTypeID", GetType(Integer), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_ContentTypeIDColumn)
      Me.m_ContentTypeIDColumn.AllowDBNull = True
      Me.m_ContentTypeIDColumn.Caption = "Content Type"
      Me.m_ContentTypeIDColumn.DefaultValue = 0
      Me.m_FileDateColumn = New DataColumn("FileDate", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_FileDateColumn)
      Me.m_FileDateColumn.AllowDBNull = True
      Me.m_FileDateColumn.Caption = "File Date"
      ' Date.Now is read once, when the table is built, so every new row defaults to that moment.
      ' For example, a table built at 09:00 gives a row added at 17:00 a FileDate of 09:00.
      Me.m_FileDateColumn.DefaultValue = Date.Now
      Me.m_FileSizeColumn = New DataColumn("FileSize", GetType(Integer), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_FileSizeColumn)
      Me.m_FileSizeColumn.AllowDBNull = True
      Me.m_FileSizeColumn.Caption = "File Size"
      Me.m_FileSizeColumn.DefaultValue = 0
      Me.m_LanguageIDColumn = New DataColumn("LanguageID", GetType(Integer), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_LanguageIDColumn)
      Me.m_LanguageIDColumn.AllowDBNull = True
      Me.m_LanguageIDColumn.Caption = "Language"
      Me.m_LanguageIDColumn.DefaultValue = 0
      Me.m_NameColumn = New DataColumn("Name", GetType(String), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_NameColumn)
      Me.m_NameColumn.AllowDBNull = True
      Me.m_NameColumn.Caption = "Name"
      Me.m_NameColumn.DefaultValue = String.Empty
      Me.m_PercentageColumn = New DataColumn("Percentage", GetType(Integer), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_PercentageColumn)
      Me.m_PercentageColumn.AllowDBNull = True
      Me.m_PercentageColumn.Caption = "Percentage"
      Me.m_PercentageColumn.DefaultValue = 0
      Me.m_VersionColumn = New DataColumn("Version", GetType(Integer), Nothing, System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.m_VersionColumn)
      Me.m_VersionColumn.AllowDBNull = True
      Me.m_VersionColumn.Caption = "Version"
      Me.m_VersionColumn.DefaultValue = 0
      Me.PrimaryKey = New DataColumn() {Me.m_DocumentIDColumn}
    End Sub

#End Region

#Region " Row Factory "
    ''' <summary>
    ''' Returns a new <see cref="DocumentRow"/> object.
    ''' </summary>
    Public Function NewDocumentRow() As DocumentRow
      ' Returns a detached row filled with column defaults; it joins the table only through
      ' AddDocumentRow.
      Return CType(Me.NewRow, DocumentRow)
    End Function

    ''' <summary>
    ''' Type-safe version of <see cref="DataTable.NewRowFromBuilder"/>.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
      ' This override makes NewRow and loaded rows DocumentRow instances, so the casts elsewhere
      ' in this class succeed.
      Return New DocumentRow(builder)
    End Function

    ''' <summary>
    ''' Returns the type of row object handled by this table. 
    ''' </summary>
    Protected Overrides Function GetRowType() As System.Type
      Return GetType(DocumentRow)
    End Function
#End Region

#Region " DataRow Events "
    ''' <summary>
    ''' Event raised when a <see cref="DocumentRow"/> has been changed.
    ''' </summary>
    Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanged(e)
    End Sub

    ''' <summary>
    ''' Event raised when a <see cref="DocumentRow"/> is changing.
    ''' </summary>
    Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanging(e)
    End Sub

    ''' <summary>
    ''' Event raised when a <see cref="DocumentRow"/> has been deleted.
    ''' </summary>
    Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleted(e)
    End Sub

    ''' <summary>
    ''' Event raised when a <see cref="DocumentRow"/> is deleting.
    ''' </summary>
    Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleting(e)
    End Sub

    ''' <summary>
    ''' Remove a <see cref="DocumentRow"/> from this table.
    ''' </summary>
    Public Sub RemoveDocumentRow(ByVal row As DocumentRow)
      ' Rows.Remove drops the row at once rather than marking it Deleted, so no deletion is left
      ' for a later AcceptChanges or adapter update to see.
      Me.Rows.Remove(row)
    End Sub

#End Region

    Public Function AddDocumentRow(ByVal DocumentID As Integer, _
                                   ByVal ArchiveID As Integer, _
                                   ByVal Comment As String, _
                                   ByVal Content As String, _
                                   ByVal ContentTypeID As Integer, _
                                   ByVal FileDate As Date, _
                                   ByVal FileSize As Integer, _
                                   ByVal LanguageID As Integer, _
                                   ByVal Name As String, _
                                   ByVal Percentage As Integer, _
                                   ByVal Version As Integer) As DocumentRow

      ' Column defaults are applied first, then ItemArray overwrites all eleven values.
      Dim row As DocumentRow = CType(Me.NewRow, DocumentRow)
      ' Values go in InitClass column order, e.g. the seventh value lands in FileSize. A value
      ' that cannot be stored in its column throws ArgumentException before the row is added.
      row.ItemArray = New Object() {DocumentID, ArchiveID, Comment, Content, ContentTypeID, FileDate, FileSize, LanguageID, Name, Percentage, Version}
      Me.Rows.Add(row)
      Return row

    End Function

#End Region

  End Class

End Namespace
