' Lets the user pick a website and a folder, then records every .zip file in that folder as an
' archive row on a background worker. Loading fills the website combo from the cache. Browse
' remembers the chosen website and takes the folder of the picked file. Accept lists the folder's
' zips and hands them to the worker, which opens each zip to read its entry count and comment,
' inserts an archive row and reports a running count that the progress handler shows. Cancel asks
' the worker to stop and waits for it before closing.
Imports System.IO
Imports ZipTrack.Business
Imports ZipTrack.Managers
Imports ZipTrack.Gui.Components
Imports ZipTrack.Common

Namespace Gui.Forms
Public Class FrmOpen

#Region " Fields "

    ''' <summary>
    ''' Accept without browsing scans the user's Documents folder, and Browse replaces it with the
    ''' folder of the picked file.
    ''' </summary>
    Private _DirectoryUrl As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    ''' <summary>
    ''' A value of -1 means no website is chosen, and Scan starts the worker only when this is above
    ''' zero.
    ''' </summary>
    Private _WebsiteID As Integer = -1

#End Region

    Private Sub FrmOpen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitializeCombo()
    End Sub

    ''' <summary>
    ''' Each combo item carries the site's name as its text and its WebsiteID as PrimaryID, which
    ''' Browse and Scan read back, and the first site is preselected.
    ''' </summary>
    Private Sub InitializeCombo()
        Try
            Dim websites As List(Of Business.Website) = Cache.AllWebsites
            With ImageComboBox1
                .ImageList = ImageList1
                For Each site As Business.Website In websites
                    .Items.Add(New ComboBoxItem(site.Name, site.WebsiteID))
                Next
                .SelectedIndex = 0
            End With
        Catch ex As Exception
        End Try
    End Sub

