' Draws an integer percentage as a progress bar inside a grid image cell. GetFormattedValue gives
' the inherited image cell a 1x1 bitmap, so the base Paint draws only background and borders. The
' overriding Paint then draws over that. For a positive value it draws a gradient bar sized to the
' fraction of the cell width, a two-tone edge and the "N%" text. For zero or less it draws only
' the text.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Namespace Gui.Components
''' <summary>
''' http://www.codeproject.com/KB/grid/progresscolumn.aspx
''' PS: there is an updated version of the custom cell implementation CustomProgressBarCell all you need to do is 
''' replace drawing method first cs file in VB to VB like so:
''' </summary>
Public Class DataGridViewProgressCell
    Inherits DataGridViewImageCell

    Private components As System.ComponentModel.IContainer

    Private percent As Integer = 50
    Private m_color As Color = Color.White
    Private highAlpha As Integer = 240
    Private lowAlpha As Integer = 0
    Private m_angle As Single = 90

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()

        ' The cell holds a whole percentage.
        Me.ValueType = GetType(Integer)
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


    ''' <summary>
    ''' Return a 1x1 bitmap so no image is painted by DataGridViewImageCell
    ''' </summary>
    Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, _
                   ByVal valueTypeConverter As TypeConverter, ByVal formattedValueTypeConverter As TypeConverter, _
                   ByVal context As DataGridViewDataErrorContexts) As Object
        ' Static keeps one bitmap for this cell object, created on the first call and returned on
        ' every later one, so formatting allocates nothing per paint.
        Static RETVAL As New Bitmap(1, 1, Imaging.PixelFormat.Format32bppArgb)
        Return RETVAL
    End Function

    ''' <summary>
    ''' Paint progress bar based on the value of percent
    ''' </summary>
    Protected Overrides Sub Paint(ByVal g As Graphics, ByVal clipBounds As Rectangle, _
                                  ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, _
                                  ByVal cellState As DataGridViewElementStates, ByVal value As Object, _
                                  ByVal formattedValue As Object, ByVal errorText As String, _
                                  ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, _
                                  ByVal paintParts As DataGridViewPaintParts)
        ' paint the value's percent completion in the cell
        Dim percent As Integer = CInt(value)
        ' The whole percentage becomes a fraction, for example 75 becomes 0.75, which scales the
        ' bar width below.
        Dim part As Single = CSng(percent / 100.0)
        Dim bkBrush As Brush = New SolidBrush(cellStyle.BackColor)
        Dim fgBrush As Brush = New SolidBrush(Color.Blue)
        ' The base image cell paints first so the bar, border lines and text land on top of its
        ' background.
        MyBase.Paint(g, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

        If part > 0 Then
            ' The bar is inset 2 px on each side. At 75% of a 100 px wide cell the width is 75 - 4
            ' = 71 px, and the height is the cell height minus 4.
            Dim width As Integer = Convert.ToInt32((part * cellBounds.Width) - 4)
            Dim height As Integer = cellBounds.Height - 4
            ' Small fractions of narrow cells give a non-positive width, for example 3% of 100 px
            ' gives -1. The method then returns early, so neither the bar nor the percentage text
            ' is drawn.
            If width <= 0 OrElse height <= 0 Then
                bkBrush.Dispose()
                fgBrush.Dispose()
                Return
            End If

            Dim rectBar As New Rectangle(cellBounds.X + 2, cellBounds.Y + 2, width, height)

            ' The gradient runs from a pale colour to amber at a 50 degree angle across the bar
            ' rectangle.
            Dim gradientBrush As LinearGradientBrush = New LinearGradientBrush(rectBar, Color.LemonChiffon, Color.FromArgb(242, 189, 45), 50, False)

            ' This fills the same rectangle as rectBar, using the same 2 px inset and width
            ' formula.
            g.FillRectangle(gradientBrush, cellBounds.X + 2, cellBounds.Y + 2, _
                Convert.ToInt32((part * cellBounds.Width) - 4), cellBounds.Height - 4)
            gradientBrush.Dispose()

            Dim rectCell As Rectangle = cellBounds
            Dim rectCellBorder As New Rectangle(cellBounds.X, cellBounds.Y, cellBounds.Width - 1, cellBounds.Height - 1)

            Dim penLightBorder As New Pen(SystemColors.ControlLightLight, 1)
            Dim penHeavyBorder As New Pen(SystemColors.ControlDark, 1)

            rectCellBorder.Inflate(1, 1)

            ' The top and left edges use the light system colour and the bottom and right edges
            ' use the dark one, which gives the cell a raised look.
            g.DrawLine(penLightBorder, rectCell.X, rectCell.Y, rectCell.Right - 1, rectCell.Y)
            g.DrawLine(penLightBorder, rectCell.X, rectCell.Y, rectCell.X, rectCell.Bottom - 1)
            g.DrawLine(penHeavyBorder, rectCell.X, rectCell.Bottom, rectCell.Right, rectCell.Bottom)
            g.DrawLine(penHeavyBorder, rectCell.Right, rectCell.Y, rectCell.Right, rectCell.Bottom)
            penLightBorder.Dispose()
            penHeavyBorder.Dispose()

            ' The text starts 6 px in and 2 px down, drawn in blue over the bar.
            g.DrawString(percent.ToString + "%", cellStyle.Font, fgBrush, cellBounds.X + 6, cellBounds.Y + 2)

        Else
            ''make it consistent with regular cell display
            If Me.DataGridView.CurrentCell IsNot Nothing AndAlso Me.DataGridView.CurrentCell.RowIndex = rowIndex Then
                ' On the row that holds the current cell, the text uses the selection fore colour
                ' so it reads against the selection highlight.
                g.DrawString(percent.ToString + "%", cellStyle.Font, New SolidBrush(cellStyle.SelectionForeColor), cellBounds.X + 6, cellBounds.Y + 2)
            Else
                g.DrawString(percent.ToString + "%", cellStyle.Font, fgBrush, cellBounds.X + 6, cellBounds.Y + 2)
            End If

        End If
        ' Both brushes are disposed on this path as well as on the early return above.
        bkBrush.Dispose()
        fgBrush.Dispose()
    End Sub

End Class
End Namespace
