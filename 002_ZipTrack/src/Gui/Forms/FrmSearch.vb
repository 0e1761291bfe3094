' Searches the text of every document in a website's archives with a user-built regular expression
' and lists the documents that match. Databind(e) must run first to supply the website; Find then
' compiles the pattern and passes each archive through Search to DoWork, which rebuilds an empty
' document list and scans each document. ReportProgress chooses its action from the type of its
' state argument, so one method drives both progress bars, the status label and the result list.
' m_MatchCount spans all archives of one search and decides WorkCompleted's message.
Imports System.Text.RegularExpressions
Imports System.Exception
Imports ZipTrack.EventArgs
Imports ZipTrack.Business
Imports ZipTrack.Gui.Controls
Imports ZipTrack.Gui

Namespace Gui.Forms
Public Class FrmSearch

#Region "Events"
    ''' <summary>
    ''' Raised by btnOpen_Click with the Document stored in the selected result row's Tag.
    ''' </summary>
    Public Event DocumentSelected As EventHandler(Of DocumentEventArgs)

#End Region

#Region "Variables"

    ''' <summary>
    ''' Set only by Databind(e); while it is Nothing, btnFind_Click fails on m_Website.Archives and
    ''' the outer Catch shows the error message.
    ''' </summary>
    Private m_Website As Website = Nothing
    ''' <summary>
    ''' Counts individual regex matches, not documents, summed over every archive of the current
    ''' search; reset only when a pattern compiles.
    ''' </summary>
    Private m_MatchCount As Integer = 0

#End Region


    Private Sub FrmSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            ' An absent or empty archive list ends the search quietly, leaving earlier results on
            ' screen.
            Dim oArchives As List(Of Archive) = m_Website.Archives

            If oArchives Is Nothing OrElse oArchives.Count <= 0 Then
                Exit Sub
            End If

            Dim oOption As RegexOptions = GetOptions()
            Dim sText As String = txtFind.Text

            ' Wrapping in \b anchors the pattern at word boundaries, so "cat" becomes \bcat\b and
            ' no longer matches inside "concatenate".
            If chkWholeWord.Checked Then
                sText = "\b" & sText & "\b"
            End If

            Dim oRegEx As Regex

            ' Only pattern compilation is caught here, so a bad pattern is reported before the
            ' previous results are cleared.
            Try
                oRegEx = New Regex(sText, oOption)
                lvResults.Items.Clear()
                m_MatchCount = 0
                ProgressBar1.Maximum = m_Website.Archives.Count
                ProgressBar1.Value = 0
                ProgressBar1.Visible = True
            Catch ex As Exception
                MessageBox.Show("An error was encountered when attempting to parse the source text. " & _
                                "This is often caused by an invalid regex pattern.  Check your expression " & _
                                "and try again. Message =" & ex.Message, _
                                "Search Documents", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try


            ' Starting at -1 and incrementing before assignment gives bar values 0 to count-1;
            ' with three archives the bar shows 0, 1, 2, then is set to Maximum after the loop.
            Dim iCount As Integer = -1

            For Each oArchive As Archive In m_Website.Archives
                Search(oRegEx, New ArchiveEventArgs(oArchive))
                iCount += 1
                ProgressBar1.Value = iCount
            Next

            WorkCompleted()
            ProgressBar1.Value = ProgressBar1.Maximum
            ProgressBar1.Visible = False
            labStatus.Text = "Done"
        Catch ex As Exception
            ' Any failure during the scan hides both progress bars and the build label so none
            ' stay visible.
            ProgressBar1.Visible = False
            SearchProgress.Visible = False
            labBuild.Visible = False
            MessageBox.Show(ex.Message, "Search Documents", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Public Sub Databind()
        Me.Text = String.Format("Search all documents associated with: {0} ", m_Website.Name)
    End Sub

    ''' <summary>
    ''' Must be called before Find is used, since it is the only place m_Website is assigned.
    ''' </summary>
    Public Sub Databind(e As WebsiteEventArgs)
        m_Website = e.Website
        Databind()
    End Sub

    Public Function GetOptions() As RegexOptions

        Dim oOptions As RegexOptions = RegexOptions.None
        If chkIgnoreCase.Checked = False Then
            oOptions = RegexOptions.IgnoreCase
        End If
        ' Exactly one of Singleline or Multiline is added: with Multiline unchecked, dot also
        ' matches newlines; with it checked, ^ and $ match at each line.
        If chkMultiline.Checked = False Then
            oOptions = oOptions Or RegexOptions.Singleline
        End If
        If chkMultiline.Checked Then
            oOptions = oOptions Or RegexOptions.Multiline
        End If
        Return oOptions
    End Function

    Private Sub Search(reg As Regex, e As ArchiveEventArgs)
        labBuild.Text = String.Format("Begin processing archive {0}.  Please wait.", e.Archive.Name)
        labBuild.Visible = True
        ' The search runs on the UI thread, so DoEvents and Refresh are what let the label repaint
        ' before the archive is scanned.
        Application.DoEvents()
        Me.Refresh()
        Dim args As New SearchEventArgs(reg, e.Archive)

        Me.DoWork(args)
    End Sub

    Public Sub AppendResults(e As DocumentEventArgs)


    End Sub

    Private Sub btnHelp_Click(sender As Object, e As System.EventArgs) Handles btnHelp.Click
        Help.ShowHelp(FrmMain, HelpFile)
    End Sub

