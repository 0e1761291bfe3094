' Shows bookmarks from BookmarkManager in a grid: either every bookmark with an archive ID above
' zero, or only those of one archive once an archive event sets the filter. Every reload goes
' through Databind, which rebinds the table, sets its primary key, raises DataTableChanged and
' then reports the current row's bookmark through BookmarkChanged. Keyboard, double-click and
' drag-drop handlers create, edit or delete bookmarks through FrmBookmark dialogs and then rebind.
' The selected bookmark's ID is read from column 1 of a row, so the bound table's column order
' must match ColumnIndexType.
Imports ZipTrack.Common
Imports ZipTrack.EventArgs
Imports ZipTrack.Schema
Imports ZipTrack.Business
Imports ZipTrack.Gui.Forms


Namespace Gui.Components
Public Class BookmarkGrid
    Inherits System.Windows.Forms.DataGridView

    Public Event DataTableChanged(ByVal sender As Object, ByVal tbl As BookmarkTable)
    Public Event BookmarkChanged As EventHandler(Of BookmarkEventArgs)
    ''' <summary>
    ''' Stays -1 until an archive event sets it; CreateNew stamps it on new bookmarks, so one
    ''' created before any archive is chosen gets -1.
    ''' </summary>
    Private m_ArchiveID As Integer = -1
    ''' <summary>
    ''' Values are grid column positions; CellFormatting casts e.ColumnIndex straight to this type,
    ''' so reordering the table's columns changes which cells get formatted.
    ''' </summary>
    Public Enum ColumnIndexType
        SpacerColumn = 0
        BookmarkIDColumn = 1
        BookmarkNameColumn = 2
        WebUrlColumn = 3
        FileDateColumn = 4
        NotesColumn = 5
    End Enum
    Private m_Table As BookmarkTable

    Private m_Filter As String = ""
    ''' <summary>
    ''' Assigning a value reloads the grid at once; an empty string falls back to the default
    ''' condition in Databind.
    ''' </summary>
    Public Property Filter() As String
        Get
            Return m_Filter
        End Get
        Set(ByVal value As String)
            m_Filter = value
            Call Databind()

        End Set
    End Property

    Public Sub Databind()
        Try
            ' The old table is detached before the query runs, so if loading fails the grid is
            ' left unbound.
            DataSource = Nothing
            ' A non-empty filter replaces this condition outright rather than being added to it;
            ' after archive 7 is chosen the query is the archive ID column name followed by "=7".
            Dim Where As String = ZipTrack.Columns.Archive.ArchiveID + " >0"
            If (m_Filter.Length > 0) Then
                Where = m_Filter
            End If
            Dim Table As BookmarkTable = Managers.BookmarkManager.GetBookmarkTableWhere(Where)
            DataSource = Table
            m_Table = Table
            ' The key is set on the BookmarkID column after binding, on the same table object the
            ' grid shows.
            m_Table.PrimaryKey = New DataColumn() {m_Table.Columns(ZipTrack.Columns.Bookmark.BookmarkID)}

            RaiseEvent DataTableChanged(Me, m_Table)

            ' Rechecks the current row after rebinding so listeners get the bookmark now under the
            ' cursor, or Nothing.
            Call ChangeCurrentCell()
            Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bookmarks", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Databind(ByVal e As ZipTrack.Common.EventArgs)
        ' Only archive-domain events do anything; others leave the grid as it is.
        If (e.Domain = ZipTrack.Common.Domains.Archives) Then
            Dim Archive As ZipTrack.EventArgs.ArchiveEventArgs
            Archive = TryCast(e, ZipTrack.EventArgs.ArchiveEventArgs)

            m_ArchiveID = Archive.Archive.ArchiveID()
            ' Assigning Filter already runs Databind, and the call below rebinds a second time.
            Filter = ZipTrack.Columns.Archive.ArchiveID + "=" + m_ArchiveID.ToString()
            ' Dropping is enabled only once an archive is chosen, so a dropped link is stored
            ' under a real archive ID.
            AllowDrop = True
            Databind()


        End If
    End Sub

    ''' <summary>
    ''' Handling this event stops the grid's default error dialog; Cancel keeps the bad value from
    ''' being committed.
    ''' </summary>
    Private Sub BookmarkGrid_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles Me.DataError
        e.Cancel = True
    End Sub

    Private Sub BookmarkGrid_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles Me.CellFormatting
        ' Name and Notes cases are empty, so those cells, like WebUrl, show their raw values.
        Dim ColIndex As ColumnIndexType = e.ColumnIndex
        Select Case ColIndex
            Case ColumnIndexType.NotesColumn
            Case ColumnIndexType.BookmarkIDColumn
                ' The ID cell shows an icon, but its underlying value is still the ID read by
                ' GetSelectedBookmarkID.
                FormatImage(e)
            Case ColumnIndexType.BookmarkNameColumn
            Case ColumnIndexType.FileDateColumn
                FormatDate(e)
        End Select
    End Sub

    Private Sub BookmarkGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CurrentCellChanged
        Call ChangeCurrentCell()
    End Sub

    Private Sub BookmarkGrid_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Edit()
    End Sub

    Private Sub BookmarkGrid_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Me.CellContentClick

    End Sub

    ''' <summary>
    ''' Enter re-announces the current bookmark rather than opening the editor; Delete asks first
    ''' and only then deletes and reloads.
    ''' </summary>
    Private Sub BookmarkGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Windows.Forms.Keys.Enter) Then
            Call ShowBookmarkFormFromDataGrid()
        ElseIf (e.KeyCode = Windows.Forms.Keys.Delete) Then
            Dim Answer As DialogResult = MessageBox.Show("Are you sure you want to delete?", "Confirm Bookmark Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Refresh()
            If Answer = Windows.Forms.DialogResult.Yes Then
                Dim ID As Integer = GetSelectedBookmarkID()
                ' An ID of zero or less means nothing usable is selected, so nothing is deleted.
                If ID <= 0 Then
                    Exit Sub
                End If
                Managers.BookmarkManager.Delete(ID)
                Databind()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Accepts any text drag on entry; DragOver, which fires repeatedly afterwards, narrows this to
    ''' URL and file-name formats.
    ''' </summary>
    Private Sub BookmarkGrid_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) = True Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub BookmarkGrid_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' A browser link arrives as a MemoryStream; its bytes are decoded as ASCII and the result
        ' prefills the new-bookmark dialog.
        If e.Data.GetDataPresent("UniformResourceLocator", False) = True Then
            Dim f As Object = e.Data.GetData("UniformResourceLocator")
            Dim objMS As System.IO.MemoryStream
            objMS = TryCast(f, System.IO.MemoryStream)
            Dim bytData() As Byte
            bytData = objMS.ToArray

            Dim Encode As System.Text.Encoding
            Encode = System.Text.Encoding.ASCII
            Dim WebUrl As String
            WebUrl = Encode.GetString(bytData)
            CreateNew(WebUrl)


        ElseIf e.Data.GetDataPresent("FileNameW", False) = True Then
        End If
    End Sub

    ''' <summary>
    ''' Copy is offered for both formats, though only the URL format creates a bookmark on drop.
    ''' </summary>
    Private Sub BookmarkGrid_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        If e.Data.GetDataPresent("UniformResourceLocator", False) = True OrElse e.Data.GetDataPresent("FileNameW", False) = True Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Every ID cell gets the same webpage icon; if that resource fails, a second icon is used
    ''' without marking formatting as applied.
    ''' </summary>
    Public Sub FormatImage(ByVal e As DataGridViewCellFormattingEventArgs)
        Try
            Dim Image As System.Drawing.Image
            Image = My.Resources.webpage.ToBitmap()

            e.Value = Image
            e.FormattingApplied = True
        Catch ex As Exception
            e.Value = My.Resources.IconValid.ToBitmap()

        End Try
    End Sub

    Public Sub FormatDate(ByVal e As DataGridViewCellFormattingEventArgs)
        ' "{0:d}" is the current culture's short date pattern, so the time part is dropped.
        e.Value = String.Format("{0:d}", Convert.ToDateTime(e.Value))
        e.FormattingApplied = True
    End Sub

    ''' <summary>
    ''' Scans rows in order and selects the Name cell of the first row whose ID matches; with no
    ''' match the current row stays and the grid still scrolls to it.
    ''' </summary>
    Public Sub ChangeCurrentRow(ByVal BookmarkID As Integer)
        Dim RowCount As Integer = 0

        For Each Row As DataGridViewRow In Me.Rows
            If BookmarkID = CInt(Row.Cells(1).Value) Then
                Me.CurrentCell = Rows(RowCount).Cells(ColumnIndexType.BookmarkNameColumn)
                Call ChangeCurrentCell()
                Exit For
            End If
            RowCount += 1
        Next
        ' Scrolls so the current row, if any, is the first one visible.
        If Me.CurrentRow IsNot Nothing Then Me.FirstDisplayedScrollingRowIndex = Me.CurrentRow.Index

    End Sub
    ''' <summary>
    ''' Silently does nothing before the first bind; any lookup failure is swallowed and no event is
    ''' raised.
    ''' </summary>
    Private Sub ChangeCurrentCell()
        Try
            If m_Table Is Nothing Then Return
            If Columns.Count <= 0 Then Return
            Dim BookmarkID As Integer = GetSelectedBookmarkID()
            If BookmarkID <= 0 Then
                ' Sending Nothing lets listeners clear what they show when no row is selected.
                RaiseEvent BookmarkChanged(Me, Nothing)

                Return
            End If
            Dim b As Business.Bookmark
            b = Managers.BookmarkManager.GetByPrimaryKey(BookmarkID)
            ' If the lookup finds nothing, no event is raised and listeners keep the previous
            ' bookmark.
            If Not b Is Nothing Then
                RaiseEvent BookmarkChanged(Me, New BookmarkEventArgs(b))
            End If

        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Falls back to row 0 when there is no current row; any failure, such as an empty grid, yields
    ''' -1.
    ''' </summary>
    Private Function GetSelectedBookmarkID() As Integer
        If Columns.Count <= 0 Then Return -1
        If DataSource Is Nothing Then Return -1
        Try
            Dim BookmarksID As Integer

            Dim RowIndex As Integer = 0
            If Not IsNothing(CurrentRow) Then
                RowIndex = CurrentRow.Index
            End If
            BookmarksID = Me(1, RowIndex).Value
            Return BookmarksID
        Catch ex As Exception
            Return -1
        End Try

    End Function
    Private Sub ShowBookmarkFormFromDataGrid()
        ' Nothing to show when the grid is unbound or the view has no rows.
        If m_Table Is Nothing OrElse m_Table.DefaultView.Count = 0 Then Return
        Try
            Dim b As Business.Bookmark
            Dim BookmarkID As Integer = GetSelectedBookmarkID()
            b = Managers.BookmarkManager.GetByPrimaryKey(BookmarkID)
            RaiseEvent BookmarkChanged(Me, New BookmarkEventArgs(b))

        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Cancelling the dialog stores nothing; the form is disposed on either path.
    ''' </summary>
    Public Sub CreateNew(Optional ByVal WebUrl As String = "")
        Dim f As FrmBookmark
        f = New FrmBookmark
        f.txtWebUrl.Text = WebUrl
        Dim answer As DialogResult = f.ShowDialog
        If answer = Windows.Forms.DialogResult.OK Then
            Dim b As Business.Bookmark
            b = New Business.Bookmark
            b.ArchiveID = m_ArchiveID
            b.Datestamp = Now
            b.Name = f.txtName.Text
            b.Notes = f.txtNotes.Text
            b.WebUrl = f.txtWebUrl.Text
            ' Insert's return value becomes the new bookmark's ID before the grid reloads.
            b.BookmarkID = Managers.BookmarkManager.Insert(b)
            Databind()
        End If
        f.Dispose()

    End Sub

    ''' <summary>
    ''' Double-click and external callers land here; only name, URL and notes change, while archive
    ''' ID and date stamp keep their stored values.
    ''' </summary>
    Public Sub Edit()
        Dim BookmarkID As Integer
        BookmarkID = GetSelectedBookmarkID()

        If BookmarkID <= 0 Then Return
        Dim bm As Business.Bookmark = Managers.BookmarkManager.GetByPrimaryKey(BookmarkID)
        If IsNothing(bm) Then Exit Sub

        Dim f As FrmBookmark
        f = New FrmBookmark
        With f

            .txtName.Text = bm.Name
            .txtWebUrl.Text = bm.WebUrl
            .txtNotes.Text = bm.Notes


        End With
        Dim answer As DialogResult = f.ShowDialog
        If answer = Windows.Forms.DialogResult.OK Then
            With bm
                .Name = f.txtName.Text
                .WebUrl = f.txtWebUrl.Text
                .Notes = f.txtNotes.Text
            End With
            Managers.BookmarkManager.Update(bm)
            Databind()

        End If
        f.Dispose()
    End Sub
    ''' <summary>
    ''' Hands the stored URL to the shell's default handler; an empty URL is skipped.
    ''' </summary>
    Public Sub Open()
        Dim BookmarkID As Integer
        BookmarkID = GetSelectedBookmarkID()
        If BookmarkID <= 0 Then Return
        Dim bm As Business.Bookmark = Managers.BookmarkManager.GetByPrimaryKey(BookmarkID)
        If bm.WebUrl.Length <= 0 Then Exit Sub
        System.Diagnostics.Process.Start(bm.WebUrl)
    End Sub
End Class
End Namespace
