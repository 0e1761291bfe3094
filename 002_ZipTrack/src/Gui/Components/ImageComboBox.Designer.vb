Namespace Gui.Components
Partial Public Class ImageComboBox
    Inherits System.Windows.Forms.ComboBox

    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        MyBase.DrawMode = DrawMode.OwnerDrawFixed
        MyBase.DropDownStyle = ComboBoxStyle.DropDownList
        MyBase.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        MyBase.ItemHeight = 18
    End Sub
End Class
End Namespace
