' Defines whether the custom tab control's tabs sit at the top or bottom.
#Region " Imports "

Imports System.ComponentModel

#End Region

Namespace Gui.Controls.CustomTabControl

    <Description("Gets or sets the specified alignment for the control.")> _
    Public Enum TabAlignment
        Top = 0
        Bottom = 1
    End Enum

End Namespace
