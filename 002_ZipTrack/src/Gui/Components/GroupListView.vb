' Owner-drawn list view whose rows are GroupListViewItem entries, each carrying a numeric ID,
' shown under fixed date-range group headers that Reload rebuilds. Mouse movement picks a single
' hovered item, sets its Focused flag and invalidates only that row's strip. OnDrawItem then
' paints the flag as a rounded orange gradient, and paints selection as a dotted outline. Column
' headers are painted by hand, with a hover tint and a coloured underline. The hovered item is
' kept in m_mouseOverItem, which OnMouseMove and OnMouseLeave keep in step with each item's
' Focused flag.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace Gui.Components
Partial Public Class GroupListViewControl
    Inherits ListView
    Private m_checking As Boolean = False
    Friend WithEvents m_mouseOverItem As GroupListViewItem
    Private m_mouseArgs As MouseEventArgs
    Private m_suppressCheck As Boolean

    ''' <summary>
    ''' The 29 headers run in time order from the far past to the far future. The weekday names
    ''' appear twice: once for the past week before Yesterday, and once for the coming week after
    ''' Tomorrow. Reload adds the groups in this order, so each duplicated name becomes a separate
    ''' group.
    ''' </summary>
    Private Shared ReadOnly GroupNames() As String = New String() {"Older", "Last month", "4 weeks ago", "3 weeks ago", "2 weeks ago", "Last week", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "Sunday", _
                                                                   "Yesterday", "Today", "Tomorrow", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "Sunday", "Next week", "In 2 weeks", "In 3 weeks", "In 4 weeks", "Next month", "Newer"}

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Owner drawing sends all header and item painting through the overrides below.
        MyBase.OwnerDraw = True
    End Sub

    ''' <summary>
    ''' Linear scan that returns the first GroupListViewItem whose Name equals uniqueName, or
    ''' Nothing. The check compares exact types, so items of any other type, subclasses included,
    ''' are skipped.
    ''' </summary>
    Private Function FindItem(ByVal uniqueName As String) As GroupListViewItem
        For Each item As ListViewItem In Me.Items
            If item.GetType() Is GetType(GroupListViewItem) Then
                Dim gi As GroupListViewItem = DirectCast(item, GroupListViewItem)
                If gi.Name = uniqueName Then
                    Return gi
                End If
            End If
        Next
        Return Nothing
    End Function

#Region " Base List View Overrides "
    Protected Overrides Sub OnDrawColumnHeader(ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs)
        e.DrawDefault = False
        Dim bgBrush As Brush
        Dim borderBrush As Brush
        Dim bgColor As Color = Color.White
        Dim bgHighlightColor As Color = SystemColors.ButtonHighlight
        Dim borderDarkColor As Color = SystemColors.InactiveBorder
        Dim borderHighlightColor As Color = Color.FromArgb(227, 145, 79)
        Dim headerBounds As RectangleF = RectangleF.Empty
        ' Hover is read from the live cursor position at paint time, so the tint only changes when
        ' the header is repainted.
        Dim pt As Point = Me.PointToClient(Control.MousePosition)
        Dim mouseover As Boolean = e.Bounds.Contains(pt)
        If (mouseover) Then
            bgBrush = New SolidBrush(bgHighlightColor)
        Else
            bgBrush = New SolidBrush(bgColor)
        End If
        e.Graphics.FillRectangle(bgBrush, e.Bounds)
        Dim sizeF As SizeF = e.Graphics.MeasureString(e.Header.Text, Font)
        Select Case e.Header.TextAlign
            Case HorizontalAlignment.Left
                ' The vertical offset is half the leftover height; for example, a 24 px header
                ' with 14 px text gives y = 5.
                headerBounds = New RectangleF(4 + e.Bounds.Left, (e.Bounds.Height - sizeF.Height) / 2, sizeF.Width, sizeF.Height)
            Case HorizontalAlignment.Center
                ' Example: a header with Left 100 and Width 80, holding text 40 px wide, gives x =
                ' (80 - 40) / 2 + 100 = 120, which leaves 20 px on each side.
                headerBounds = New RectangleF((e.Bounds.Width - sizeF.Width) / 2 + e.Bounds.Left, (e.Bounds.Height - sizeF.Height) / 2, sizeF.Width, sizeF.Height)
            Case HorizontalAlignment.Right
                ' Text ends 4 px inside the right edge, as Left starts 4 px inside the left one.
                headerBounds = New RectangleF(e.Bounds.Width - sizeF.Width - 4 + e.Bounds.Left, _
                                              (e.Bounds.Height - sizeF.Height) / 2, sizeF.Width, sizeF.Height)
        End Select
        e.Graphics.DrawString(e.Header.Text, Font, System.Drawing.Brushes.Black, headerBounds)
        Dim borderHighlightBrush As Brush = New SolidBrush(SystemColors.Highlight)
        If (mouseover) Then
            borderBrush = New SolidBrush(borderHighlightColor)
        Else
            borderBrush = New SolidBrush(borderDarkColor)
        End If
        ' The separator is drawn only on headers that are not hovered, 2 px in from the right
        ' edge. It runs from 20% of the height down to a third above the bottom; a 24 px header
        ' spans y 4.8 to 16.
        If Not (mouseover) Then
            Using separatorPen As New Pen(borderHighlightBrush, 1.25F)
                e.Graphics.DrawLine(separatorPen, (e.Bounds.Right - 2), CSng(e.Bounds.Top + (0.2F * e.Bounds.Height)), _
                                 e.Bounds.Right - 2, (e.Bounds.Bottom - e.Bounds.Height \ 3))
            End Using
        End If
        'bottom last highlight
        Using bottomPen As New Pen(borderBrush, 2.0F)
            ' Two-pixel underline along the header's last row, orange when hovered and the
            ' inactive-border colour otherwise.
            e.Graphics.DrawLine(bottomPen, e.Bounds.Left, (e.Bounds.Bottom - 1), e.Bounds.Right, (e.Bounds.Bottom - 1))
        End Using
        ' All three brushes are created on every call, so they are disposed here.
        bgBrush.Dispose()
        borderBrush.Dispose()
        borderHighlightBrush.Dispose()
        MyBase.OnDrawColumnHeader(e)
    End Sub

    ''' <summary>
    ''' Draws items
    ''' </summary>
    ''' <param name="e">Contains the item to draw</param>
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawListViewItemEventArgs)
        Try
            ' Every row is treated as a GroupListViewItem. Any exception in this body, a failed
            ' cast included, leaves that row unpainted instead of propagating.
            Dim myItem As GroupListViewItem = CType(e.Item, GroupListViewItem)

            ' Focused is the hover flag set by OnMouseMove, not keyboard focus. The highlight
            ' spans the full client width from x = 0, whatever the column layout.
            If (myItem.Focused) Then
                Dim focusPen As Pen = New Pen(Color.FromArgb(255, 171, 63), 1.0F)
                ' The gradient runs top to bottom from BackColor to orange. Its rectangle is 4 px
                ' taller than the rounded path, so the fill stops short of full orange inside the
                ' row.
                Dim focusBackgroundBrush As Brush = New LinearGradientBrush(New RectangleF(0, myItem.Bounds.Y, ClientRectangle.Width - 1, myItem.Bounds.Height + 3), BackColor, Color.FromArgb(255, 171, 63), 90.0F)
                Dim itemPath As GraphicsPath = DrawingUtils.GetRoundedRectangle(New RectangleF(0, myItem.Bounds.Y, ClientRectangle.Width - 1, myItem.Bounds.Height - 1), 1.5F)

                e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic
                e.Graphics.SmoothingMode = SmoothingMode.HighQuality
                e.Graphics.FillPath(focusBackgroundBrush, itemPath)
                e.Graphics.DrawPath(focusPen, itemPath)
                focusPen.Dispose()
                focusBackgroundBrush.Dispose()
                itemPath.Dispose()
            End If

            Dim stringFormat As StringFormat = New StringFormat()
            stringFormat.Alignment = StringAlignment.Near
            stringFormat.LineAlignment = StringAlignment.Center
            stringFormat.Trimming = StringTrimming.EllipsisCharacter
            ' The text box height is the font's line height in device pixels, rounded up.
            Dim itemHeight As Integer = CInt(Math.Ceiling(Font.GetHeight(e.Graphics.DpiY)))

            ' Centres that box in the row; for example, a 20 px row with a 13 px line gives
            ' floor(7 / 2) = 3 px down.
            Dim itemTop As Integer = CInt(Math.Floor((myItem.Bounds.Height - itemHeight) / 2))
            ' StateImageList must be set before any row paints, because its image width becomes
            ' the text indent whether or not it holds images.
            Dim imageSize As Size = Me.StateImageList.ImageSize
            Dim textPosition As Point = New Point(imageSize.Width + myItem.Bounds.Location.X, myItem.Bounds.Location.Y + itemTop)

            ' The text starts one image width right of the item and the box is boundsWidth + 40 -
            ' imageWidth wide, so it ends 40 px past the item's right edge before ellipsis
            ' trimming.
            Dim drawRectangle As Rectangle = New Rectangle(textPosition, New Size(myItem.Bounds.Width + 40 - imageSize.Width, itemHeight))

            If StateImageList.Images.Count > 0 Then
                Dim rect As Rectangle = myItem.Bounds
                ' Uses ImageIndex when it is positive and image 0 otherwise, so a negative index
                ' still draws the first image.
                Dim index As Integer = 0
                If myItem.ImageIndex > index Then
                    index = myItem.ImageIndex
                End If
                e.Graphics.DrawImage(StateImageList.Images(index), rect.Left, rect.Top)
            End If

            e.Graphics.DrawString(myItem.Text, Font, SystemBrushes.MenuText, drawRectangle, stringFormat)


            If e.Item.Selected Then
                ' The selection outline is a dotted rectangle inset 1 px within the full client
                ' width, drawn over the text and any hover fill.
                Dim rec As New Rectangle(1, myItem.Bounds.Y + 1, Me.ClientRectangle.Width - 2, myItem.Bounds.Height - 2)
                Dim drawerLine As New Pen(Color.Black, 1.0F)
                drawerLine.DashStyle = DashStyle.Dot
                e.Graphics.DrawRectangle(drawerLine, rec)
                drawerLine.Dispose()
            End If
            stringFormat.Dispose()

        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        ' Clears hover when the cursor leaves the control, repainting only the old row's strip.
        If m_mouseOverItem IsNot Nothing Then
            m_mouseOverItem.Focused = False
            Me.Invalidate(New Rectangle(Me.ClientRectangle.Left, m_mouseOverItem.Bounds.Y, Me.ClientRectangle.Width, m_mouseOverItem.Bounds.Height))
            m_mouseOverItem = Nothing
        End If
    End Sub

    ' Set the currently focused item ...
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        Dim hit As ListViewItem = GetItemAt(e.X, e.Y)

        ' Empty space under the cursor changes nothing, so the last hovered row keeps its
        ' highlight until another row is entered or the cursor leaves the control.
        If hit IsNot Nothing AndAlso hit.GetType() Is GetType(GroupListViewItem) Then
            Dim myItem As GroupListViewItem = CType(hit, GroupListViewItem)
            ' On the first hover, only the new row is flagged and repainted.
            If (m_mouseOverItem Is Nothing) Then
                m_mouseOverItem = myItem
                myItem.Focused = True
                Me.Invalidate(New Rectangle(Me.ClientRectangle.Left, myItem.Bounds.Y, Me.ClientRectangle.Width, myItem.Bounds.Height))
            ElseIf Not (m_mouseOverItem.Equals(myItem)) Then
                m_mouseOverItem.Focused = False
                Me.Invalidate(New Rectangle(Me.ClientRectangle.Left, m_mouseOverItem.Bounds.Y, Me.ClientRectangle.Width, m_mouseOverItem.Bounds.Height))
                m_mouseOverItem = myItem
                myItem.Focused = True
                Me.Invalidate(New Rectangle(Me.ClientRectangle.Left, myItem.Bounds.Y, Me.ClientRectangle.Width, myItem.Bounds.Height))
            End If
        End If
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ' Invalidate(True) also repaints child controls; a width change moves the edge of every
        ' full-width hover and selection box.
        Me.Invalidate(True)
    End Sub
#End Region

    ''' <summary>
    ''' Removes all groups, then adds one per GroupNames entry in array order.
    ''' </summary>
    Public Sub Reload()
        'Clean the groups
        Me.Groups.Clear()

        'Add the groups
        For Each group As String In GroupNames
            Me.Groups.Add(New ListViewGroup(group))
        Next
    End Sub

End Class

''' <summary>
''' List row that keeps the numeric ID passed as ArchiveID and exposes it read-only as PrimaryID.
''' </summary>
Friend Class GroupListViewItem
    Inherits ListViewItem
    Private _PrimaryID As Integer = -1
    Public ReadOnly Property PrimaryID() As Integer
        Get
            Return _PrimaryID
        End Get
    End Property

    Public Sub New(ByVal text As String, ByVal ArchiveID As Integer)
        MyBase.New(text)
        ' Starts at image 0, the same index OnDrawItem falls back to.
        Me.ImageIndex = 0
        _PrimaryID = ArchiveID
    End Sub

    ''' <summary>
    ''' Returns the row's text, so string conversions show the caption instead of the type name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Text
    End Function
End Class
End Namespace
