' Names the kinds of change a tab strip item can report.
Namespace Gui.Components
Public Enum TabStripItemChangeTypes
    Added
    Removed
    Changed
    SelectionChanged
End Enum

End Namespace