#Region "Helper Methods"
    Private Sub DoWork(e As SearchEventArgs)

        Dim oArchive As Archive = e.Archive
        Dim reg As Regex = e.Regex

        Dim oDocuments As List(Of Document)

        'Attempt Build if there are no existing documents.
        Dim oCount As Integer = oArchive.Documents.Count
        ' An archive with no documents is rebuilt through ArchiveFactory before scanning, so its
        ' document list is read only after the rebuild.
        If (oCount <= 0) Then
            ReportProgress(0, "Building document list.  Please wait...")
            ArchiveFactory.Rebuild(New ArchiveEventArgs(oArchive))
            ReportProgress(1, "Document list complete.")

        End If

        oDocuments = oArchive.Documents
        oCount = oDocuments.Count
        ' As in btnFind_Click, the bar value runs from 0 to count-1 for each document.
        Dim index As Integer = -1
        ' Passing the Archive itself resets SearchProgress with the document count as its Maximum.
        ReportProgress(oCount, oArchive)

        For Each oDocument In oArchive.Documents
            Dim sSource As String = oDocument.Content

            ' Documents with empty content are skipped but still advance the progress bar.
            If sSource.Length > 0 Then
                Dim oMatches As MatchCollection = reg.Matches(sSource)

                If oMatches.Count > 0 Then
                    'Results found and must be appended.
                    m_MatchCount += oMatches.Count
                    Dim arg As New MatchEventArgs(oDocument)
                    ' The MatchEventArgs branch ignores the Progress value; only the type selects
                    ' the action.
                    ReportProgress(index, arg)
                End If

            End If
            index += 1
            ReportProgress(index, oDocument)
        Next
    End Sub

    ''' <summary>
    ''' Dispatches on the runtime type of state: String sets the build label, Archive resets the
    ''' bar, Document advances it, MatchEventArgs adds a result row.
    ''' </summary>
    Private Sub ReportProgress(Progress As Integer, state As Object)
        If TypeOf state Is String Then
            SearchProgress.Visible = Not (Progress)
            labBuild.Visible = Not (Progress)
            labBuild.Text = state
            'Set to Initialized state.
        ElseIf TypeOf state Is Archive Then
            'Using iProgress as max since it contains item count.
            SearchProgress.Maximum = Progress
            SearchProgress.Value = 0
            'provide visible indicator first time through
            SearchProgress.Visible = True

        ElseIf TypeOf state Is Document Then
            SearchProgress.Value = Progress
        ElseIf TypeOf state Is MatchEventArgs Then

            labMatchCount.Text = String.Format("{0} matches.", m_MatchCount)
            Dim oDocument As Document = TryCast(state, MatchEventArgs).Document
            ' The first column stays blank; name and date go in sub-items, and Tag keeps the
            ' Document for btnOpen_Click.
            Dim oItem As New ListViewItem("")

            oItem.SubItems.Add(oDocument.Name)
            oItem.SubItems.Add(oDocument.FileDate.ToString("MM/dd/yyyy"))
            oItem.Tag = oDocument
            Me.lvResults.Items.Add(oItem)

            labResult.Text = String.Format("{0} document(s) found matching criteria.", lvResults.Items.Count)

            btnOpen.Enabled = True
        End If
        Application.DoEvents()
        Me.Refresh()
    End Sub

    Private Sub WorkCompleted()
        SearchProgress.Visible = False
        labBuild.Visible = False

        ' Zero is checked over the whole search, so the message appears once, not per archive.
        If m_MatchCount <= 0 Then
            MessageBox.Show("No records were found that match this criteria.", "Search Documents", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub

#End Region

    Private Sub btnOpen_Click(sender As Object, e As System.EventArgs) Handles btnOpen.Click

        If lvResults.SelectedItems Is Nothing Then
            Exit Sub
        End If
        If lvResults.SelectedItems.Count <= 0 Then
            Exit Sub
        End If


        ' Only the first selected row is used when several are selected.
        Dim oDocument As Document = DirectCast(lvResults.SelectedItems(0).Tag, Document)
        RaiseEvent DocumentSelected(Me, New DocumentEventArgs(oDocument))
    End Sub
End Class
End Namespace
