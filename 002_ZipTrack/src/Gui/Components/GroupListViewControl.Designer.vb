Namespace Gui.Components
Partial Public Class GroupListViewControl
    Inherits ListView
    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer = Nothing

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New ComponentModel.Container()
        Me.m_imageList = New System.Windows.Forms.ImageList(Me.components)
        Me.FileNameColumn = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'FileNameColumn
        '
        Me.FileNameColumn.Text = "File Name"
        Me.FileNameColumn.Width = 233
        '
        'GroupListViewControl
        '
        Me.AllowDrop = True
        Me.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BackColor = System.Drawing.Color.White
        Me.MultiSelect = False
        Me.FullRowSelect = True
        Me.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FileNameColumn})
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(6, 4)
        Me.Name = "GroupListViewControl"
        Me.Size = New System.Drawing.Size(237, 215)
        Me.UseCompatibleStateImageBehavior = False
        Me.View = System.Windows.Forms.View.Details
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents m_imageList As ImageList
    Private FileNameColumn As System.Windows.Forms.ColumnHeader
End Class
End Namespace
