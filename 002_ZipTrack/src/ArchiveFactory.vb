' Registers ZIP archives for a website and turns each archive entry into a stored document. Create
' asks the user for a .zip file, reads its entry count and archive comment, and inserts an archive
' record through ArchiveManager. Rebuild later reopens the file at that record's FileUrl and
' inserts one document per non-directory entry through DocumentManager. BeginBuilding and
' BuildComplete are shared events raised around each entry so listeners can follow progress;
' Rebuild passes Nothing as the sender.
Imports System.Collections.Generic
Imports ICSharpCode.SharpZipLib

Friend NotInheritable Class ArchiveFactory
  ''' <summary>
  ''' Raised once per file entry, before its document is built, with empty arguments.
  ''' </summary>
  Friend Shared Event BeginBuilding As EventHandler(Of System.EventArgs)
  Friend Shared Event BuildComplete As EventHandler(Of EventArgs.DocumentEventArgs)

  ''' <summary>
  ''' Returns False when no website is selected or anything throws, and True otherwise, including
  ''' when the dialog is cancelled and nothing is inserted.
  ''' </summary>
  Friend Shared Function Create(ByVal e As EventArgs.WebsiteEventArgs) As Boolean
    ' A missing website maps to ID 0, which the check below rejects.
    Dim WebsiteID As Integer = If(e.Website Is Nothing, 0, e.Website.WebsiteID)
    Dim ArchivePath As String = String.Empty

    If (WebsiteID <= 0) Then
      System.Windows.Forms.MessageBox.Show("To begin archive indexing, you must select a Website from the list.", "Missing Website information", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return (False)
    End If

    Try
      Dim dlg As New Gui.Components.FileFolderDialog

      With dlg
        .Dialog.Title = "Browse file directory"
        .Dialog.Filter = "All Files (*.zip)|*.zip"
        .Dialog.Multiselect = False
        .Dialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        If (.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
          ArchivePath = .Dialog.FileName
          Dim FileSize As Integer = 1
          Dim Comment As String = "n/a"

          Dim archiveZip As Zip.ZipFile = Nothing
          Dim fi As New IO.FileInfo(ArchivePath)

          Using fs As New IO.FileStream(fi.FullName, IO.FileMode.Open, IO.FileAccess.Read)
            archiveZip = New Zip.ZipFile(fs)
            ' FileSize stores the archive's entry count, not its byte length.
            FileSize = archiveZip.Count
            Comment = archiveZip.ZipFileComment
          End Using

          Dim newArchive As New Business.Archive
          With newArchive
            .Datestamp = fi.CreationTime
            .FileUrl = fi.FullName
            .Name = System.IO.Path.GetFileNameWithoutExtension(fi.Name)
            .WebsiteID = WebsiteID
            .FileSize = FileSize
            .Comment = Comment
          End With
          ' The ID returned by the insert is written back onto the record.
          newArchive.ArchiveID = Managers.ArchiveManager.Insert(newArchive)
        End If
      End With
      dlg.Dispose()

      Return (True)
    Catch ex As Exception
      Return (False)
    End Try
  End Function

  ''' <summary>
  ''' Exits silently if the file is missing, and the empty Catch swallows any error, so entries
  ''' inserted before a failure stay stored while the rest are skipped.
  ''' </summary>
  Friend Shared Sub Rebuild(ByVal e As EventArgs.ArchiveEventArgs)
    Try
      Dim ArchivePath As String = e.Archive.FileUrl

      If (IO.File.Exists(ArchivePath) = False) Then Exit Sub

      Dim archiveZip As Zip.ZipFile = Nothing
      Dim doc As Business.Document = Nothing

      Using fs As New IO.FileStream(ArchivePath, IO.FileMode.Open, IO.FileAccess.Read)
        archiveZip = New Zip.ZipFile(fs)

        Dim FileCount As Integer = archiveZip.Count

        For i = 0 To (FileCount - 1)
          Dim ent As Zip.ZipEntry = Nothing
          Dim FileName As String = String.Empty
          Dim fileType As ContentType
          Dim comment, content As String
          Dim size As Integer
          Dim percent As Integer = 100
          Dim Language As Integer

          ent = archiveZip(i)
          FileName = ent.Name

          ' Entries whose name ends in a slash are directories and produce no document and no
          ' events.
          If (String.Compare(Right(FileName, 1), "/") = 0) Then Continue For

          fileType = Interpreter.GetContentType(ent.Name)
          Language = Interpreter.GetLanguageType(ent.Name)

          comment = "n/a"
          content = "Unreadable content type"
          size = CType(ent.Size, Integer)

          doc = New Business.Document
          doc.ArchiveID = e.Archive.ArchiveID

          RaiseEvent BeginBuilding(Nothing, System.EventArgs.Empty)

          ' Percent is the compressed size as a share of the original, so 300 compressed bytes of
          ' 1000 give 30; empty entries keep 100, which also avoids dividing by zero.
          If (size > 0) Then
            percent = CType(((ent.CompressedSize / ent.Size) * 100), Integer)
          End If

          If (IsNothing(ent.Comment) = False) Then
            comment = ent.Comment
          End If

          ' Only text and source entries are decompressed, with apostrophes turned into
          ' typographic quotes; every other type keeps the placeholder content.
          Select Case fileType
            Case ContentType.ASCIIFile, ContentType.SourceCode
              Using sr As New IO.StreamReader(archiveZip.GetInputStream(ent))
                content = Replace(sr.ReadToEnd, "'", "’")
              End Using
          End Select

          With doc
            .ContentTypeID = fileType
            .Content = content
            .LanguageID = Language
            .Name = FileName
            .Version = ent.Version
            .Percentage = percent
            .FileDate = ent.DateTime
            .FileSize = size
            .Comment = comment
          End With

          doc.DocumentID = Managers.DocumentManager.Insert(doc)

          RaiseEvent BuildComplete(Nothing, New EventArgs.DocumentEventArgs(doc))
        Next
        ' Runs once, after all entries, letting the UI process pending messages.
        Application.DoEvents()
      End Using
    Catch ex As Exception
    End Try
  End Sub
End Class
