''' <summary>
''' Checks that the Exit menu item ends Program.Main and disposes the main window.
''' </summary>
Public Class ExitTests

    <Fact>
    Public Sub FileExitClosesTheProgram()
        Dim main As FrmMain = TestHost.Main()
        Post(Sub() main.miExit.PerformClick())
        Assert.True(TestHost.Ended(), "Program.Main did not return")
        Assert.True(main.IsDisposed)
    End Sub

End Class
