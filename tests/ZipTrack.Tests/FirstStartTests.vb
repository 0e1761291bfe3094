Imports System.IO
Imports ZipTrack.Gui.Components
Imports ZipTrack.Gui.Controls

''' <summary>
''' Jobs of the main window as it first opens, before any website is chosen (these run first).
''' </summary>
Public Class FirstStartTests

    <Fact>
    Public Sub MainWindowOpensWithWebsitesAndBothPagesLoaded()
        ' The first test to run, while no website has been chosen, so the grids hold no rows yet.
        Dim main As FrmMain = TestHost.Main()
        Run(Sub()
                Assert.EndsWith(" v" & GetType(FrmMain).Assembly.GetName().Version.ToString, main.Text)
                Dim names As List(Of String) = main.GroupSelect1.GroupCombo.Items.OfType(Of ComboBoxItem)().Select(Function(i) i.Text).ToList()
                ' The website chooser is expected to hold fifteen entries, so a change to the
                ' website list must change this count.
                Assert.Equal(15, names.Count)
                Assert.Contains("CodeProject", names)
                ' The page order is fixed: Bookmarks is the first tab and Documents is the second.
                Assert.Equal({"Bookmarks", "Documents"}, main.TabControl1.TabPages.Select(Function(p) p.Text).ToArray())
            End Sub)
        ' Assert.Single fails on none or on two, so each page must host exactly one grid of its
        ' own kind in its inner left panel.
        Assert.Single(Bookmarks().SplitContainer2.Panel1.Controls.OfType(Of Gui.Components.BookmarkGrid)())
        Assert.Single(Documents().SplitContainer2.Panel1.Controls.OfType(Of Gui.Components.DocumentGrid)())
        ' Enter, or finding a row, on the grids before any archive is bound does nothing.
        Run(Sub()
                ' Raise calls the protected handler by name, as a real key press would; no
                ' assertion follows, so this step passes as long as nothing throws.
                Raise(DocumentGrid(), "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Raise(BookmarkGrid(), "OnKeyDown", New KeyEventArgs(Keys.Enter))
                DocumentGrid().ChangeCurrentRow(1)
                BookmarkGrid().ChangeCurrentRow(1)
            End Sub)
    End Sub

    <Fact>
    Public Sub NewArchiveBeforeAWebsiteIsChosenAsksForOne()
        Dim main As FrmMain = TestHost.Main()
        ' Counted before the click so that the next check can show the refusal stored no archive.
        Dim archives As Integer = Managers.ArchiveManager.Count()
        ' AnswerMessage clicks OK on the message box that the click opens and returns the box's
        ' text for comparison.
        Assert.Equal("To begin archive indexing, you must select a Website from the list.", AnswerMessage(Sub() main.miNew.PerformClick(), DialogResult.OK))
        Assert.Equal(archives, Managers.ArchiveManager.Count())
    End Sub

    <Fact>
    Public Sub TabsAndViewMenuShowTheNamedPage()
        Dim main As FrmMain = TestHost.Main()
        Dim tabs As Gui.Controls.CustomTabControl.TabControl = main.TabControl1
        Run(Sub()
                main.miDocuments.PerformClick()
                Assert.Equal("Documents", tabs.SelectedPage.Text)
                ' The selected page must also stand at child index 0 of the tab control's
                ' controls.
                Assert.Equal(0, tabs.Controls.GetChildIndex(tabs.SelectedPage))
                main.miBookmarks.PerformClick()
                Assert.Equal("Bookmarks", tabs.SelectedPage.Text)
                ' A click on the second tab, right of the first one.
                Dim x As Integer = TextRenderer.MeasureText("Bookmarks", tabs.Font).Width + 30
                Raise(tabs, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, tabs.TabTop + 5, 0))
                Assert.Equal("Documents", tabs.SelectedPage.Text)
            End Sub)
        ' Both pages' inner strips are checked the same way, and on each the first item starts
        ' selected.
        For Each strip As TabStrip In {Documents().TabStrip1, Bookmarks().TabStrip1}
            Run(Sub()
                    Dim first As TabStripItem = strip.Items(0)
                    Dim second As TabStripItem = strip.Items(1)
                    Assert.Same(first, strip.SelectedItem)
                    Dim x As Integer = TextRenderer.MeasureText(first.Title, strip.Font).Width + 40
                    ' A click 40 pixels past the first title lands on the second item; the later
                    ' click at x = 5 falls on the first item and selects it again.
                    Raise(strip, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, 5, 0))
                    Assert.Same(second, strip.SelectedItem)
                    Assert.True(second.Selected)
                    Assert.False(first.Selected)
                    Raise(strip, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                    Assert.Same(first, strip.SelectedItem)
                End Sub)
        Next
        ' The Documents strip ends in Comments, while the Bookmarks strip ends in Notes.
        Assert.Equal({"Content", "Comments"}, Documents().TabStrip1.Items.Select(Function(i) i.Title))
        Assert.Equal({"Content", "Notes"}, Bookmarks().TabStrip1.Items.Select(Function(i) i.Title))
    End Sub

    <Fact>
    Public Sub AboutBoxAndHelp()
        Dim main As FrmMain = TestHost.Main()
        ' Post starts the click without waiting for it, because the click does not return until OK
        ' closes the About box; Finish then waits for it to end.
        Dim started As IAsyncResult = Post(Sub() main.btnAbout.PerformClick())
        Dim about As Gui.Forms.FrmAbout = WaitForForm(Of Gui.Forms.FrmAbout)()
        Run(Sub()
                Assert.Equal("ZipTrack", about.labProduct.Text)
                ' This is the same assembly version that the main window title shows.
                Assert.Equal("Version " & GetType(FrmMain).Assembly.GetName().Version.ToString, about.labVersion.Text)
                Assert.Contains("IxteRia Corporation", about.labCopyright.Text)
                about.btnOK.PerformClick()
            End Sub)
        Finish(started)

        ' Mono's Help.ShowHelp starts the viewer that MONO_HELP_VIEWER names; this one notes the file.
        Dim opened As String = Path.Combine(DataFolder, "help-opened.txt")
        Dim viewer As String = Path.Combine(DataFolder, "help-viewer.sh")
        ' The script adds one line per call, holding its arguments, and chmod makes it runnable
        ' before the environment variable points at it.
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & opened & """" & vbLf)
        Process.Start("chmod", "+x """ & viewer & """").WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        ' Two help requests are made, one from the Index menu item and one from the search
        ' window's Help button, so two lines are expected.
        Run(Sub() main.miIndex.PerformClick())
        Run(Sub()
                Dim search As New Gui.Forms.FrmSearch
                search.Show(main)
                search.btnHelp.PerformClick()
                search.Close()
            End Sub)
        ' The viewer gets the path with Mono's slashes.
        Dim helpPath As String = HelpFile.Replace("\", "/")
        ' The viewer runs as its own process and may write late, so WaitFor polls until the file
        ' holds exactly two lines, and both must be the help file path.
        Assert.Equal({helpPath, helpPath}, WaitFor(Function() If(File.Exists(opened) AndAlso File.ReadAllLines(opened).Length = 2, File.ReadAllLines(opened), Nothing), False))
    End Sub

End Class
