Namespace Gui.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentsControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DocumentsControl))
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.TabStrip1 = New ZipTrack.Gui.Components.TabStrip
        Me.tabContent = New ZipTrack.Gui.Components.TabStripItem
        Me.CodeControl1 = New ZipTrack.Gui.Controls.CodeControl
        Me.tabComment = New ZipTrack.Gui.Components.TabStripItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.TabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabStrip1.SuspendLayout()
        Me.tabContent.SuspendLayout()
        Me.tabComment.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.SplitContainer2.Panel1.Padding = New System.Windows.Forms.Padding(3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TabStrip1)
        Me.SplitContainer2.Size = New System.Drawing.Size(707, 630)
        Me.SplitContainer2.SplitterDistance = 294
        Me.SplitContainer2.TabIndex = 1
        '
        'TabStrip1
        '
        Me.TabStrip1.AlwaysShowClose = False
        Me.TabStrip1.Controls.Add(Me.tabContent)
        Me.TabStrip1.Controls.Add(Me.tabComment)
        Me.TabStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabStrip1.Items.AddRange(New ZipTrack.Gui.Components.TabStripItem() {Me.tabContent, Me.tabComment})
        Me.TabStrip1.Location = New System.Drawing.Point(0, 0)
        Me.TabStrip1.Name = "TabStrip1"
        Me.TabStrip1.SelectedItem = Me.tabContent
        Me.TabStrip1.Size = New System.Drawing.Size(707, 332)
        Me.TabStrip1.TabIndex = 0
        Me.TabStrip1.Text = "TabStrip1"
        '
        'tabContent
        '
        Me.tabContent.CanClose = False
        Me.tabContent.Controls.Add(Me.CodeControl1)
        Me.tabContent.Image = CType(resources.GetObject("tabContent.Image"), System.Drawing.Image)
        Me.tabContent.IsDrawn = True
        Me.tabContent.Name = "tabContent"
        Me.tabContent.Selected = True
        Me.tabContent.Size = New System.Drawing.Size(705, 311)
        Me.tabContent.TabIndex = 0
        Me.tabContent.Title = "Content"
        '
        'CodeControl1
        '
        Me.CodeControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CodeControl1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodeControl1.Location = New System.Drawing.Point(0, 0)
        Me.CodeControl1.Name = "CodeControl1"
        Me.CodeControl1.Size = New System.Drawing.Size(705, 311)
        Me.CodeControl1.TabIndex = 0
        '
        'tabComment
        '
        Me.tabComment.CanClose = False
        Me.tabComment.Controls.Add(Me.Label1)
        Me.tabComment.Controls.Add(Me.txtComment)
        Me.tabComment.Image = CType(resources.GetObject("tabComment.Image"), System.Drawing.Image)
        Me.tabComment.IsDrawn = True
        Me.tabComment.Name = "tabComment"
        Me.tabComment.Size = New System.Drawing.Size(705, 311)
        Me.tabComment.TabIndex = 1
        Me.tabComment.Title = "Comments"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 14)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Document Comments"
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtComment.Location = New System.Drawing.Point(6, 30)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtComment.Size = New System.Drawing.Size(573, 270)
        Me.txtComment.TabIndex = 0
        '
        'DocumentsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer2)
        Me.Name = "DocumentsControl"
        Me.Size = New System.Drawing.Size(707, 630)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.TabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabStrip1.ResumeLayout(False)
        Me.tabContent.ResumeLayout(False)
        Me.tabComment.ResumeLayout(False)
        Me.tabComment.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabStrip1 As ZipTrack.Gui.Components.TabStrip
    Friend WithEvents tabContent As ZipTrack.Gui.Components.TabStripItem
    Friend WithEvents CodeControl1 As ZipTrack.Gui.Controls.CodeControl
    Friend WithEvents tabComment As ZipTrack.Gui.Components.TabStripItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox


End Class
End Namespace
