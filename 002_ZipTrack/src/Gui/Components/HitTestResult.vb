' Names the regions a tab strip hit test can report, including none.
Namespace Gui.Components
Public Enum HitTestResult
    CloseButton
    MenuGlyph
    TabItem
    None
End Enum

End Namespace
