Friend Class Program

#Region " Public Shared Methods "

    ''' <summary>
    ''' Initializes the app.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        '// Enable Windows XP look and feel, before any controls are created.
        Application.EnableVisualStyles()

        ' Must create no window, because SetCompatibleTextRenderingDefault below throws once one
        ' exists.
        If FrmMain.InstanceExists = True Then
            Exit Sub
        End If

        '// Setup compatible text rendering.
        Application.SetCompatibleTextRenderingDefault(False)

        '// Flush message queue.
        Application.DoEvents()

        '// Start running.
        Application.Run(New FrmMain)
    End Sub

#End Region

End Class
