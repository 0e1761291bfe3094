' Provides a combo box for choosing a filter and a list view of group items, and turns the user's
' choices into events for the owning form. On load it fills the combo with a single placeholder
' and selects it, and only then attaches the selection handlers. Because of that order, the
' initial selection raises no event. A combo choice raises FilterChanged, while a list selection
' or the new-bookmark menu item raises GroupItemChanged or CreateBookmark with the first selected
' item's PrimaryID.
Imports ZipTrack.EventArgs
Imports ZipTrack.Gui.Components

Namespace Gui.Controls
''' <summary>
''' Represents bottom part of Group tabpage
''' </summary>
Partial Class GroupSelectionControl
  Inherits UserControl
  Friend Event FilterChanged(ByVal sender As Object, ByVal e As FilterEventArgs)
  Friend Event GroupItemChanged(ByVal sender As Object, ByVal e As ArchiveEventArgs)
  Friend Event CreateBookmark(ByVal sender As Object, ByVal e As ArchiveEventArgs)

#Region "Constructor"

  Public Sub New()
    MyBase.New()
    Me.InitializeComponent()

    ' Set colors
    Me.BackColor = SystemColors.Control
    Me.label1.ForeColor = Color.Black
  End Sub

#End Region 'Constructor

#Region "Event Methods"

  Private Sub GroupSelectionControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    Me.PopulateCombo()

    ' The handlers are attached after PopulateCombo so that setting SelectedIndex to 0 there does
    ' not raise FilterChanged during load.
    AddHandler Me.GroupCombo.SelectedIndexChanged, AddressOf Me.GroupCombo_SelectedIndexChanged
    AddHandler Me.ListViewControl.SelectedIndexChanged, AddressOf Me.ListControl_SelectedIndexChanged
  End Sub

  Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
    MyBase.OnResize(e)

    ' Keeps a 12-pixel margin, so a 200-pixel-wide control gets a 188-pixel combo.
    Me.GroupCombo.Width = Me.Width - 12
  End Sub

  Private Sub GroupCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ' With only the placeholder present there is nothing to filter by, so no event is raised.
    If Me.GroupCombo.Items.Count < 2 Then
      Exit Sub
    End If

    ' If Selected item is equal 0 then we show all items
    If Me.GroupCombo.SelectedIndex = 0 Then
      ' An empty filter string means no filtering, so all items are shown.
      RaiseEvent FilterChanged(Me, New FilterEventArgs(String.Empty))
    Else
      RaiseEvent FilterChanged(Me, New FilterEventArgs(Me.GroupCombo.SelectedItem.ToString()))
    End If
  End Sub

  Private Sub ListControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    If Me.ListViewControl.SelectedItems Is Nothing Then
      Return
    End If

    If Me.ListViewControl.SelectedItems.Count <= 0 Then
      Return
    End If

    ' Selected items of any other type are silently ignored.
    If TypeOf Me.ListViewControl.SelectedItems(0) Is GroupListViewItem Then
      Dim item As GroupListViewItem = TryCast(Me.ListViewControl.SelectedItems(0), GroupListViewItem)
      Dim id As Integer = item.PrimaryID

      RaiseEvent GroupItemChanged(Me, New ArchiveEventArgs(id))
    End If
  End Sub

#End Region 'Event Methods

#Region "Methods"

  ''' <summary>
  ''' Clears all components
  ''' </summary>
  Public Sub Clear()
    Me.GroupCombo.Items.Clear()
    ' The placeholder is removed as well, and it comes back only through PopulateCombo, which in
    ' this code runs only on Load.
    Me.GroupCombo.Text = ""
    Me.ListViewControl.Items.Clear()
  End Sub

  Private Sub PopulateCombo()
    Me.GroupCombo.Items.Clear()

    ' Index 0 is reserved for this entry, which the combo handler treats as "show all".
    Me.GroupCombo.Items.Add("Select item here...")

    ' Set default item "Select..."
    Me.GroupCombo.SelectedIndex = 0
  End Sub

#End Region 'Methods


  Private Sub miNewBookmark_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miNewBookmark.Click
    If Me.ListViewControl.SelectedItems Is Nothing Then
      Return
    End If

    If Me.ListViewControl.SelectedItems.Count <= 0 Then
      Return
    End If

    ' Uses the same selection checks as ListControl_SelectedIndexChanged, so a bookmark is
    ' requested only for a selected GroupListViewItem.
    If TypeOf Me.ListViewControl.SelectedItems(0) Is GroupListViewItem Then
      Dim item As GroupListViewItem = TryCast(Me.ListViewControl.SelectedItems(0), GroupListViewItem)
      Dim id As Integer = item.PrimaryID

      RaiseEvent CreateBookmark(Me, New ArchiveEventArgs(id))
    End If

  End Sub
End Class
End Namespace
