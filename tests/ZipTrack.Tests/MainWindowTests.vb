Imports System.IO
Imports ZipTrack.Gui.Components
Imports ZipTrack.Gui.Controls

''' <summary>
''' The main window's jobs on archives and documents. Each test files its archives under a website
''' of its own, so that choosing it lists only them.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' The apostrophe lets later checks see the ’ that stored and shown content carries in its
    ''' place.
    ''' </summary>
    Private Shared ReadOnly SourceText As String = "Public Class Form1" & vbCrLf & "    ' it's the main form" & vbCrLf & "End Class"

    Private Shared Function SampleZip() As String
        ' Each array gives an entry's name, content and comment; "docs/" is a folder, which yields
        ' no document, so three documents are built from the four entries.
        Return MakeZip("sample", {"Form1.vb", SourceText, "main form"}, {"docs/", "", ""}, {"docs/readme.txt", "read me", ""}, {"bin/app.dll", "MZ binary", "a dll"})
    End Function

    <Fact>
    Public Sub ChoosingAWebsiteListsItsArchivesInDateGroups()
        ' Only this test uses website 2, so choosing it lists exactly the three archives inserted
        ' below.
        Const WebsiteID As Integer = 2
        Dim main As FrmMain = TestHost.Main()
        ' One date each for today, yesterday and a fixed past date, so that each of the three
        ' groups gets one item.
        For Each a As Tuple(Of String, Date) In {Tuple.Create("today", Date.Now), Tuple.Create("yesterday", Date.Now.AddDays(-1)), Tuple.Create("old", New Date(2001, 2, 3))}
            Managers.ArchiveManager.Insert(New Business.Archive With {.Name = a.Item1, .Datestamp = a.Item2, .WebsiteID = WebsiteID})
        Next

        ' No archive is filed under website 14, so its list is empty; New Bookmark stays disabled
        ' while Search is still enabled.
        SelectWebsite(14)
        Run(Sub()
                Assert.Empty(main.GroupSelect1.ListViewControl.Items)
                Assert.False(main.GroupSelect1.miNewBookmark.Enabled)
                Assert.True(main.btnSearch.Enabled)
            End Sub)

        SelectWebsite(WebsiteID)
        Run(Sub()
                Dim items As List(Of GroupListViewItem) = main.GroupSelect1.ListViewControl.Items.OfType(Of GroupListViewItem)().ToList()
                ' Items come oldest first, each labelled as name, " - " and MM/dd/yyyy, e.g. "old
                ' - 02/03/2001".
                Assert.Equal({"old - " & New Date(2001, 2, 3).ToString("MM/dd/yyyy"), "yesterday - " & Date.Now.AddDays(-1).ToString("MM/dd/yyyy"), "today - " & Date.Now.ToString("MM/dd/yyyy")},
                             items.Select(Function(i) i.Text))
                ' Each item sits in the group for its age: Older, Yesterday or Today.
                Assert.Equal({"Older", "Yesterday", "Today"}, items.Select(Function(i) i.Group.Header))
                Assert.True(main.btnSearch.Enabled)
                Assert.True(main.GroupSelect1.miNewBookmark.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub NewArchiveIsStoredForTheChosenWebsite()
        Const WebsiteID As Integer = 3
        Dim main As FrmMain = TestHost.Main()
        ' Three entries, so the archive's FileSize is expected to be 3, the entry count, which no
        ' zip file's byte size could be.
        Dim zip As String = MakeZip("added", {"a.vb", "x", ""}, {"b.txt", "y", ""}, {"c.txt", "z", ""})
        SelectWebsite(WebsiteID)

        ' Post lets the click wait on its file dialog and message box while the test answers them,
        ' and Finish waits for the click to return.
        Dim started As IAsyncResult = Post(Sub() main.btnNew.PerformClick())
        AnswerFileDialog("Browse file directory", zip)
        Assert.Equal("A new archive record was added to the selected website.", AnswerMessage(DialogResult.OK))
        Finish(started)

        Dim a As Business.Archive = Managers.ArchiveManager.GetArchivesByWebsiteID(WebsiteID).Single()
        ' Name must equal the name given to MakeZip and FileUrl the full zip path, and the comment
        ' is the fixed text "archive comment".
        Assert.Equal({CObj("added"), zip, 3, "archive comment"}, {CObj(a.Name), a.FileUrl, a.FileSize, a.Comment})
        ' The creation time is compared as text, so the two need only agree in their formatted
        ' form.
        Assert.Equal(New FileInfo(zip).CreationTime.ToString(), a.Datestamp.ToString())
    End Sub

    <Fact>
    Public Sub OpeningAnArchiveBuildsItsDocumentsAndShowsTheFirst()
        Dim main As FrmMain = TestHost.Main()
        Dim zip As String = SampleZip()
        ' Website 6 belongs to this test alone.
        Dim a As Business.Archive = StoreArchive(6, zip)
        ' The bookmark is stored before opening, so the bookmark grid shows one row.
        Managers.BookmarkManager.Insert(New Business.Bookmark With {.ArchiveID = a.ArchiveID, .Name = "home", .WebUrl = "http://example.test/"})
        OpenArchive(a)

        Dim docs As List(Of Business.Document) = Managers.DocumentManager.GetDocumentsByArchiveID(a.ArchiveID)
        ' The documents keep the zip's entry order with the folder left out.
        Assert.Equal({"Form1.vb", "docs/readme.txt", "bin/app.dll"}, docs.Select(Function(d) d.Name))
        Dim source As Business.Document = docs(0)
        Dim entry As ICSharpCode.SharpZipLib.Zip.ZipEntry = New ICSharpCode.SharpZipLib.Zip.ZipFile(zip).GetEntry("Form1.vb")
        ' Percentage is CInt of compressed size over size times 100; for example, 40 bytes
        ' compressed from 53 gives 75.47, which becomes 75. The .vb entry is taken as VB.NET
        ' source and its apostrophe is stored as ’.
        Assert.Equal({CObj(ContentType.SourceCode), LanguageType.VBNet, SourceText.Length, CInt(entry.CompressedSize / entry.Size * 100), New Date(2020, 5, 6, 7, 8, 10), "main form", SourceText.Replace("'", "’")},
                     {CObj(CType(source.ContentTypeID, ContentType)), CType(source.LanguageID, LanguageType), source.FileSize, source.Percentage, source.FileDate, source.Comment, source.Content})
        ' Plain text is stored as ASCII with its content unchanged.
        Assert.Equal({CObj(ContentType.ASCIIFile), "read me"}, {CObj(CType(docs(1).ContentTypeID, ContentType)), docs(1).Content})
        ' A binary entry keeps its comment, but its content is stored as fixed placeholder text.
        Assert.Equal({CObj(ContentType.BinaryFile), "Unreadable content type", "a dll"}, {CObj(CType(docs(2).ContentTypeID, ContentType)), docs(2).Content, docs(2).Comment})

        ' The opened archive fills both grids: three documents and the one bookmark.
        Assert.Equal(3, Rows(DocumentGrid()))
        Assert.Equal(1, Rows(BookmarkGrid()))
        Run(Sub()
                ' Opening shows the first document in the viewer and its comment in the comment
                ' box, and Copy becomes enabled.
                Assert.Equal(source.Content, Documents().CodeControl1.TextEditor1.Text)
                Assert.Equal("main form", Documents().txtComment.Text)
                Assert.True(main.btnCopy.Enabled)
            End Sub)

        ' Opening it again builds nothing more.
        SelectWebsite(15)
        ' Website 15 is chosen first, so the archive is opened from another website's view; the
        ' count stays at 3 because the second opening adds no documents.
        OpenArchive(a)
        Assert.Equal(3, Managers.DocumentManager.GetDocumentsByArchiveID(a.ArchiveID).Count)
    End Sub

    <Fact>
    Public Sub RowClickEnterAndDoubleClickShowThatDocument()
        TestHost.Main()
        OpenArchive(StoreArchive(7, SampleZip()))
        Dim grid As DocumentGrid = DocumentGrid()
        Dim viewer As ICSharpCode.TextEditor.TextEditorControl = Run(Function() Documents().CodeControl1.TextEditor1)
        Dim shown As New List(Of String)
        ' Records each document the grid announces, to see which rows a key press shows.
        AddHandler grid.DocumentChanged, Sub(sender, e) shown.Add(e.Document.Name)
        Run(Sub()
                ' grid(2, 1) is column 2 of row 1, the readme row; just making it current already
                ' shows that document.
                grid.CurrentCell = grid(2, 1)
                Assert.Equal("read me", viewer.Text)
                shown.Clear()
                Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                ' Enter shows the row's document, then moves the grid on to the next row, as it
                ' does for a user: the dll, whose comment shows over an empty viewer.
                Assert.Equal({"docs/readme.txt", "bin/app.dll"}, shown.Distinct())
                Assert.Equal({"", "a dll"}, {viewer.Text, Documents().txtComment.Text})
                grid.CurrentCell = grid(2, 1)
                ' The viewer is cleared first, so the text checked next can only come from the
                ' double-click.
                viewer.Text = ""
                Raise(grid, "OnDoubleClick", System.EventArgs.Empty)
                Assert.Equal("read me", viewer.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CopyPutsTheSelectionOrTheWholeTextOnTheClipboard()
        Dim main As FrmMain = TestHost.Main()
        OpenArchive(StoreArchive(8, SampleZip()))
        Dim area As TextBox = Run(Function() Documents().CodeControl1.TextEditor1.ActiveTextAreaControl.TextArea)
        Run(Sub()
                ' Characters 7 to 11 of "Public Class Form1" are "Class".
                area.Select(7, 5)
                main.miCopy.PerformClick()
                Assert.Equal("Class", Clipboard.GetText())
                ' With nothing selected, Copy takes the whole text.
                area.Select(0, 0)
                main.btnCopy.PerformClick()
                Assert.Equal(area.Text, Clipboard.GetText())
                main.miSelectAll.PerformClick()
                Assert.Equal(area.Text, area.SelectedText)
            End Sub)

        ' Save As onto a file that exists writes the viewer's text there.
        Dim saved As String = Path.GetTempFileName()
        Run(Sub() Documents().CodeControl1.SaveAs(saved))
        ' The saved file has ’ in place of the apostrophe, so it holds the viewer's text rather
        ' than the zip entry's bytes.
        Assert.Equal(SourceText.Replace("'", "’"), File.ReadAllText(saved))
    End Sub

    <Fact>
    Public Sub DeleteKeyDeletesTheDocumentAfterYes()
        TestHost.Main()
        Dim a As Business.Archive = StoreArchive(10, SampleZip())
        OpenArchive(a)
        Dim grid As DocumentGrid = DocumentGrid()
        ' Index 1 is docs/readme.txt, the document on grid row 1, which is made current below.
        Dim readme As Integer = Managers.DocumentManager.GetDocumentsByArchiveID(a.ArchiveID)(1).DocumentID

        Run(Sub() grid.CurrentCell = grid(2, 1))
        ' Answering No keeps all three rows.
        Assert.Equal("Are you sure you want to delete?", AnswerMessage(Sub() Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.Delete)), DialogResult.No))
        Assert.Equal(3, Rows(grid))

        AnswerMessage(Sub() Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.Delete)), DialogResult.Yes)
        ' Yes removes the document both from storage and from the grid.
        Assert.DoesNotContain(readme, Managers.DocumentManager.GetDocumentsByArchiveID(a.ArchiveID).Select(Function(d) d.DocumentID))
        Assert.Equal(2, Rows(grid))
    End Sub

    <Fact>
    Public Sub PrintAndPreviewPageTheViewerText()
        Dim main As FrmMain = TestHost.Main()
        ' 130 numbered lines, enough to need more than one page.
        Dim lines As String = String.Join(vbCrLf, Enumerable.Range(1, 130).Select(Function(i) "line " & i))
        OpenArchive(StoreArchive(9, MakeZip("print", {"long.txt", lines, ""})))
        Dim document As Drawing.Printing.PrintDocument = Run(Function() Documents().CodeControl1.ThePrintDocument)
        Dim pages As New List(Of Boolean)
        ' Lines on a full page, as the viewer's Arial 10 fits them in the margins.
        Dim perPage As Integer = 0
        ' Each raised page records its HasMorePages flag and recomputes perPage, rounding up; for
        ' example, a margin height of 900 over a line height of 16 gives 56.25, which becomes 57.
        Dim counter As Drawing.Printing.PrintPageEventHandler = Sub(sender, e)
                                                                    pages.Add(e.HasMorePages)
                                                                    Using font As New Drawing.Font("Arial", 10)
                                                                        perPage = CInt(Math.Ceiling(e.MarginBounds.Height / font.GetHeight(e.Graphics)))
                                                                    End Using
                                                                End Sub
        AddHandler document.PrintPage, counter
        ' Print Preview until the pages are raised; gives the number of pages the preview shows.
        Dim previewPages As Func(Of Integer) = Function()
                                                   pages.Clear()
                                                   Dim previewing As IAsyncResult = Post(Sub() main.miPrintPreview.PerformClick())
                                                   Dim preview As PrintPreviewDialog = WaitForForm(Of PrintPreviewDialog)()
                                                   ' Waits until a page arrives with HasMorePages
                                                   ' false, that is, the last page.
                                                   WaitFor(Function() pages.Count > 0 AndAlso Not pages.Last())
                                                   ' The pages the preview holds are read from the
                                                   ' preview control's non-public page_infos field by
                                                   ' reflection.
                                                   Dim shown As Array = Run(Function() CType(GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(preview.PrintPreviewControl), Array))
                                                   Run(Sub() preview.Close())
                                                   Finish(previewing)
                                                   Return shown.Length
                                               End Function
        Try
            previewPages()
            Dim previewed As Integer = pages.Count
            Assert.True(previewed >= 2, "130 lines on fewer than 2 pages")
            ' Every page but the last must report that more pages follow.
            Assert.All(pages.Take(previewed - 1), Sub(more) Assert.True(more))

            ' The print is expected to land as a PDF in the user's PDF folder, and only files
            ' written from one second before the print started count as its output.
            Dim pdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
            Dim printedBefore As Date = Date.Now
            pages.Clear()
            Dim started As IAsyncResult = Post(Sub() main.miPrint.PerformClick())
            ' Presses the print dialog's accept button, found by its field name.
            ClickDialogButton(Of PrintDialog)("accept_button")
            Finish(started)
            Assert.Equal(previewed, pages.Count)
            Dim pdf As String = WaitFor(Function() If(Directory.Exists(pdfFolder), Directory.GetFiles(pdfFolder, "*.pdf").FirstOrDefault(Function(f) File.GetLastWriteTime(f) >= printedBefore.AddSeconds(-1)), Nothing), False)
            Dim pdfText As String = WaitFor(Function()
                                                 ' Code page 28591 maps every byte to one char, so
                                                 ' the text can be searched, and the file is taken
                                                 ' only once it ends in %%EOF, which shows it was
                                                 ' written to the end.
                                                 Dim t As String = File.ReadAllText(pdf, Text.Encoding.GetEncoding(28591))
                                                 Return If(t.TrimEnd().EndsWith("%%EOF"), t, Nothing)
                                             End Function, False)
            ' The pattern counts page objects, "/Type /Page" not followed by "s", so "/Pages" tree
            ' nodes are left out; the count must equal the pages the preview raised.
            Assert.Equal(previewed, Text.RegularExpressions.Regex.Matches(pdfText, "/Type\s*/Page[^s]").Count)

            ' A preview after a Print shows its pages again and prints none.
            Dim printed As String() = Directory.GetFiles(pdfFolder, "*.pdf")
            Assert.Equal(previewed, previewPages())
            ' The pause gives any print job a stray preview might start time to show up before the
            ' folder is compared with the earlier list.
            Threading.Thread.Sleep(5000)
            Assert.Empty(Directory.GetFiles(pdfFolder, "*.pdf").Except(printed))

            ' Each page goes on from the line after the last one printed: two full pages and a line take three.
            Run(Sub() Documents().CodeControl1.TextEditor1.Text = String.Join(vbCrLf, Enumerable.Range(1, 2 * perPage + 1).Select(Function(i) "line " & i)))
            Assert.Equal(3, previewPages())
        Finally
            ' Removed in Finally so the counter stays off the print document after the test, even
            ' if an assertion fails.
            RemoveHandler document.PrintPage, counter
        End Try
    End Sub

End Class