#Region " Events "

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        Me.Cursor = Cursors.WaitCursor

        Try

            If ImageComboBox1.SelectedItem Is Nothing Then
                MessageBox.Show("To begin archive indexing you must select a Website from the list.", "Open Zip Files", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            _WebsiteID = DirectCast(ImageComboBox1.SelectedItem, ComboBoxItem).PrimaryID

            With ofd

                .Dialog.Title = "Browse file directory"
                .Dialog.Filter = "All Files (*.*)|*.*"
                ' The dialog opens in the folder shown in the text box only when that folder still
                ' exists.
                If txtDirectory.Text.Length > 0 And System.IO.Directory.Exists(txtDirectory.Text) Then
                    .Dialog.InitialDirectory = txtDirectory.Text
                End If

                ' Show the dialog an get result.
                If .ShowDialog() = DialogResult.OK Then
                    ' Only the picked file's containing folder is kept, so every zip in that
                    ' folder is scanned, not just the chosen file.
                    _DirectoryUrl = IO.Path.GetDirectoryName(.Dialog.FileName)
                    txtDirectory.Text = _DirectoryUrl
                End If

            End With

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccept.Click

        ' Process selected folder for archives
        Scan()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Stop backgroundworker if still working
        Do While BackgroundWorker1.IsBusy
            ' CancelAsync only sets CancellationPending, which DoWork checks before each file, so
            ' the current file still completes. The worker is no longer busy once its completion
            ' has been handled here, on this thread.
            BackgroundWorker1.CancelAsync()
            ' Without DoEvents, the completion event could never run on this thread, so IsBusy
            ' would stay true and the loop would not end.
            Application.DoEvents()
        Loop

        Me.Close()

    End Sub

#End Region

#Region " Methods "

    Private Sub Scan()

        Dim archiveCount As Integer = 0

        Try

            Dim files As List(Of FileInfo) = New List(Of FileInfo)

            files.AddRange(Me.GetFiles())

            archiveCount = files.Count
            ' The website chosen when Accept is clicked is the one the archives are stored under.
            If ImageComboBox1.SelectedItem IsNot Nothing Then _WebsiteID = DirectCast(ImageComboBox1.SelectedItem, ComboBoxItem).PrimaryID
            ' The maximum equals the file count, so each counter value from DoWork is one step;
            ' for example, 4 zips give a maximum of 4 and values 1 through 4.
            ProgressBar1.Maximum = archiveCount
            ProgressBar1.Visible = True
            ProgressBar1.Value = 0
            labelStatus.Text = "Begin processing " & archiveCount.ToString & " file(s).  Please wait."

            ' With no archive to store or no website chosen, no worker starts and nothing waits.
            If archiveCount > 0 AndAlso _WebsiteID > 0 Then
                BackgroundWorker1.WorkerSupportsCancellation = True
                BackgroundWorker1.WorkerReportsProgress = True
                BackgroundWorker1.RunWorkerAsync(files)
            Else
                ProgressBar1.Visible = False
                ' With no zips, the label reads " (0 of 0) file(s) processed."
                labelStatus.Text = " (0 of " & archiveCount.ToString & ") file(s) processed."
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Open Zip Files", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Function GetFiles() As FileInfo()

        Dim directoryInfo As DirectoryInfo = New DirectoryInfo(_DirectoryUrl)

        ' The pattern matches only the top directory, not subfolders, and a missing folder throws,
        ' which reaches the message box in Scan.
        Dim files As FileInfo() = directoryInfo.GetFiles("*.zip")

        Return files

    End Function

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim counter As Integer = 0
        Dim files As List(Of FileInfo) = DirectCast(e.Argument, List(Of System.IO.FileInfo))

        For Each file As FileInfo In files

            ' Because this is checked before each file, a cancel takes effect between files and
            ' rows already inserted stay.
            If BackgroundWorker1.CancellationPending Then
                Exit For
            End If

            ' These defaults are replaced once the zip opens; if opening throws, DoWork ends and
            ' RunWorkerCompleted receives the exception in e.Error.
            Dim count As Integer = 1
            Dim comment As String = "n/a"

            ' Get file count
            Dim zipFile As ICSharpCode.SharpZipLib.Zip.ZipFile = Nothing
            Dim fileStream As New IO.FileStream(file.FullName, IO.FileMode.Open, IO.FileAccess.Read)

            Using fileStream
                zipFile = New ICSharpCode.SharpZipLib.Zip.ZipFile(fileStream)
                count = CInt(zipFile.Count)

                comment = zipFile.ZipFileComment
            End Using

            ' The archive gets the file's creation time, full path and name without extension (for
            ' example, "backup.zip" becomes "backup"), then is inserted and passed to
            ' ReportProgress with the running counter.
            Dim archive As Business.Archive = New Business.Archive()

            With archive
                .Datestamp = file.CreationTime
                .FileUrl = file.FullName
                .Name = System.IO.Path.GetFileNameWithoutExtension(file.Name)
                .WebsiteID = _WebsiteID
                ' FileSize holds the number of entries in the zip, not its length in bytes.
                .FileSize = count
                .Comment = comment
            End With

            ' Increment the count.
            counter += 1

            ' Save to database
            archive.ArchiveID = ArchiveManager.Insert(archive)

            ' Pass the progress to progress bar
            BackgroundWorker1.ReportProgress(counter, archive)

        Next

    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' ProgressPercentage carries the file counter rather than a percentage, which is why it
        ' fits the maximum set in Scan.
        ProgressBar1.Value = e.ProgressPercentage
        ' This handler runs on the UI thread, and the name comes from the archive object sent as
        ' UserState.
        labelStatus.Text = "Processed: " & DirectCast(e.UserState, Archive).Name & " (" & e.ProgressPercentage.ToString & " of " & ProgressBar1.Maximum & ") "
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Value still holds the last reported count, so after a cancel or an error this shows how
        ' many files were done; an error shows its message in place of Completed.
        labelStatus.Text = " (" & ProgressBar1.Value.ToString & " of " & ProgressBar1.Maximum & ") file(s) processed.  " & If(e.Error Is Nothing, "Completed.", e.Error.Message)
        ' The bar is filled and then hidden, and Scan resets Value to zero and shows it again on
        ' the next run.
        ProgressBar1.Value = ProgressBar1.Maximum
        ProgressBar1.Visible = False
    End Sub

#End Region

End Class
End Namespace
