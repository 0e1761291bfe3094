' Builds a closed rounded-rectangle outline as a GraphicsPath for drawing or filling.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Class DrawingUtils

  ''' <summary>
  ''' Corners are added clockwise from the top-left, each arc in a square of side radius*2. For a
  ''' 100x50 rect at 0,0 with radius 10, the first arc sits in 0,0,20,20 sweeping 180 to 270
  ''' degrees, and the top edge runs from x 10 to 90. The caller owns and disposes the path.
  ''' </summary>
  Friend Shared Function GetRoundedRectangle(ByVal rect As RectangleF, ByVal radius As Single) As GraphicsPath
    Dim gp As New GraphicsPath

    gp.AddArc(New RectangleF(rect.Location, New SizeF(radius * 2, radius * 2)), 180, 90)
    gp.AddLine(rect.Left + radius, rect.Y, rect.Right - radius, rect.Top)
    gp.AddArc(New RectangleF(New PointF(rect.Right - (radius * 2), rect.Top), New SizeF(radius * 2, radius * 2)), 270, 90)
    gp.AddLine(rect.Right, rect.Top + (radius * 2), rect.Right, rect.Bottom - (radius * 2))
    gp.AddArc(New RectangleF(New PointF(rect.Right - (radius * 2), rect.Bottom - (radius * 2)), New SizeF(radius * 2, radius * 2)), 360, 90)
    gp.AddLine(rect.Right - radius, rect.Bottom, rect.Left + radius, rect.Bottom)
    gp.AddArc(New RectangleF(New PointF(rect.Left, rect.Bottom - (radius * 2)), New SizeF(radius * 2, radius * 2)), 90, 90)
    gp.AddLine(rect.Left, rect.Bottom - (radius * 2), rect.Left, rect.Top + (radius * 2))
    gp.CloseAllFigures()

    Return (gp)
  End Function

End Class
