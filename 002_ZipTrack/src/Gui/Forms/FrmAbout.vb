Namespace Gui.Forms
''' <summary>
''' Shows the product name, version and copyright that the assembly's attributes carry.
''' </summary>
Public Class FrmAbout

    Private Sub FrmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With My.Application.Info
            Me.Text = "About " & .ProductName
            labProduct.Text = .ProductName
            labVersion.Text = "Version " & .Version.ToString
            labCopyright.Text = .Copyright
        End With
    End Sub

End Class
End Namespace
