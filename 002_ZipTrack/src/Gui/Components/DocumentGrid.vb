' Loads a document table from DocumentManager using a filter expression, binds it to this grid,
' and reports the selected document to listeners. Setting Filter, or passing an archive event to
' Databind, reloads the table. Each reload keys the table on DocumentID, raises DataTableChanged
' and then reports the current row. Selection changes, Enter and double-click look up the document
' whose ID sits in column 1 of the current row and raise DocumentChanged. Delete asks for
' confirmation, deletes through the manager and reloads. Cell formatting shows a shell icon in the
' ID column and a short date in the date column.
Namespace Gui.Components
Public Class DocumentGrid
    ''' <summary>
    ''' The values are used directly as display column positions: CellFormatting casts the column
    ''' index to this type, and ID lookups read column 1. Reordering the grid's columns changes
    ''' which formatter runs.
    ''' </summary>
    Public Enum ColumnIndexType
        SpacerColumn = 0
        DocumentIDColumn = 1
        DocumentNameColumn = 2
        PercentColumn = 3
        FileDateColumn = 4
        FileSizeColumn = 5
        CommentColumn = 6
        VersionColumn = 7
    End Enum

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Delegates/Event Handlers"
    Public Delegate Sub DataTableChangedEventHandler(ByVal sender As Object, ByVal tbl As Schema.DocumentTable)
    Public Event DataTableChanged As DataTableChangedEventHandler
    Public Event DocumentChanged As EventHandler(Of EventArgs.DocumentEventArgs)
#End Region

#Region "Private Variables"
    ''' <summary>
    ''' Stays -1 until an archive event supplies an archive ID.
    ''' </summary>
    Private m_ArchiveID As Integer = -1
    Private m_Table As Schema.DocumentTable
    ''' <summary>
    ''' An empty filter makes Databind use its default expression.
    ''' </summary>
    Private m_Filter As String = ""
#End Region

#Region "Properties"
    Public Property Filter() As String
        Get
            Return m_Filter
        End Get
        Set(ByVal value As String)
            ' Every assignment reloads the grid at once.
            m_Filter = value
            Databind()
        End Set
    End Property
#End Region

#Region "Publics"

    Public Sub Databind()
        Try
            ' The old table is detached before the new one is fetched and attached.
            Me.DataSource = Nothing

            Dim tmpFilter As String = ""
            ' With no filter set, the expression keeps rows whose archive ID column is greater
            ' than zero.
            tmpFilter = ZipTrack.Columns.Archive.ArchiveID & " >0"  ' effectively no filter rather than Where APPLICATION.DBID =-1 there by limiting it to startup db.dbid

            If m_Filter.Length > 0 Then
                tmpFilter = m_Filter
            End If
            Dim table As Schema.DocumentTable = Managers.DocumentManager.GetDocumentTableWhere(tmpFilter)
            Me.DataSource = table
            Me.m_Table = table
            ' DocumentID becomes the key, so the IDs must be unique. Any exception here is
            ' shown, and the grid stays as far as it got.
            Me.m_Table.PrimaryKey = {Me.m_Table.Columns(ZipTrack.Columns.Document.DocumentID)}
            ' Listeners receive the new table before the selection is reported.
            RaiseEvent DataTableChanged(Me, table)

            ' Reports the document in the current row, or row 0, of the new binding.
            Me.ChangeCurrentCell()
            Me.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Documents", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Databind(ByVal e As Common.EventArgs)
        ' Events from any other domain are ignored.
        If Not e.Domain = Common.Domains.Archives Then
            Exit Sub
        End If

        Dim args As EventArgs.ArchiveEventArgs = TryCast(e, EventArgs.ArchiveEventArgs)
        m_ArchiveID = args.Archive.ArchiveID

        ' For archive 7 the filter becomes "<archive ID column>=7", restricting the grid to that
        ' archive's documents.
        Me.Filter = ZipTrack.Columns.Archive.ArchiveID & "=" & m_ArchiveID.ToString()
        Databind()
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Every data error is cancelled, so the grid never shows its default error dialog.
    ''' </summary>
    Private Sub DocumentGrid_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles Me.DataError
        '' --turn off unexpected 'object reference' error on application shutdown
        e.Cancel = True
    End Sub

    Private Sub DocumentGrid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles Me.CellFormatting
        ' Columns with empty cases keep the grid's default formatting.
        Dim index As ColumnIndexType = CType(e.ColumnIndex, ColumnIndexType)
        Select Case index
            Case ColumnIndexType.CommentColumn

            Case ColumnIndexType.DocumentIDColumn
                Me.FormatImage(e)
            Case ColumnIndexType.DocumentNameColumn

            Case ColumnIndexType.FileDateColumn
                Me.FormatDate(e)
            Case ColumnIndexType.FileSizeColumn

            Case ColumnIndexType.PercentColumn

            Case ColumnIndexType.VersionColumn

        End Select
    End Sub
    Private Sub DocumentGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CurrentCellChanged
        Me.ChangeCurrentCell()
    End Sub
    Private Sub DocumentGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Me.ShowDocumentFormFromDataGrid()
    End Sub
    Private Sub DocumentGrid_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Me.CellContentClick
    End Sub
    Private Sub DocumentGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ShowDocumentFormFromDataGrid()
        ElseIf e.KeyCode = Keys.Delete Then
            ' The Yes/No box is shown on the default desktop. Refresh repaints the grid once the
            ' dialog has closed.
            Dim dr As DialogResult = MessageBox.Show("Are you sure you want to delete?", "Confirm Document Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Me.Refresh()
            If (dr = Windows.Forms.DialogResult.Yes) Then
                ''Delete Document
                Dim DocumentID As Integer = Me.GetSelectedDocumentID()
                ' The ID comes from the current row, or -1 if none can be read. After deleting,
                ' the grid reloads with the current filter.
                Managers.DocumentManager.Delete(DocumentID)
                Me.Databind()
            End If
        End If
    End Sub
    Private Sub DocumentGrid_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Only text drags are accepted. Anything else shows the no-drop effect.
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.All

        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub DocumentGrid_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        If e.Data.GetDataPresent(DataFormats.Text) Then
            Dim str As String = CType(e.Data.GetData("Text"), String)
            ' The dropped text becomes the description passed to CreateNew.
            Me.CreateNew(str)
        End If
    End Sub

#End Region

#Region "Formatters"
    Public Sub FormatImage(ByVal e As DataGridViewCellFormattingEventArgs)
        Try
            Dim DocumentImage As Image = My.Resources.IconValid.ToBitmap()
            ' Each formatted ID cell costs one DocumentManager lookup.
            Dim DocumentID As Integer = Int32.Parse(Me.Item(e.ColumnIndex, e.RowIndex).Value.ToString)
            Dim document As Business.Document = Managers.DocumentManager.GetByPrimaryKey(DocumentID)

            ' The icon is taken from the document's name. Any failure, such as a bad ID or a
            ' missing document, falls to the catch, which shows the default icon but leaves
            ' FormattingApplied unset.
            DocumentImage = Common.FileIcon.ShellIcon.GetSmallIcon(document.Name).ToBitmap()
            e.Value = DocumentImage
            e.FormattingApplied = True
        Catch ex As Exception
            e.Value = My.Resources.IconValid.ToBitmap()
        End Try

    End Sub
    Public Sub FormatDate(ByVal e As DataGridViewCellFormattingEventArgs)
        ' "{0:d}" uses the current culture's short date pattern and drops the time part.
        e.Value = String.Format("{0:d}", Convert.ToDateTime(e.Value))
        e.FormattingApplied = True
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Scans the rows for the ID in column 1, selects that row's name cell and reports the
    ''' document. Whether or not it is found, the current row is scrolled to the top.
    ''' </summary>
    Public Sub ChangeCurrentRow(ByVal DocumentID As Integer)
        ''find row index
        Dim rowIndex As Integer = 0
        For Each row As DataGridViewRow In Me.Rows
            If DocumentID = CType(row.Cells(1).Value, Integer) Then
                Me.CurrentCell = Me.Rows(rowIndex).Cells(ColumnIndexType.DocumentNameColumn)
                Me.ChangeCurrentCell()
                Exit For
            End If
            rowIndex += 1
        Next
        If CurrentRow IsNot Nothing Then Me.FirstDisplayedScrollingRowIndex = CurrentRow.Index
    End Sub
    ''' <summary>
    ''' Returns silently when no table is bound, there are no columns or the ID is not positive.
    ''' Exceptions are swallowed. An ID the manager cannot find is reported with Nothing as the
    ''' event argument.
    ''' </summary>
    Private Sub ChangeCurrentCell()
        Try
            If m_Table Is Nothing Then
                Return
            End If
            If Me.Columns.Count <= 0 Then
                Return
            End If

            Dim DocumentID As Integer = Me.GetSelectedDocumentID()

            If DocumentID <= 0 Then
                Return
            End If

            Dim document As Business.Document = Managers.DocumentManager.GetByPrimaryKey(DocumentID)
            If document Is Nothing Then
                RaiseEvent DocumentChanged(Me, Nothing)
            Else
                RaiseEvent DocumentChanged(Me, New EventArgs.DocumentEventArgs(document))
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Returns -1 when the grid has no columns, no data source, or reading the cell fails. Without
    ''' a current row it reads row 0.
    ''' </summary>
    Private Function GetSelectedDocumentID() As Integer
        If Me.Columns.Count <= 0 Then
            Return -1
        End If
        If Me.DataSource Is Nothing Then
            Return -1
        End If
        Try
            Dim currentRowIndex As Integer = 0
            If Not IsNothing(Me.CurrentRow) Then
                currentRowIndex = Me.CurrentRow.Index
            End If
            Dim DocumentID As Integer = Me.Item(1, currentRowIndex).Value
            Return DocumentID
        Catch ex As Exception
            Return -1
        End Try

    End Function
    Private Sub ShowDocumentFormFromDataGrid()
        ' An unbound grid or an empty view has no document to open.
        If Me.m_Table Is Nothing OrElse Me.m_Table.DefaultView.Count = 0 Then
            Return
        End If
        Try

            ' DocumentChanged is raised even when the lookup returns Nothing, with that Nothing
            ' wrapped in the event arguments.
            Dim document As Business.Document = Managers.DocumentManager.GetByPrimaryKey(Me.GetSelectedDocumentID)
            RaiseEvent DocumentChanged(Me, New EventArgs.DocumentEventArgs(document))

        Catch ex As Exception
        End Try

    End Sub

    Public Sub CreateNew(Optional ByVal description As String = "(blank)")
    End Sub

#End Region

End Class
End Namespace
