Imports System.IO
Imports ZipTrack.Gui.Forms

Public Class BookmarkTests

    ''' <summary>
    ''' Waits for the dialog, then on the UI thread reads the URL the dialog opened with before
    ''' overwriting the name and notes. It returns that URL, so a caller can check what the grid put
    ''' in.
    ''' </summary>
    Private Shared Function FillBookmark(ByVal name As String, ByVal notes As String, ByVal accept As Boolean) As String
        Dim frm As FrmBookmark = WaitForForm(Of FrmBookmark)()
        Return Run(Function()
                       Dim url As String = frm.txtWebUrl.Text
                       frm.txtName.Text = name
                       frm.txtNotes.Text = notes
                       ' OK saves the bookmark; Cancel must leave the database unchanged.
                       If accept Then frm.btnOK.PerformClick() Else frm.btnCancel.PerformClick()
                       Return url
                   End Function)
    End Function

    <Fact>
    Public Sub CreateBookmarkFromTheArchiveListOrAUrlDrop()
        Dim main As FrmMain = TestHost.Main()
        Dim a As Business.Archive = StoreArchive(12, MakeZip("marked", {"a.vb", "x", ""}))
        OpenArchive(a)
        ' The bound starts one second early, because the stored time may lose its fraction of a
        ' second.
        Dim before As Date = Date.Now.AddSeconds(-1)

        ' Post starts the menu click without waiting for it, because the click opens FrmBookmark
        ' modally. The test thread can then fill the dialog, and Finish waits for the click to
        ' return.
        Dim started As IAsyncResult = Post(Sub() main.GroupSelect1.miNewBookmark.PerformClick())
        FillBookmark("kept", "my notes", True)
        Finish(started)
        Dim b As Business.Bookmark = Managers.BookmarkManager.GetBookmarksByArchiveID(a.ArchiveID).Single()
        Assert.Equal({"kept", "my notes"}, {b.Name, b.Notes})
        Assert.InRange(b.Datestamp, before, Date.Now)
        Assert.Equal(1, Rows(BookmarkGrid()))

        started = Post(Sub() main.GroupSelect1.miNewBookmark.PerformClick())
        ' The cancelled dialog adds nothing, so the archive still has one bookmark.
        FillBookmark("dropped", "", False)
        Finish(started)
        Assert.Single(Managers.BookmarkManager.GetBookmarksByArchiveID(a.ArchiveID))

        ' The grid reads the dropped link from a stream in this format, as ASCII bytes.
        Dim data As New DataObject("UniformResourceLocator", New MemoryStream(Text.Encoding.ASCII.GetBytes("http://example.test/dropped")))
        started = Post(Sub() Raise(BookmarkGrid(), "OnDragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)))
        ' The returned value is the dialog's starting URL, which shows the drop filled txtWebUrl
        ' before the dialog opened.
        Assert.Equal("http://example.test/dropped", FillBookmark("dropped", "", True))
        Finish(started)
        Assert.Equal("http://example.test/dropped", Managers.BookmarkManager.GetBookmarksByArchiveID(a.ArchiveID).Single(Function(x) x.Name = "dropped").WebUrl)
        ' The grid now lists both saved bookmarks.
        Assert.Equal(2, Rows(BookmarkGrid()))
    End Sub

    <Fact>
    Public Sub SelectShowsNotesDoubleClickEditsDeleteKeyDeletes()
        TestHost.Main()
        Dim a As Business.Archive = StoreArchive(13, MakeZip("marks", {"a.vb", "x", ""}))
        For Each n As String In {"first", "second"}
            Managers.BookmarkManager.Insert(New Business.Bookmark With {.ArchiveID = a.ArchiveID, .Name = n, .Notes = n & " notes", .WebUrl = "http://example.test/" & n})
        Next
        OpenArchive(a)
        Dim grid As Gui.Components.BookmarkGrid = BookmarkGrid()
        Dim view As Gui.Controls.BookmarksControl = Bookmarks()

        Run(Sub()
                ' The notes tab is selected first, so the assert below shows that choosing a row
                ' switches the TabStrip to the content tab.
                view.TabStrip1.SelectedItem = view.tabNotes
                ' Column 2 of row 1 makes the second bookmark current, and its notes fill txtNote.
                grid.CurrentCell = grid(2, 1)
                Assert.Equal("second notes", view.txtNote.Text)
                Assert.Same(view.tabContent, view.TabStrip1.SelectedItem)
            End Sub)

        Dim started As IAsyncResult = Post(Sub() Raise(grid, "OnDoubleClick", System.EventArgs.Empty))
        FillBookmark("renamed", "edited", True)
        Finish(started)
        ' Index 1 is taken as the second bookmark, the one the double click edited; the URL field
        ' was left as it was.
        Dim second As Business.Bookmark = Managers.BookmarkManager.GetBookmarksByArchiveID(a.ArchiveID)(1)
        Assert.Equal({"renamed", "edited", "http://example.test/second"}, {second.Name, second.Notes, second.WebUrl})

        Run(Sub() grid.CurrentCell = grid(2, 1))
        ' AnswerMessage answers the confirmation with Yes and returns its text; only the current
        ' row, the second bookmark, is deleted.
        Assert.Equal("Are you sure you want to delete?", AnswerMessage(Sub() Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.Delete)), DialogResult.Yes))
        Assert.Equal({"first"}, Managers.BookmarkManager.GetBookmarksByArchiveID(a.ArchiveID).Select(Function(x) x.Name))
        Assert.Equal(1, Rows(grid))

        ' Finding a bookmark's row makes it current; an archive without bookmarks shows no notes.
        Dim third As Integer = Managers.BookmarkManager.Insert(New Business.Bookmark With {.ArchiveID = a.ArchiveID, .Name = "third", .Notes = "third notes"})
        Run(Sub()
                grid.Databind()
                ' After the delete, "first" is row 0, so the bookmark found by its new key lands
                ' at row 1.
                grid.ChangeCurrentRow(third)
                Assert.Equal({1, "third notes"}, {CObj(grid.CurrentRow.Index), view.txtNote.Text})
            End Sub)
        ' Another archive with no bookmarks must clear the notes left from the last one.
        SelectWebsite(15)
        OpenArchive(StoreArchive(13, MakeZip("unmarked", {"a.vb", "x", ""})))
        Run(Sub() Assert.Equal("", view.txtNote.Text))
    End Sub

End Class
