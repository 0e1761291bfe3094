' Defines four named weight levels with explicit values two through five.
Namespace Gui.Controls.CustomTabControl

    Public Enum Weight
        Soft = 2
        Medium = 3
        Strong = 4
        Strongest = 5
    End Enum

End Namespace
