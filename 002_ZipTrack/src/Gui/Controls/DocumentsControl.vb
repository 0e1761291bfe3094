' Shows a grid of documents alongside an editor that displays the selected document's text and
' comment. The grid is built in the Load handler and placed in the first split panel, and only
' then is its DocumentChanged event hooked. Binding an archive fills the grid, while binding a
' document only moves the grid's current row. Each document change raises ContentChanged with
' empty content, and text documents raise it again with their content.
Imports ZipTrack.Common
Imports ZipTrack.Gui.Components
Imports System.IO

Namespace Gui.Controls
Friend Class DocumentsControl

    Public Event ContentChanged As EventHandler(Of ContentEventArgs)

    ''' <summary>
    ''' Stays Nothing until Load runs, so calling either Databind overload before Load fails.
    ''' </summary>
    Private WithEvents DocumentGrid1 As DocumentGrid = Nothing

#Region " Constructor "

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region " Overrides "

    Private Sub DocumentsControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        TabStrip1.SelectedItem = tabContent

        ' The grid must exist before InitializeHandlers attaches to its event.
        InitializeDatagrid()

        InitializeHandlers()

    End Sub

#End Region

#Region " Methods "

    Private Sub InitializeDatagrid()

        DocumentGrid1 = New DocumentGrid

        SplitContainer2.Panel1.Controls.Add(DocumentGrid1)

    End Sub

    Private Sub InitializeHandlers()
        AddHandler DocumentGrid1.DocumentChanged, AddressOf OnDocumentChanged
    End Sub

    Public Sub Databind(ByVal e As ZipTrack.EventArgs.DocumentEventArgs)

        DocumentGrid1.ChangeCurrentRow(e.Document.DocumentID)

    End Sub

    Public Sub Databind(ByVal e As ZipTrack.EventArgs.ArchiveEventArgs)

        DocumentGrid1.Databind(e)

    End Sub

    Private Sub OnDocumentChanged(ByVal sender As Object, ByVal e As ZipTrack.EventArgs.DocumentEventArgs)
        ' For documents that are not text, this empty notification is the only one raised.
        RaiseEvent ContentChanged(Me, New ContentEventArgs(String.Empty, False))

        Select Case CType(e.Document.ContentTypeID, ContentType)
            Case ContentType.ASCIIFile, ContentType.SourceCode
                ' The editor loads from a file, so the content goes to a fixed name that keeps the
                ' document's extension. For example, "main.vb" becomes "content.vb" and replaces
                ' the previous file.
                Dim strTempFileName As String = "content" & Path.GetExtension(e.Document.Name)
                Dim content As String = e.Document.Content
                Dim strPath As String = _
                    Path.Combine( _
                        Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), My.Application.Info.ProductName)
                Dim strFullPath As String = Path.Combine(strPath, strTempFileName)
                If Not Directory.Exists(strPath) Then Directory.CreateDirectory(strPath)

                ' Passing False overwrites the file instead of appending to it.
                Using fs As New StreamWriter(strFullPath, False)
                    With fs
                        .Write(content)
                        .Flush()
                        .Close()
                    End With
                End Using

                CodeControl1.TextEditor1.LoadFile(strFullPath)

                txtComment.Text = e.Document.Comment
                RaiseEvent ContentChanged(Me, New ContentEventArgs(content, True))

            ' Other documents, OLE among them, show their comment and an empty editor.
            Case Else
                CodeControl1.Clear()
                txtComment.Text = e.Document.Comment
        End Select

        TabStrip1.SelectedItem = tabContent
    End Sub

    ''' <summary>
    ''' These commands act only on the code editor, not on the grid or the comment box.
    ''' </summary>
    Public Sub Copy()
        CodeControl1.Copy()
    End Sub

    Public Sub Print()
        CodeControl1.Print()
    End Sub

    Public Sub PrintPreview()
        CodeControl1.PrintPreview()
    End Sub

    Public Sub SelectAll()
        CodeControl1.SelectAll()
    End Sub

#End Region


End Class
End Namespace
