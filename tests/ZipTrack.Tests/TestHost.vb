Imports System.IO
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program once for the whole run, the way a user does: Program.Main on its own UI
''' thread, on a fresh database that the SQL Server stand-in makes from the shipped script in the
''' tests' own Data folder (modStrings puts it beside the tests' bin folder). Every test then acts
''' on that one main window through Run, and answers its modal dialogs from the test thread.
''' </summary>
Friend Module TestHost

    Private m_Main As FrmMain = Nothing
    Private m_Ui As Thread = Nothing

    Friend ReadOnly Property DataFolder As String
        Get
            Return Path.Combine(Path.GetDirectoryName(Application.StartupPath), "Data")
        End Get
    End Property

    Friend Function Main() As FrmMain
        If m_Main IsNot Nothing Then Return m_Main
        If Directory.Exists(DataFolder) Then Directory.Delete(DataFolder, True)
        Directory.CreateDirectory(DataFolder)
        File.Copy(Path.Combine(Application.StartupPath, "dbArchive.sql"), Path.Combine(DataFolder, "dbArchive.sql"))

        m_Ui = New Thread(AddressOf Program.Main) With {.IsBackground = True}
        m_Ui.SetApartmentState(ApartmentState.STA)
        m_Ui.Start()
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() Exit_()
        m_Main = WaitFor(Function() Application.OpenForms.OfType(Of FrmMain)().LastOrDefault(Function(f) f.Visible AndAlso f.IsHandleCreated), False)
        ' Load has run once both pages are in the tab control.
        WaitFor(Function() m_Main.TabControl1.TabPages.Count = 2)
        Return m_Main
    End Function

    ''' <summary>
    ''' Closes the main window if a test has not, and waits for Program.Main to return.
    ''' </summary>
    Friend Function Exit_() As Boolean
        If m_Ui.IsAlive Then Post(Sub() If Not m_Main.IsDisposed Then m_Main.Close())
        Return Ended()
    End Function

    ''' <summary>
    ''' Waits, closing nothing, for Program.Main to return.
    ''' </summary>
    Friend Function Ended() As Boolean
        Return m_Ui.Join(20000)
    End Function

    ''' <summary>
    ''' Polls until the function gives something other than Nothing or False, for up to 20 seconds.
    ''' </summary>
    Friend Function WaitFor(Of T)(ByVal f As Func(Of T), Optional ByVal onUi As Boolean = True) As T
        Dim deadline As Date = Date.Now.AddSeconds(20)
        Do
            Dim value As T = If(onUi, Run(f), f())
            If value IsNot Nothing AndAlso Not Object.Equals(value, False) Then Return value
            If Date.Now > deadline Then Throw New TimeoutException("Waited in vain for " & f.Method.Name)
            Thread.Sleep(50)
        Loop
    End Function

    Friend Function Run(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Main().Invoke(f), T)
    End Function

    Friend Sub Run(ByVal a As Action)
        Main().Invoke(a)
    End Sub

    ''' <summary>
    ''' Starts an action that opens a modal dialog; EndInvoke on the result waits for it to end.
    ''' </summary>
    Friend Function Post(ByVal a As Action) As IAsyncResult
        Return Main().BeginInvoke(a)
    End Function

    Friend Sub Finish(ByVal started As IAsyncResult)
        If Not started.AsyncWaitHandle.WaitOne(60000) Then Throw New TimeoutException("The dialog's action did not end")
        Main().EndInvoke(started)
    End Sub

    Friend Function WaitForForm(Of T As Form)() As T
        Return WaitFor(Function() Application.OpenForms.OfType(Of T)().LastOrDefault(Function(f) f.Visible))
    End Function

    ''' <summary>
    ''' The open message box's text; Mono's MessageBox form keeps it in msgbox_text.
    ''' </summary>
    Friend Function WaitForMessage() As Form
        Return WaitFor(Function() Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm"))
    End Function

    Friend Function MessageText(ByVal box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
    End Function

    ''' <summary>
    ''' Waits for a message box, closes it with the answer and returns its text.
    ''' </summary>
    Friend Function AnswerMessage(ByVal answer As DialogResult) As String
        Dim box As Form = WaitForMessage()
        Dim text As String = Run(Function() MessageText(box))
        Run(Sub() box.DialogResult = answer)
        Return text
    End Function

    ''' <summary>
    ''' Starts an action that shows a message box, answers it, waits for the action to end and
    ''' returns the message's text.
    ''' </summary>
    Friend Function AnswerMessage(ByVal a As Action, ByVal answer As DialogResult) As String
        Dim started As IAsyncResult = Post(a)
        Dim text As String = AnswerMessage(answer)
        Finish(started)
        Return text
    End Function

    ''' <summary>
    ''' Answers the open file dialog with the title as a user does: types the file's path and clicks
    ''' Open (the fields of Mono's FileDialog and of its form), again while the dialog is still
    ''' settling and stays open.
    ''' </summary>
    Friend Sub AnswerFileDialog(ByVal title As String, ByVal fileName As String)
        Dim form As Form = WaitFor(Function() Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Text = title))
        WaitFor(Function()
                    If Not form.Visible Then Return True
                    Dim dialog As Object = form.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
                    Dim field As Func(Of String, Control) = Function(name) CType(GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog), Control)
                    field("fileNameComboBox").Text = fileName
                    CType(field("openSaveButton"), Button).PerformClick()
                    Return Not form.Visible
                End Function)
    End Sub

    Friend Function Documents() As Gui.Controls.DocumentsControl
        Return Run(Function() Main().TabControl1.TabPages.SelectMany(Function(p) p.Controls.OfType(Of Gui.Controls.DocumentsControl)()).Single())
    End Function

    Friend Function Bookmarks() As Gui.Controls.BookmarksControl
        Return Run(Function() Main().TabControl1.TabPages.SelectMany(Function(p) p.Controls.OfType(Of Gui.Controls.BookmarksControl)()).Single())
    End Function

    Friend Function DocumentGrid() As Gui.Components.DocumentGrid
        Return Run(Function() Documents().SplitContainer2.Panel1.Controls.OfType(Of Gui.Components.DocumentGrid)().Single())
    End Function

    Friend Function BookmarkGrid() As Gui.Components.BookmarkGrid
        Return Run(Function() Bookmarks().SplitContainer2.Panel1.Controls.OfType(Of Gui.Components.BookmarkGrid)().Single())
    End Function

    ''' <summary>
    ''' Raises a control's input event as a key, mouse or drop does, through its protected On method.
    ''' </summary>
    Friend Sub Raise(ByVal target As Control, ByVal onMethod As String, ByVal e As System.EventArgs)
        Dim method As MethodInfo = target.GetType().GetMethod(onMethod, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing)
        method.Invoke(target, {e})
    End Sub

    ''' <summary>
    ''' Writes a zip of (name, text, comment) entries; a name ending in / is a folder entry.
    ''' </summary>
    Friend Function MakeZip(ByVal name As String, ParamArray entries As String()()) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ziptrack-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, name & ".zip")
        Using zip As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(IO.File.Create(file))
            zip.SetComment("archive comment")
            For Each entry As String() In entries
                zip.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(entry(0)) With {.Comment = entry(2), .DateTime = New Date(2020, 5, 6, 7, 8, 10)})
                Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(entry(1))
                zip.Write(bytes, 0, bytes.Length)
            Next
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Picks the website in the main window's combo, as a user does.
    ''' </summary>
    Friend Sub SelectWebsite(ByVal websiteID As Integer)
        Run(Sub()
                Dim combo As Gui.Components.ImageComboBox = Main().GroupSelect1.GroupCombo
                combo.SelectedItem = combo.Items.OfType(Of Gui.Components.ComboBoxItem)().First(Function(i) i.PrimaryID = websiteID)
            End Sub)
    End Sub

    ''' <summary>
    ''' Stores an archive of the zip for the website, dated now.
    ''' </summary>
    Friend Function StoreArchive(ByVal websiteID As Integer, ByVal zipFile As String) As Business.Archive
        Dim a As New Business.Archive With {.Name = Path.GetFileNameWithoutExtension(zipFile), .FileUrl = zipFile, .WebsiteID = websiteID, .Datestamp = Date.Now}
        a.ArchiveID = Managers.ArchiveManager.Insert(a)
        Return a
    End Function

    ''' <summary>
    ''' Picks the website and then the archive in the main window, as a user does.
    ''' </summary>
    Friend Sub OpenArchive(ByVal a As Business.Archive)
        SelectWebsite(a.WebsiteID)
        SelectArchive(a.ArchiveID)
    End Sub

    ''' <summary>
    ''' The open form of a common dialog of this type (Mono's DialogForm keeps it in owner).
    ''' </summary>
    Friend Function WaitForDialog(Of T As CommonDialog)() As Form
        Dim owner As FieldInfo = GetType(CommonDialog).GetNestedType("DialogForm", BindingFlags.NonPublic).GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return WaitFor(Function() Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso owner.DeclaringType.IsInstanceOfType(f) AndAlso TypeOf owner.GetValue(f) Is T))
    End Function

    ''' <summary>
    ''' Clicks a button of the open common dialog of this type, by the name of Mono's field for it.
    ''' </summary>
    Friend Sub ClickDialogButton(Of T As CommonDialog)(ByVal buttonField As String)
        Dim form As Form = WaitForDialog(Of T)()
        Run(Sub()
                Dim dialog As Object = form.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
                CType(GetType(T).GetField(buttonField, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog), Button).PerformClick()
            End Sub)
    End Sub

    Friend Function Rows(ByVal grid As DataGridView) As Integer
        Return Run(Function() CType(grid.DataSource, DataTable).Rows.Count)
    End Function

    Friend Sub SelectArchive(ByVal archiveID As Integer)
        Run(Sub() Main().GroupSelect1.ListViewControl.Items.OfType(Of Gui.Components.GroupListViewItem)().Single(Function(i) i.PrimaryID = archiveID).Selected = True)
    End Sub

End Module
