' Declares the callback signature that receives tab strip item closing event arguments.
Imports ZipTrack.Gui.Components
Imports ZipTrack.Gui.Forms

Namespace Gui.Components
Public Delegate Sub TabStripItemClosingHandler(ByVal e As TabStripItemClosingEventArgs)
End Namespace
