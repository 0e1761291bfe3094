' Defines two flow directions for the custom tab control, with explicit values zero and two.
#Region " Imports "

Imports System.ComponentModel

#End Region

Namespace Gui.Controls.CustomTabControl

    <Description("Gets or sets the specified direction for the control.")> _
    Public Enum FlowDirection
        LeftToRight = 0
        RightToLeft = 2
    End Enum

End Namespace
