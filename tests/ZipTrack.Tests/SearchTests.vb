Imports ZipTrack.Gui.Forms

Public Class SearchTests

    <Fact>
    Public Sub SearchFindsMatchesAndOpensTheChosenDocument()
        Const WebsiteID As Integer = 11
        Dim main As FrmMain = TestHost.Main()
        ' Each entry is name, text and comment, so Hello.vb is the first archive's second
        ' document, which is read back as index 1 below.
        Dim first As Business.Archive = StoreArchive(WebsiteID, MakeZip("first", {"Other.vb", "nothing here", ""}, {"Hello.vb", "Hello world", ""}))
        StoreArchive(WebsiteID, MakeZip("second", {"Greeting.txt", "hello again, HELLO", ""}))
        SelectWebsite(WebsiteID)

        Run(Sub() main.btnSearch.PerformClick())
        Dim search As FrmSearch = WaitForForm(Of FrmSearch)()
        Run(Sub()
                search.txtFind.Text = "hello"
                search.btnFind.PerformClick()
                ' "hello" matches once in Hello.vb and twice in Greeting.txt, which gives 3
                ' matches in 2 documents; Other.vb has none.
                Assert.Equal({"Hello.vb", "Greeting.txt"}, search.lvResults.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text))
                Assert.Equal("3 matches.", search.labMatchCount.Text)
                Assert.Equal("2 document(s) found matching criteria.", search.labResult.Text)
            End Sub)
        ' Documents were built for both archives first.
        Assert.Equal(2, Managers.DocumentManager.GetDocumentsByArchiveID(first.ArchiveID).Count)

        ' "hell" occurs only inside "hello", so whole-word search finds nothing.
        Run(Sub() search.txtFind.Text = "hell")
        Run(Sub() search.chkWholeWord.Checked = True)
        ' The click shows a message box, so it is posted and answered from the test thread instead
        ' of run directly.
        Assert.Equal("No records were found that match this criteria.", AnswerMessage(Sub() search.btnFind.PerformClick(), DialogResult.OK))

        ' A lone "(" cannot be parsed, so Find reports an error.
        Run(Sub() search.txtFind.Text = "(")
        Assert.StartsWith("An error was encountered when attempting to parse the source text.", AnswerMessage(Sub() search.btnFind.PerformClick(), DialogResult.OK))

        ' Match case: the text's case differs from the pattern's.
        Run(Sub()
                search.chkWholeWord.Checked = False
                search.chkIgnoreCase.Checked = True
                search.txtFind.Text = "hello WORLD"
            End Sub)
        Assert.Equal("No records were found that match this criteria.", AnswerMessage(Sub() search.btnFind.PerformClick(), DialogResult.OK))

        ' With the match-case box cleared, "hello WORLD" matches only "Hello world", giving one
        ' result.
        Run(Sub()
                search.chkIgnoreCase.Checked = False
                search.btnFind.PerformClick()
                Assert.Equal(1, search.lvResults.Items.Count)
                search.lvResults.Items(0).Selected = True
                search.btnOpen.PerformClick()
            End Sub)

        Dim hello As Business.Document = Managers.DocumentManager.GetDocumentsByArchiveID(first.ArchiveID)(1)
        Dim grid As Gui.Components.DocumentGrid = DocumentGrid()
        ' Opening the result loads all of the first archive's documents into the grid and makes
        ' Hello.vb's row current.
        Assert.Equal(2, Rows(grid))
        Run(Sub()
                Assert.Equal(hello.DocumentID, CInt(grid.CurrentRow.Cells(1).Value))
                Assert.Equal("Hello world", Documents().CodeControl1.TextEditor1.Text)
                search.Close()
            End Sub)
    End Sub

End Class
