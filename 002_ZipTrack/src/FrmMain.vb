''' <summary>
''' Main window that lets the user pick a website, lists that website's archives grouped by how far
''' each archive's date lies from today, and shows a chosen archive's documents and bookmarks in two
''' tab pages. On load it fills the website combo, creates the bookmark and document controls as
''' tabs, and only then wires the events, so the first combo selection does not reach
''' WebsiteChanged. Choosing a website fills the grouped list and records it in LastWebsiteID, which
''' the search and new-archive commands then read. Choosing an archive, or a document picked in the
''' search window, rebinds both tab controls.
''' </summary>
Public Class FrmMain

#Region " Declarations"
    ''' <summary>
    ''' Website whose archives the list currently shows; 0 means none, which the search button
    ''' treats as no selection.
    ''' </summary>
    Private LastWebsiteID As Integer = 0
    Private WithEvents DocumentControl1 As Gui.Controls.DocumentsControl
    Private WithEvents BookmarkControl1 As Gui.Controls.BookmarksControl
    ''' <summary>
    ''' Held in a shared field so the named mutex stays referenced after InstanceExists returns.
    ''' </summary>
    Private Shared mutex As Threading.Mutex
    Private Const AppGuid As String = "979bdcd7-4d5a-4f33-96bd-71898dd5ec67"

#End Region

