Namespace Gui.Components
Partial Class BookmarkGrid
    Inherits System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.SpacerColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BookmarkID = New System.Windows.Forms.DataGridViewImageColumn
        Me.BookmarkNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FileDateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FileSizeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NotesColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SpacerColumn
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("en-US")
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(4, 4, 2, 2)
        Me.SpacerColumn.DefaultCellStyle = DataGridViewCellStyle1
        Me.SpacerColumn.HeaderText = ""
        Me.SpacerColumn.Name = "SpacerColumn"
        Me.SpacerColumn.ReadOnly = True
        Me.SpacerColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SpacerColumn.Width = 25
        '
        'BookmarkID
        '
        Me.BookmarkID.DataPropertyName = "BookmarkID"
        Me.BookmarkID.DefaultCellStyle = DataGridViewCellStyle1
        Me.BookmarkID.HeaderText = ""
        Me.BookmarkID.Name = "BookmarkID"
        Me.BookmarkID.ReadOnly = True
        Me.BookmarkID.Width = 34
        '
        'BookmarkNameColumn
        '
        Me.BookmarkNameColumn.DataPropertyName = "Name"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("en-US")
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BookmarkNameColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.BookmarkNameColumn.HeaderText = "Name"
        Me.BookmarkNameColumn.Name = "BookmarkNameColumn"
        Me.BookmarkNameColumn.ReadOnly = True
        Me.BookmarkNameColumn.Width = 155
        '
        'FileDateColumn
        '
        Me.FileDateColumn.DataPropertyName = "Datestamp"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle3.Format = "ddd M/dd"
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("en-US")
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(2, 2, 4, 2)
        Me.FileDateColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.FileDateColumn.HeaderText = "Date"
        Me.FileDateColumn.Name = "FileDateColumn"
        Me.FileDateColumn.ReadOnly = True
        Me.FileDateColumn.Width = 85
        '
        'FileSizeColumn
        '
        Me.FileSizeColumn.DataPropertyName = "WebUrl"
        Me.FileSizeColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.FileSizeColumn.HeaderText = "Web Url"
        Me.FileSizeColumn.Name = "FileSizeColumn"
        Me.FileSizeColumn.ReadOnly = True
        Me.FileSizeColumn.Width = 300
        '
        'NotesColumn
        '
        Me.NotesColumn.DataPropertyName = "Notes"
        Me.NotesColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.NotesColumn.HeaderText = "Notes"
        Me.NotesColumn.Name = "NotesColumn"
        Me.NotesColumn.ReadOnly = True
        Me.NotesColumn.Width = 85
        '
        'BookmarkGrid
        '
        Me.AllowUserToAddRows = False
        Me.AllowUserToDeleteRows = False
        Me.AllowUserToResizeRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("en-US")
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.AutoGenerateColumns = False
        Me.BackgroundColor = System.Drawing.Color.Gray
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("en-US")
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SpacerColumn, Me.BookmarkID, Me.BookmarkNameColumn, Me.FileSizeColumn, Me.FileDateColumn, Me.NotesColumn})
        Me.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EnableHeadersVisualStyles = False
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.MultiSelect = False
        Me.ReadOnly = True
        Me.RowHeadersVisible = False
        Me.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Size = New System.Drawing.Size(385, 274)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend SpaceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend BookmarkIDColumn As System.Windows.Forms.DataGridViewImageColumn
    Friend BookmarkNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend FileDateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WebUrlColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend NotesColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SpacerColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BookmarkID As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents FileSizeColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
End Namespace
