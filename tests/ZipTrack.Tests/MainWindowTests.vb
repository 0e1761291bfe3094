Imports ZipTrack.Gui.Components
Imports ZipTrack.Gui.Controls

Public Class MainWindowTests

    <Fact>
    Public Sub G1_MainWindowOpensWithWebsitesAndBothPagesLoaded()
        Dim main As FrmMain = TestHost.Main()
        Run(Sub()
                Assert.EndsWith(" v" & GetType(FrmMain).Assembly.GetName().Version.ToString, main.Text)
                Dim names As List(Of String) = main.GroupSelect1.GroupCombo.Items.OfType(Of ComboBoxItem)().Select(Function(i) i.Text).ToList()
                Assert.Equal(15, names.Count)
                Assert.Contains("CodeProject", names)
                Assert.Equal({"Bookmarks", "Documents"}, main.TabControl1.TabPages.Select(Function(p) p.Text).ToArray())
                Dim bookmarks As BookmarksControl = main.TabControl1.TabPages(0).Controls.OfType(Of BookmarksControl)().Single()
                Dim documents As DocumentsControl = main.TabControl1.TabPages(1).Controls.OfType(Of DocumentsControl)().Single()
                Assert.Single(bookmarks.SplitContainer2.Panel1.Controls.OfType(Of BookmarkGrid)())
                Assert.Single(documents.SplitContainer2.Panel1.Controls.OfType(Of DocumentGrid)())
            End Sub)
    End Sub

End Class
