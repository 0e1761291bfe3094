Namespace Gui.Forms
''' <summary>
''' Asks for a bookmark's name, URL and notes; BookmarkGrid fills and reads the text boxes. OK
''' returns DialogResult.OK, Cancel or closing returns DialogResult.Cancel.
''' </summary>
Public Class FrmBookmark

End Class
End Namespace
