' Supplies design-time behaviour for a TabControl. It hides the Font and ImeMode properties from
' the designer's property list. It also reports the control's tab pages as associated components,
' so designer operations on the control include its pages.
Imports System.Collections
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design

Namespace Gui.Designers
''' <summary>
''' Designer for the TabControl control
''' </summary>
Public Class TabControlDesigner
  Inherits ParentControlDesigner
  Private changeService As IComponentChangeService

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

  Protected Overrides Sub PreFilterProperties(ByVal properties As IDictionary)
    MyBase.PreFilterProperties(properties)

    properties.Remove("Font")
    properties.Remove("ImeMode")
  End Sub

  Public Overrides ReadOnly Property AssociatedComponents() As System.Collections.ICollection
    Get
      ' The tab pages are returned as the associated components, so the designer treats them as
      ' belonging to the TabControl.
      Return Me.Control.TabPages()
    End Get
  End Property

  Public Overridable ReadOnly Property Control() As TabControl
    Get
      ' Returns Nothing when the designed control is not a TabControl.
      Return TryCast(MyBase.Control, TabControl)
    End Get
  End Property
End Class
End Namespace
