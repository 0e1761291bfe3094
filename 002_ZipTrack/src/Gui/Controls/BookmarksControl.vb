' Shows a grid of bookmarks next to a web view and a notes box, and both follow the grid's chosen
' bookmark. Load creates the grid inside the first panel of the split container and then
' subscribes to its BookmarkChanged event. Databind, CreateNew, Edit and the open link pass
' straight through to that grid, so none of them works before Load has run.
Imports ZipTrack.Gui.Components

Namespace Gui.Controls
Public Class BookmarksControl


    Private Sub BookmarksControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TabStrip1.SelectedItem = tabContent
        ' The grid must exist before InitializeHandlers attaches to its event, so this order
        ' cannot be swapped.
        InitializeDatagrid()
        InitializeHandlers()
    End Sub

    Private WithEvents BookmarkGrid1 As BookmarkGrid = Nothing

    Private Sub InitializeDatagrid()
        BookmarkGrid1 = New BookmarkGrid
        SplitContainer2.Panel1.Controls.Add(BookmarkGrid1)

    End Sub

    Private Sub InitializeHandlers()
        AddHandler BookmarkGrid1.BookmarkChanged, AddressOf OnBookmarkChanged
    End Sub

    Public Sub Databind(ByVal e As EventArgs.ArchiveEventArgs)
        BookmarkGrid1.Databind(e)
    End Sub

    Private Sub OnBookmarkChanged(ByVal sender As Object, ByVal e As EventArgs.BookmarkEventArgs)
        ' A Nothing argument clears the view: the browser goes to about:blank and the notes box is
        ' emptied.
        Dim url As String = "about:blank"
        If Not IsNothing(e) Then
            url = e.Bookmark.WebUrl
        End If

        WebControl1.Navigate(url)
        txtNote.Text = If(IsNothing(e), String.Empty, e.Bookmark.Notes)
        TabStrip1.SelectedItem = tabContent
    End Sub

    Public Sub CreateNew()
        BookmarkGrid1.CreateNew("")
    End Sub

    Public Sub Edit()
        BookmarkGrid1.Edit()
    End Sub

    Private Sub lnkOpen_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOpen.LinkClicked
        BookmarkGrid1.Open()
    End Sub

End Class
End Namespace
