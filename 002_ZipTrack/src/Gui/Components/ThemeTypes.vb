' Names the visual themes the tab components can be drawn in.
Namespace Gui.Components
Public Enum ThemeTypes
    WindowsXP
    Office2000
    Office2003
End Enum
End Namespace
