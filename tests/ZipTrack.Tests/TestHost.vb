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
        m_Main = WaitFor(Function() Application.OpenForms.OfType(Of FrmMain)().FirstOrDefault(Function(f) f.Visible AndAlso f.IsHandleCreated), False)
        ' Load has run once both pages are in the tab control.
        WaitFor(Function() m_Main.TabControl1.TabPages.Count = 2)
        Return m_Main
    End Function

    ''' <summary>
    ''' Closes the main window if a test has not, and waits for Program.Main to return.
    ''' </summary>
    Friend Function Exit_() As Boolean
        If m_Ui.IsAlive Then Post(Sub() If Not m_Main.IsDisposed Then m_Main.Close())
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
        Main().EndInvoke(started)
    End Sub

    Friend Function WaitForForm(Of T As Form)() As T
        Return WaitFor(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible))
    End Function

    ''' <summary>
    ''' The open message box's text; Mono's MessageBox form keeps it in msgbox_text.
    ''' </summary>
    Friend Function WaitForMessage() As Form
        Return WaitFor(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm"))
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
    ''' Answers the open file dialog with a file, as a user picking it does.
    ''' </summary>
    Friend Sub AnswerFileDialog(ByVal dialog As OpenFileDialog, ByVal fileName As String)
        Dim form As Form = WaitFor(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Text = dialog.Title))
        Run(Sub()
                dialog.FileName = fileName
                form.DialogResult = DialogResult.OK
            End Sub)
    End Sub

End Module