#Region " Properties "

    Public Shared ReadOnly Property InstanceExists As Boolean
        Get
            Dim _created As Boolean
            ' Opens or creates a mutex in the session-local namespace; createdNew comes back False
            ' when the name already exists, so the property returns True when another instance
            ' holds it. Each call replaces the shared field.
            mutex = New Threading.Mutex(False, "Local\" & AppGuid, _created)

            Return Not _created
        End Get
    End Property

#End Region

#Region " Form Handlers "

    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Initialize the user interface.
            Text = Text & " v" & My.Application.Info.Version.ToString
            Servers.Server.Initialize()
            InitializeCombo()
            ' Tabs must exist before InitializeHandlers subscribes to
            ' DocumentControl1.ContentChanged; AddHandler on a control that was never created
            ' throws, and the form then closes below.
            InitializeTabs()
            InitializeHandlers()

        Catch ex As Exception

            ' The window cannot work without its pages and handlers.
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
        End Try

    End Sub

    Private Sub SelectedArchiveChanged(ByVal sender As Object, ByVal e As EventArgs.ArchiveEventArgs)

        Dim archiveId As Integer = e.Archive.ArchiveID

        Try

            ' Non-positive IDs are ignored, leaving both tab controls as they were.
            If archiveId <= 0 Then Return

            ' Retrieve the selected archive.
            Dim a As Business.Archive = Managers.ArchiveManager.GetByPrimaryKey(archiveId)
            ' The archive is reloaded by key, so callers such as OpenDocument can pass args built
            ' from an ID alone; the fresh args feed the rebuild and both Databind calls.
            Dim ea As New EventArgs.ArchiveEventArgs(a)

            ' If no documents are present, start populate thread.
            If a.Documents.Count <= 0 Then ArchiveFactory.Rebuild(ea)

            ' Populate the data grid.
            DocumentControl1.Databind(ea)

            ' Populate bookmarks for this archive.
            BookmarkControl1.Databind(ea)

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Open Archive", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub OnCreateBookmark(ByVal sender As Object, ByVal e As EventArgs.ArchiveEventArgs)

        BookmarkControl1.CreateNew()

    End Sub

    Private Sub WebsiteChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            ' Disable controls (search, group tab new bookmark, etc).
            btnSearch.Enabled = False
            ' Both commands are switched off first, so they stay off after any early return or
            ' exception and come back only after a successful listing.
            GroupSelect1.miNewBookmark.Enabled = False

            ' First clear out the list.
            GroupSelect1.ListViewControl.Items.Clear()

            ' With no website chosen (nothing, or the "Select item here..." placeholder), none is
            ' listed, so choosing one again lists it anew.
            If TypeOf GroupSelect1.GroupCombo.SelectedItem IsNot Gui.Components.ComboBoxItem Then LastWebsiteID = 0 : Return

            Dim itm As Gui.Components.ComboBoxItem = TryCast(GroupSelect1.GroupCombo.SelectedItem, Gui.Components.ComboBoxItem)
            Dim websiteId As Integer = itm.PrimaryID

            ' Don't reload same website.
            If websiteId = LastWebsiteID Then Return

            ' Resize column width
            GroupSelect1.ListViewControl.Columns(0).Width = GroupSelect1.ListViewControl.Width - 4

            ' Build the groups.
            If GroupSelect1.ListViewControl.Groups.Count <= 0 Then GroupSelect1.ListViewControl.Reload()

            ' Get a list of archives by websiteId.
            Dim list As List(Of Business.Archive) = Managers.ArchiveManager.GetArchivesByWebsiteID(websiteId)

            ' Enable bookmark creation.
            If list.Count > 0 Then GroupSelect1.miNewBookmark.Enabled = True

            ' Sort the archives.
            list.Sort(New Common.PropertyComparer(Of Business.Archive)(Columns.Archive.Datestamp, ComponentModel.ListSortDirection.Ascending))

            For Each a As Business.Archive In list

                Dim itmNew As New Gui.Components.GroupListViewItem(a.Name & " - " & a.Datestamp.ToString("MM/dd/yyyy"), a.ArchiveID)

                With GroupSelect1.ListViewControl

                    ' Identify group.
                    itmNew.Group = GroupSelect1.ListViewControl.Groups(GetDateTimeGroupIndex(Date.Now, a.Datestamp) + 14)

                    ' Add the item.
                    .Items.Add(itmNew)

                End With

            Next

            ' Set the last binded website.
            LastWebsiteID = websiteId

            ' Enable search for archives.
            btnSearch.Enabled = True

        Catch ex As Exception

            MessageBox.Show(ex.Message, "List Archives", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Sorts dtSource into a signed bucket relative to dtRef: negative for the past, positive for
    ''' the future, larger magnitude for farther away, with weeks starting on Monday.
    ''' </summary>
    Private Shared Function GetDateTimeGroupIndex(ByVal dtRef As Date, ByVal dtSource As Date) As Integer

        ' DayOfWeek counts Sunday as 0; adding 6 mod 7 makes Monday 0 through Sunday 6.
        Dim iDayCurrent As Integer = (Convert.ToInt32(dtSource.DayOfWeek) + 6) Mod 7
        Dim iDayRef As Integer = (Convert.ToInt32(dtRef.DayOfWeek) + 6) Mod 7

        ' Positive when dtSource lies before dtRef; times of day are dropped.
        Dim dateDiff As Integer = (dtRef.Date - dtSource.Date).Days

        ' Within today, yesterday or tomorrow for current week.
        If dateDiff = 0 Then Return 0
        If dateDiff = 1 Then Return -1
        If dateDiff = -1 Then Return 1

        ' Last and next week.
        If dateDiff > 1 AndAlso dateDiff <= iDayRef Then Return iDayCurrent - 8
        If -dateDiff > 1 AndAlso -dateDiff <= (6 - iDayRef) Then Return iDayCurrent + 2

        Dim idx As Integer = 0
        For idx = 0 To 3

            ' Use group idx 9-12 for current month
            If dateDiff > iDayRef + (idx) * 7 AndAlso dateDiff <= iDayRef + (idx + 1) * 7 Then

                If dtRef.Month = dtSource.Month Then Return -(9 + idx)
                ' A week that falls in another month collapses to ±13, the same bucket as the
                ' whole previous or next month.
                Return -13

            ElseIf -dateDiff > (6 - iDayRef) + (idx) * 7 AndAlso -dateDiff <= (6 - iDayRef) + (idx + 1) * 7 Then

                If dtRef.Month = dtSource.Month Then Return 9 + idx
                Return 13

            End If
        Next

        ' Beyond four weeks, months are counted as Year*12+Month, so December to January is one
        ' apart; adjacent months give -13 for past and 13 for future, anything farther ±14.
        If Math.Abs((dtSource.Year * 12 + dtSource.Month) - (dtRef.Year * 12 + dtRef.Month)) = 1 Then
            ' Previous or next month
            Return Math.Sign(dateDiff) * (-13)
        Else
            ' Previous or next year
            Return Math.Sign(dateDiff) * (-14)
        End If

    End Function ' GetDateTimeGroupIndex

    ''' <summary>
    ''' The archive is bound first, refreshing both tabs, then the grid is rebound with the document
    ''' args so the document binding comes last.
    ''' </summary>
    Private Sub OpenDocument(ByVal sender As Object, ByVal e As EventArgs.DocumentEventArgs)

        ' Assign document's archive bookmarks to the bookmark control.
        SelectedArchiveChanged(sender, New EventArgs.ArchiveEventArgs(e.Document.ArchiveID))

        ' Open the specified document in the data grid.
        DocumentControl1.Databind(e)

    End Sub

    Private Sub OnContentChanged(ByVal sender As Object, ByVal e As ContentEventArgs)

        ' The copy button follows the enabled state that the document control reports.
        btnCopy.Enabled = e.IsEnabled

    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, miOpen.Click
        ' ShowDialog does not dispose the form when it closes, hence the explicit Dispose.
        Dim frm As New Gui.Forms.FrmOpen
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub miExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExit.Click
        Me.Close()
    End Sub
    
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click, miNew.Click
        ' The message appears only when Create returns True; LastWebsiteID is still 0 if no
        ' website has been listed yet.
        If ArchiveFactory.Create(New EventArgs.WebsiteEventArgs(LastWebsiteID)) Then
            MessageBox.Show(Me, "A new archive record was added to the selected website.", _
                            "Create Archive", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        If LastWebsiteID <= 0 Then

            MessageBox.Show("To begin archive searching you must select a Website " & _
                            "from the list.", "Search Documents", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' Instantiate the form and listen for a selected document to open.
        Dim frm As New Gui.Forms.FrmSearch
        ' The search form is modeless and owned by this window; each document picked there is
        ' routed to OpenDocument.
        AddHandler frm.DocumentSelected, AddressOf OpenDocument
        frm.Databind(New EventArgs.WebsiteEventArgs(LastWebsiteID))

        ' Show the form.
        frm.Show(Me)

    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click, miCopy.Click
        DocumentControl1.Copy()
    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click, miAbout.Click
        Dim frm As New Gui.Forms.FrmAbout
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    Private Sub miOurWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miOurWebsite.Click

        ' Opens the configured address through the shell.
        Process.Start(My.Settings.OurWebsite)
    End Sub

    Private Sub miPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miPrint.Click
        DocumentControl1.Print()
    End Sub

    Private Sub miPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miPrintPreview.Click
        DocumentControl1.PrintPreview()
    End Sub

    Private Sub miSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSelectAll.Click
        DocumentControl1.SelectAll()
    End Sub

    Private Sub miDocuments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miDocuments.Click
        ' Tab indexes follow the order InitializeTabs adds pages: bookmarks 0, documents 1.
        TabControl1.SelectItem(TabControl1.TabPages(1))
    End Sub

    Private Sub miBookmarks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miBookmarks.Click
        TabControl1.SelectItem(TabControl1.TabPages(0))
    End Sub

    Private Sub miIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miIndex.Click
        Help.ShowHelp(Me, HelpFile)
    End Sub

#End Region

#Region " Methods"

    Private Sub InitializeCombo()

        ' Runs before InitializeHandlers, so selecting index 0 here does not reach WebsiteChanged;
        ' with no websites the index assignment throws and is swallowed, leaving the combo empty.
        Try

            ' Retrieve all websites.
            Dim allWebsites As List(Of Business.Website) = Common.Cache.AllWebsites
            With GroupSelect1

                ' Load comb box.
                For Each s As Business.Website In allWebsites
                    ' Each item carries the website's ID, which WebsiteChanged reads back as
                    ' PrimaryID.
                    .GroupCombo.Items.Add(New Gui.Components.ComboBoxItem(s.Name, s.WebsiteID))
                Next

                ' Set selected index to first item
                .GroupCombo.SelectedIndex = 0

            End With

        Catch ex As Exception

            ' Do nothing for now.
        End Try

    End Sub

    Private Sub InitializeTabs()

        Dim tpNew As Gui.Controls.CustomTabControl.TabPage

        Try

            ' Add bookmarks to the tabs.
            BookmarkControl1 = New Gui.Controls.BookmarksControl
            BookmarkControl1.Text = "Bookmarks"
            ' Bookmarks are added first, making them TabPages(0), and the menu handlers rely on
            ' that order.
            tpNew = TabControl1.TabPages.Add(BookmarkControl1)

            ' Both pages use this one background colour for their enabled and disabled states.
            Dim clrTabBack As Color = Color.FromArgb(213, 228, 242)
            With tpNew
                .BackLowColorDisabled = clrTabBack
                .BackLowColor = clrTabBack
            End With

            ' Add the documents tab.
            DocumentControl1 = New Gui.Controls.DocumentsControl
            DocumentControl1.Text = "Documents"
            tpNew = TabControl1.TabPages.Add(DocumentControl1)
            With tpNew
                .BackLowColorDisabled = clrTabBack
                .BackLowColor = clrTabBack
            End With

        Catch ex As Exception

            ' Do nothing.
        End Try
    End Sub

    Private Sub InitializeHandlers()

        ' Set the handlers necessary to control the display of various documents and search parameters.
        AddHandler GroupSelect1.GroupCombo.SelectedIndexChanged, AddressOf WebsiteChanged
        ' Archive picks and new-bookmark requests from the group selector reach the tab controls
        ' only through these handlers.
        AddHandler GroupSelect1.GroupItemChanged, AddressOf SelectedArchiveChanged
        AddHandler GroupSelect1.CreateBookmark, AddressOf OnCreateBookmark
        AddHandler DocumentControl1.ContentChanged, AddressOf OnContentChanged

    End Sub

#End Region

End Class
