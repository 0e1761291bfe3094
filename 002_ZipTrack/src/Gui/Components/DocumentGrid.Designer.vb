Namespace Gui.Components
Partial Class DocumentGrid
    Inherits DataGridView

    Private components As System.ComponentModel.IContainer

    Friend SpaceColumn As DataGridViewTextBoxColumn
    Friend DocumentIDColumn As DataGridViewImageColumn
    Friend VersionColumn As DataGridViewTextBoxColumn
    Friend DocumentNameColumn As DataGridViewTextBoxColumn
    Friend PercentColumn As DataGridViewProgressColumn
    Friend FileDateColumn As DataGridViewTextBoxColumn
    Friend FileSizeColumn As DataGridViewTextBoxColumn
    Friend CommentColumn As DataGridViewTextBoxColumn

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim dataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SpaceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DocumentIDColumn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.VersionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DocumentNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PercentColumn = New ZipTrack.Gui.Components.DataGridViewProgressColumn()
        Me.FileDateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FileSizeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CommentColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SuspendLayout()
        '
        'AlternatingRowsDefaultCellStyle
        '
        dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dataGridViewCellStyle5.BackColor = System.Drawing.Color.LemonChiffon
        dataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        dataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("en-US")
        Me.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle5
        '
        'RowsDefaultCellStyle
        '
        dataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("en-US")
        dataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        dataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        dataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("en-US")
        Me.RowsDefaultCellStyle = dataGridViewCellStyle6
        '
        'Me.SpaceColumn
        '
        dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        dataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("en-US")
        dataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(4, 4, 2, 2)
        dataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.SpaceColumn.DefaultCellStyle = dataGridViewCellStyle2
        Me.SpaceColumn.HeaderText = ""
        Me.SpaceColumn.Name = "SpacerColumn"
        Me.SpaceColumn.ReadOnly = True
        Me.SpaceColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SpaceColumn.Width = 25
        '
        'Me.DocumentIDColumn
        '
        Me.DocumentIDColumn.DataPropertyName = "DocumentID"
        Me.DocumentIDColumn.DefaultCellStyle = dataGridViewCellStyle2
        Me.DocumentIDColumn.HeaderText = ""
        Me.DocumentIDColumn.Name = "DocumentID"
        Me.DocumentIDColumn.ReadOnly = True
        Me.DocumentIDColumn.Width = 34
        '
        'Me.VersionColumn
        '
        dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        dataGridViewCellStyle1.Format = "ddd M/dd"
        dataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("en-US")
        dataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(2, 2, 4, 2)
        Me.VersionColumn.DataPropertyName = "Version"
        Me.VersionColumn.DefaultCellStyle = dataGridViewCellStyle6
        Me.VersionColumn.HeaderText = "Version"
        Me.VersionColumn.Name = "VersionColumn"
        Me.VersionColumn.ReadOnly = True
        Me.VersionColumn.Width = 100
        '
        'Me.DocumentNameColumn
        '
        Me.DocumentNameColumn.DataPropertyName = "Name"
        Me.DocumentNameColumn.DefaultCellStyle = dataGridViewCellStyle6
        Me.DocumentNameColumn.HeaderText = "Name"
        Me.DocumentNameColumn.Name = "DocumentNameColumn"
        Me.DocumentNameColumn.ReadOnly = True
        Me.DocumentNameColumn.Width = 205
        '
        'Me.PercentColumn
        '
        Me.PercentColumn.DataPropertyName = "Percentage"
        Me.PercentColumn.HeaderText = "%"
        Me.PercentColumn.Name = "PercentColumn"
        Me.PercentColumn.ReadOnly = True
        Me.PercentColumn.Width = 75
        '
        'Me.FileDateColumn
        '
        Me.FileDateColumn.DataPropertyName = "FileDate"
        Me.FileDateColumn.DefaultCellStyle = dataGridViewCellStyle1
        Me.FileDateColumn.HeaderText = "File Date"
        Me.FileDateColumn.Name = "FileDateColumn"
        Me.FileDateColumn.ReadOnly = True
        Me.FileDateColumn.Width = 85
        '
        'Me.FileSizeColumn
        '
        Me.FileSizeColumn.DataPropertyName = "FileSize"
        Me.FileSizeColumn.DefaultCellStyle = dataGridViewCellStyle6
        Me.FileSizeColumn.HeaderText = "File Size"
        Me.FileSizeColumn.Name = "FileSizeColumn"
        Me.FileSizeColumn.ReadOnly = True
        Me.FileSizeColumn.Width = 65
        '
        'CommentColumn
        '
        Me.CommentColumn.DataPropertyName = "Comment"
        Me.CommentColumn.DefaultCellStyle = dataGridViewCellStyle6
        Me.CommentColumn.HeaderText = "Comment"
        Me.CommentColumn.Name = "CommentColumn"
        Me.CommentColumn.ReadOnly = True
        Me.CommentColumn.Width = 85
        '
        'DocumentGrid
        '
        Me.Columns.Add(Me.SpaceColumn)
        Me.Columns.Add(Me.DocumentIDColumn)
        Me.Columns.Add(Me.DocumentNameColumn)
        Me.Columns.Add(Me.PercentColumn)
        Me.Columns.Add(Me.FileDateColumn)
        Me.Columns.Add(Me.FileSizeColumn)
        Me.Columns.Add(Me.CommentColumn)
        Me.Columns.Add(Me.VersionColumn)
        dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        dataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        dataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("en-US")
        Me.EnableHeadersVisualStyles = False
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.ReadOnly = True
        Me.RowHeadersVisible = False
        Me.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Size = New System.Drawing.Size(385, 274)
        Me.AllowUserToAddRows = False
        Me.AllowUserToDeleteRows = False
        Me.AllowUserToResizeRows = False
        Me.AutoGenerateColumns = False
        Me.AllowUserToOrderColumns = False
        Me.BackgroundColor = System.Drawing.Color.Gray
        Me.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle4
        Me.MultiSelect = False
        Me.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Name = "DocumentGrid"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
