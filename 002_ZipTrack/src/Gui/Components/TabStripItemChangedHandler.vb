' Declares the callback signature that receives tab strip item change event arguments.
Imports ZipTrack.Gui.Components
Imports ZipTrack.Gui.Forms

Namespace Gui.Components
Public Delegate Sub TabStripItemChangedHandler(ByVal e As TabStripItemChangedEventArgs)
End Namespace
