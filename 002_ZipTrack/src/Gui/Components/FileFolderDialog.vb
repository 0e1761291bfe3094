Namespace Gui.Components
''' <summary>
''' Picks a file; FrmOpen takes the folder of the file picked, so it also picks a folder.
''' </summary>
Public Class FileFolderDialog
    Inherits System.ComponentModel.Component

    Private ReadOnly m_Dialog As New OpenFileDialog()

    Public ReadOnly Property Dialog() As OpenFileDialog
        Get
            Return m_Dialog
        End Get
    End Property

    Public Function ShowDialog() As DialogResult
        Return m_Dialog.ShowDialog()
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then m_Dialog.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
