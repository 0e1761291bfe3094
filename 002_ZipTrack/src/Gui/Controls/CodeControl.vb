' Puts a text editor behind the IControl interface for source files: opening and saving through
' file dialogs, clipboard and undo passed to the editor, and printing. The alignment, styling and
' several other IControl members are empty. m_FileURL holds the path that Save writes to, and
' OpenFile or SaveAs sets it. Print and PrintPreview each make a new StringReader over the editor
' text before printing starts. The PrintPage handler then reads from that shared reader one page
' per call.
Imports ZipTrack.Gui.Components
Imports System.IO
Imports System.Windows.Forms

Namespace Gui.Controls
Friend Class CodeControl
    Inherits System.Windows.Forms.UserControl
    Implements IControl

    ''' <summary>
    ''' This path is empty until OpenFile or SaveAs sets it, and Save writes to whatever it holds.
    ''' </summary>
    Private m_FileURL As String = String.Empty
    Private printFont As Font
    ''' <summary>
    ''' This reader is shared between printing calls, and each PrintPage call carries on from where
    ''' the last one stopped.
    ''' </summary>
    Private myReader As StringReader


    Private Sub CodeControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            PrintDialog1.AllowSomePages = True
        Catch ex As Exception

        End Try
    End Sub

    Public Sub AlignCenter() Implements IControl.AlignCenter

    End Sub


    Public Sub AlignJustify() Implements IControl.AlignJustify

    End Sub

    Public Sub AlignLeft() Implements IControl.AlignLeft

    End Sub

    Public Sub AlignRight() Implements IControl.AlignRight

    End Sub


    Public Sub ApplyStyle(ByVal FontName As String, ByVal FontColor As System.Drawing.Color, ByVal FontSize As Integer) Implements IControl.ApplyStyle
    End Sub

    Public Sub Attach() Implements IControl.Attach

    End Sub


    Public Sub Bold() Implements IControl.Bold

    End Sub


    Public Sub Clear() Implements IControl.Clear
        Try
            ' Layout is held while the content is replaced and resumed without forcing a layout
            ' pass, and the refresh then draws the empty document once.
            TextEditor1.ActiveTextAreaControl.TextArea.SuspendLayout()

            TextEditor1.Document.TextContent = String.Empty


            TextEditor1.ActiveTextAreaControl.TextArea.ResumeLayout(False)

            TextEditor1.ActiveTextAreaControl.TextArea.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub Copy() Implements IControl.Copy
        If TextEditor1.ActiveTextAreaControl.SelectionManager.HasSomethingSelected Then
            Dim SelectedText As String = TextEditor1.ActiveTextAreaControl.SelectionManager.SelectedText
            Clipboard.SetData(DataFormats.Text, SelectedText)
        Else
            Clipboard.SetData(DataFormats.Text, TextEditor1.Document.TextContent)
        End If
    End Sub

    Public Sub Cut() Implements IControl.Cut
        TextEditor1.ActiveTextAreaControl.TextArea.ClipboardHandler.Cut(Me, System.EventArgs.Empty)
    End Sub

    Public Sub Delete() Implements IControl.Delete

    End Sub

    Public Sub Export() Implements IControl.Export

    End Sub

    Public Sub Italic() Implements IControl.Italic

    End Sub


    Public Sub OpenFile(Optional ByVal FileName As String = "") Implements IControl.OpenFile
        ' The old path and title are kept so the catch below can put both back if the load throws.
        Dim previousFileURL As String = m_FileURL
        Dim previousText As String = Me.Text
        Try
            m_FileURL = FileName
            ' Any name that is not an existing file, including the default empty one, opens the
            ' dialog instead.
            If Not File.Exists(m_FileURL) Then
                Using OPF As New OpenFileDialog
                    With OPF
                        .Title = "Open Source Code"
                        .Filter = "Supported Files (*.cs, *.vb, *.jsl, *.cpp)|*.cs;*.vb;*.jsl;*.cpp"
                        If .ShowDialog() = DialogResult.OK Then
                            m_FileURL = .FileName
                        Else
                            Return
                        End If
                    End With
                End Using
            End If

            ' The title shows only the file name, so "C:\src\Main.vb" gives "Main.vb".
            Me.Text = Path.GetFileName(m_FileURL)
            TextEditor1.LoadFile(m_FileURL)
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            ' A file that cannot be read leaves Save on the file that was open before.
            m_FileURL = previousFileURL
            Me.Text = previousText
        End Try
    End Sub

    Public Sub Options() Implements IControl.Options

    End Sub


    ''' <summary>
    ''' The print dialog is bound to the same document that Print uses, and any error is ignored.
    ''' </summary>
    Public Sub PageSetup() Implements IControl.PageSetup
        Try
            PrintDialog1.Document = Me.ThePrintDocument
            PrintDialog1.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub


    Public Sub Paste() Implements IControl.Paste
        TextEditor1.ActiveTextAreaControl.TextArea.ClipboardHandler.Paste(Me, System.EventArgs.Empty)
    End Sub


    Public Sub Print() Implements IControl.Print
        Try
            PrintDialog1.Document = Me.ThePrintDocument

            ' The reader is made before the dialog opens, and if the dialog is cancelled, the next
            ' Print or preview replaces it.
            myReader = New StringReader(TextEditor1.Text)

            If PrintDialog1.ShowDialog() = DialogResult.OK Then
                ThePrintDocument.Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Print", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    Public Sub PrintPreview() Implements IControl.PrintPreview
        Try
            ' The preview renders by running PrintPage, which uses up this reader, so each preview
            ' needs a new one.
            myReader = New StringReader(TextEditor1.Text)
            PrintPreviewDialog1.UseAntiAlias = True
            ' Mono's preview prints to the printer with a controller that the print dialog left on
            ' the document, so the preview starts from a plain one; and it leaves its own on the
            ' document, so Print gets back the one the document had.
            Dim controller As System.Drawing.Printing.PrintController = ThePrintDocument.PrintController
            ThePrintDocument.PrintController = New System.Drawing.Printing.StandardPrintController
            Dim PrintPreview1 As New PrintPreviewDialog
            With PrintPreview1
                .Document = ThePrintDocument
                .FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D
                .UseAntiAlias = PrintPreviewDialog1.UseAntiAlias
                .ShowDialog()
            End With
            ThePrintDocument.PrintController = controller
            ' The dialog is disposed only after the document has its old controller back.
            PrintPreview1.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Print Preview", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    ''' <summary>
    ''' Draws one page of the reader's remaining lines in 10-point Arial and tells the print job
    ''' whether another page follows. Lines per page is the margin height divided by the font's line
    ''' height. For example, a height of 900 and a line height of 15 give 60 lines, drawn at Count 0
    ''' through 59.
    ''' </summary>
    Protected Sub ThePrintDocument_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs) Handles ThePrintDocument.PrintPage
        Try

            Dim LinesPerPage As Single = 0
            Dim YPosition As Single = 0
            Dim Count As Integer = 0
            Dim LeftMargin As Single = ev.MarginBounds.Left
            Dim TopMargin As Single = ev.MarginBounds.Top
            Dim Line As String = Nothing

            ' Calculate the number of lines per page.
            Dim printFont As New Font("Arial", 10)
            Dim SolidBrush As New SolidBrush(Drawing.Color.Black)

            LinesPerPage = ev.MarginBounds.Height / printFont.GetHeight(ev.Graphics)


            Line = myReader.ReadLine()
            ' Iterate over the text, printing each line.
            Do While Count < LinesPerPage And Line IsNot Nothing
                ' Each line sits Count line heights below the top margin, so with a line height of
                ' 15 the third line (Count 2) is drawn at the top plus 30.
                YPosition = TopMargin + (Count * printFont.GetHeight(ev.Graphics))

                ev.Graphics.DrawString(Line, printFont, SolidBrush, LeftMargin, YPosition, New StringFormat)

                Count += 1
                ' A full page reads no further, so its next line starts the next page.
                If Count < LinesPerPage Then Line = myReader.ReadLine()

            Loop

            ' If more lines exist, print another page.
            If myReader.Peek() <> -1 Then
                ev.HasMorePages = True
            Else
                ev.HasMorePages = False
            End If

            ' The brush and font are created on every page, so they are disposed here on every
            ' page.
            SolidBrush.Dispose()
            printFont.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    Public Sub Redo() Implements IControl.Redo
        TextEditor1.Redo()
    End Sub

    Public Sub Save() Implements IControl.Save
        ' Saves without a dialog to the path set by the last OpenFile or SaveAs.
        TextEditor1.SaveFile(m_FileURL)
    End Sub


    Public Sub SaveAs(Optional ByVal FileName As String = "") Implements IControl.SaveAs
        Try
            ' A name that is an existing file is written over directly, and any other name opens
            ' the dialog. Cancelling the dialog leaves the saved path as it was.
            If Not File.Exists(FileName) Then
                Using SVA As New SaveFileDialog
                    With SVA
                        .Title = "Save Source Code"
                        .Filter = "Supported Files (*.cs, *.vb, *.jsl, *.cpp)|*.cs;*.vb;*.jsl;*.cpp"
                        If .ShowDialog() = DialogResult.OK Then
                            m_FileURL = .FileName
                        Else
                            Return
                        End If
                    End With
                End Using
            Else
                m_FileURL = FileName
            End If


            TextEditor1.SaveFile(m_FileURL)
        Catch ex As Exception

        End Try
    End Sub


    Public Sub Search(ByVal Filter As String) Implements IControl.Search
    End Sub


    Public Sub SelectAll() Implements IControl.SelectAll
        ' The editor's select-all is called without a sender or event arguments.
        TextEditor1.ActiveTextAreaControl.TextArea.ClipboardHandler.SelectAll(Nothing, Nothing)
    End Sub

    Public Sub Underline() Implements IControl.Underline

    End Sub

    Public Sub Undo() Implements IControl.Undo
        TextEditor1.Undo()
    End Sub
End Class
End Namespace
