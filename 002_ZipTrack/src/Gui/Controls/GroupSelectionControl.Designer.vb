Namespace Gui.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GroupSelectionControl
  Inherits System.Windows.Forms.UserControl

  'UserControl overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GroupSelectionControl))
    Me.TopPanel = New System.Windows.Forms.Panel()
    Me.GroupCombo = New ZipTrack.Gui.Components.ImageComboBox()
    Me.ComboImages = New System.Windows.Forms.ImageList(Me.components)
    Me.label1 = New System.Windows.Forms.Label()
    Me.FileNameColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.BottomPanel = New System.Windows.Forms.Panel()
    Me.ListViewControl = New ZipTrack.Gui.Components.GroupListViewControl()
    Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.miNewBookmark = New System.Windows.Forms.ToolStripMenuItem()
    Me.ListImages = New System.Windows.Forms.ImageList(Me.components)
    Me.TopPanel.SuspendLayout()
    Me.BottomPanel.SuspendLayout()
    Me.ContextMenuStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'TopPanel
    '
    Me.TopPanel.BackColor = System.Drawing.Color.Transparent
    Me.TopPanel.Controls.Add(Me.GroupCombo)
    Me.TopPanel.Controls.Add(Me.label1)
    Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
    Me.TopPanel.Location = New System.Drawing.Point(0, 0)
    Me.TopPanel.Name = "TopPanel"
    Me.TopPanel.Size = New System.Drawing.Size(249, 52)
    Me.TopPanel.TabIndex = 1
    '
    'GroupCombo
    '
    Me.GroupCombo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
    Me.GroupCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.GroupCombo.FormattingEnabled = True
    Me.GroupCombo.ImageList = Me.ComboImages
    Me.GroupCombo.ItemHeight = 18
    Me.GroupCombo.Location = New System.Drawing.Point(6, 23)
    Me.GroupCombo.Name = "GroupCombo"
    Me.GroupCombo.Size = New System.Drawing.Size(237, 24)
    Me.GroupCombo.TabIndex = 1
    '
    'ComboImages
    '
    Me.ComboImages.ImageStream = CType(resources.GetObject("ComboImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ComboImages.TransparentColor = System.Drawing.Color.Transparent
    Me.ComboImages.Images.SetKeyName(0, "webpage.png")
    Me.ComboImages.Images.SetKeyName(1, "codeplex.png")
    Me.ComboImages.Images.SetKeyName(2, "codeproject.png")
    Me.ComboImages.Images.SetKeyName(3, "facebook.png")
    Me.ComboImages.Images.SetKeyName(4, "flashkit.png")
    Me.ComboImages.Images.SetKeyName(5, "google.png")
    Me.ComboImages.Images.SetKeyName(6, "msdn.png")
    Me.ComboImages.Images.SetKeyName(7, "office.png")
    Me.ComboImages.Images.SetKeyName(8, "psc.png")
    Me.ComboImages.Images.SetKeyName(9, "windows.png")
    Me.ComboImages.Images.SetKeyName(10, "adobe.png")
    Me.ComboImages.Images.SetKeyName(11, "asp.png")
    Me.ComboImages.Images.SetKeyName(12, "sourceforge.png")
    '
    'label1
    '
    Me.label1.AutoSize = True
    Me.label1.Location = New System.Drawing.Point(3, 5)
    Me.label1.Name = "label1"
    Me.label1.Size = New System.Drawing.Size(133, 13)
    Me.label1.TabIndex = 0
    Me.label1.Text = "Show records related to:"
    '
    'BottomPanel
    '
    Me.BottomPanel.Controls.Add(Me.ListViewControl)
    Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Fill
    Me.BottomPanel.Location = New System.Drawing.Point(0, 52)
    Me.BottomPanel.Name = "BottomPanel"
    Me.BottomPanel.Padding = New System.Windows.Forms.Padding(6, 4, 6, 4)
    Me.BottomPanel.Size = New System.Drawing.Size(249, 223)
    Me.BottomPanel.TabIndex = 2
    '
    'ListViewControl
    '
    Me.ListViewControl.AllowDrop = True
    Me.ListViewControl.BackColor = System.Drawing.Color.White
    Me.ListViewControl.ContextMenuStrip = Me.ContextMenuStrip1
    Me.ListViewControl.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ListViewControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ListViewControl.FullRowSelect = True
    Me.ListViewControl.LargeImageList = Me.ListImages
    Me.ListViewControl.Location = New System.Drawing.Point(6, 4)
    Me.ListViewControl.MultiSelect = False
    Me.ListViewControl.Name = "ListViewControl"
    Me.ListViewControl.OwnerDraw = True
    Me.ListViewControl.Size = New System.Drawing.Size(237, 215)
    Me.ListViewControl.SmallImageList = Me.ListImages
    Me.ListViewControl.StateImageList = Me.ListImages
    Me.ListViewControl.TabIndex = 0
    Me.ListViewControl.UseCompatibleStateImageBehavior = False
    Me.ListViewControl.View = System.Windows.Forms.View.Details
    '
    'ContextMenuStrip1
    '
    Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miNewBookmark})
    Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
    Me.ContextMenuStrip1.Size = New System.Drawing.Size(157, 48)
    '
    'miNewBookmark
    '
    Me.miNewBookmark.Enabled = False
    Me.miNewBookmark.Image = CType(resources.GetObject("miNewBookmark.Image"), System.Drawing.Image)
    Me.miNewBookmark.Name = "miNewBookmark"
    Me.miNewBookmark.Size = New System.Drawing.Size(156, 22)
    Me.miNewBookmark.Text = "Create Bookmark"
    '
    'ListImages
    '
    Me.ListImages.ImageStream = CType(resources.GetObject("ListImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ListImages.TransparentColor = System.Drawing.Color.Transparent
    Me.ListImages.Images.SetKeyName(0, "ZipFile16.png")
    '
    'GroupSelectionControl
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.BottomPanel)
    Me.Controls.Add(Me.TopPanel)
    Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Name = "GroupSelectionControl"
    Me.Size = New System.Drawing.Size(249, 275)
    Me.TopPanel.ResumeLayout(False)
    Me.TopPanel.PerformLayout()
    Me.BottomPanel.ResumeLayout(False)
    Me.ContextMenuStrip1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents BottomPanel As System.Windows.Forms.Panel
  Friend WithEvents TopPanel As System.Windows.Forms.Panel
  Friend WithEvents ListViewControl As Components.GroupListViewControl
  Friend WithEvents GroupCombo As Components.ImageComboBox
  Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents miNewBookmark As System.Windows.Forms.ToolStripMenuItem
  Private label1 As System.Windows.Forms.Label
  Private FileNameColumn As System.Windows.Forms.ColumnHeader
  Friend WithEvents ComboImages As System.Windows.Forms.ImageList
  Friend WithEvents ListImages As System.Windows.Forms.ImageList

End Class
End Namespace
