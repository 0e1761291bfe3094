Imports System.ComponentModel
Namespace Gui.Components
''' <summary>
''' http://www.codeproject.com/KB/grid/progresscolumn.aspx
''' PS: there is an updated version of the custom cell implementation CustomProgressBarCell all you need to do is 
''' replace drawing method first cs file in VB to VB like so:
''' </summary>
Public Class DataGridViewProgressColumn
    Inherits DataGridViewImageColumn

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As IContainer)
        ' MyClass.New runs this class's own parameterless constructor, which creates the
        ' components container and the cell template.
        MyClass.New()

        If container IsNot Nothing Then
            ' Adding the column to the container lets the container dispose it together with its
            ' other components.
            container.Add(Me)
        End If
        Me.CellTemplate = New DataGridViewProgressCell

    End Sub

    ' Not strictly necessary, but the designer uses it. If 
    ' you have other constructors In your Class, remember To
    ' call this one from them.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()

        ' Every cell the column creates is cloned from this template, so all of them paint as
        ' progress bars.
        Me.CellTemplate = New DataGridViewProgressCell
    End Sub


    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub
End Class
End Namespace
