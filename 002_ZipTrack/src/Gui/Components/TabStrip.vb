Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports ZipTrack.Common.Helpers

Namespace Gui.Components
''' <summary>
''' A row of headers, each with its item's Title and Image; a click on a header selects that item,
''' and only the selected item's controls show, below the headers.
''' </summary>
Public Class TabStrip
    Inherits Panel
    Implements ISupportInitialize

    ''' <summary>
    ''' The header row's height. The constructor reserves it as top padding, so the Fill-docked
    ''' items sit below the headers. GetHeaderBounds makes each header one pixel shorter, so its
    ''' DrawRectangle border (width+1 by height+1 pixels) ends on the band's last row.
    ''' </summary>
    Private Const HeaderHeight As Integer = 22

    Private ReadOnly m_Items As New TabStripItemCollection()
    ''' <summary>
    ''' Stays Nothing until a header is clicked, SelectedItem is set, or EndInit picks the first
    ''' item; while it is Nothing, every item is hidden.
    ''' </summary>
    Private m_SelectedItem As TabStripItem = Nothing

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        Padding = New Padding(0, HeaderHeight, 0, 0)
        ' Add, Insert and AddRange all end in the collection's InsertItem, so every added item
        ' passes through OnItemAdded.
        AddHandler m_Items.ItemAdded, AddressOf OnItemAdded
    End Sub

    Public Property AlwaysShowClose() As Boolean

    Public ReadOnly Property Items() As TabStripItemCollection
        Get
            Return m_Items
        End Get
    End Property

    Public Property SelectedItem() As TabStripItem
        Get
            Return m_SelectedItem
        End Get
        Set(ByVal value As TabStripItem)
            ' Selecting the current item again skips the loop over all items and the repaint.
            If value Is m_SelectedItem Then Return
            m_SelectedItem = value
            ' Selected also sets Visible, so this loop leaves only the chosen item showing.
            ' Setting Nothing, or an item not in Items, hides every item.
            For Each item As TabStripItem In m_Items
                item.Selected = item Is value
            Next
            Invalidate()
        End Set
    End Property

    Private Sub OnItemAdded(ByVal index As Integer, ByVal value As Object)
        Dim item As TabStripItem = CType(value, TabStripItem)
        item.Dock = DockStyle.Fill
        ' A new item stays hidden unless it is already the selected one; adding items never moves
        ' the selection.
        item.Selected = item Is m_SelectedItem
        ' An item that is already a child, such as one the designer added to Controls, is not
        ' added a second time.
        If Not Controls.Contains(item) Then Controls.Add(item)
        Invalidate()
    End Sub

    ''' <summary>
    ''' Headers are as wide as their image and title, left to right.
    ''' </summary>
    Private Function GetHeaderBounds(ByVal index As Integer) As Rectangle
        ' Each pass moves x past the previous header before measuring the current one. Titles
        ' measuring 40 and 60 with no images give header 0 at x 0, width 52, and header 1 at x 52,
        ' width 72. Every call measures all earlier titles again.
        Dim x As Integer = 0
        Dim width As Integer = 0
        For i As Integer = 0 To index
            x += width
            width = TextRenderer.MeasureText(m_Items(i).Title, Font).Width + 12
            ' The 20 extra pixels hold the 16-pixel image that OnPaint draws at offset 4.
            If m_Items(i).Image IsNot Nothing Then width += 20
        Next
        Return New Rectangle(x, 0, width, HeaderHeight - 1)
    End Function

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        For i As Integer = 0 To m_Items.Count - 1
            ' The loop does not stop at a match, but headers never overlap, so at most one
            ' matches. A click outside every header keeps the selection.
            If GetHeaderBounds(i).Contains(e.Location) Then SelectedItem = m_Items(i)
        Next
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        For i As Integer = 0 To m_Items.Count - 1
            Dim item As TabStripItem = m_Items(i)
            Dim bounds As Rectangle = GetHeaderBounds(i)
            ' Headers carry no state of their own; the fill follows each item's Selected flag,
            ' which the SelectedItem setter keeps in step.
            e.Graphics.FillRectangle(If(item.Selected, SystemBrushes.Window, SystemBrushes.Control), bounds)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, bounds)
            Dim textBounds As Rectangle = bounds
            If item.Image IsNot Nothing Then
                e.Graphics.DrawImage(item.Image, bounds.X + 4, bounds.Y + 3, 16, 16)
                ' The title is centred in what is left of the header once the 20-pixel image slot
                ' is taken off.
                textBounds = New Rectangle(bounds.X + 20, bounds.Y, bounds.Width - 20, bounds.Height)
            End If
            TextRenderer.DrawText(e.Graphics, item.Title, Font, textBounds, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        Next
    End Sub

    ''' <summary>
    ''' Nothing is needed before loading; the default selection is made in EndInit, once the
    ''' designer has added every item.
    ''' </summary>
    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    ''' <summary>
    ''' Selects the first item when the designer selected none.
    ''' </summary>
    Public Sub EndInit() Implements ISupportInitialize.EndInit
        If m_SelectedItem Is Nothing AndAlso m_Items.Count > 0 Then SelectedItem = m_Items(0)
    End Sub
End Class

''' <summary>
''' One page of the TabStrip; its controls show while it is selected.
''' </summary>
Public Class TabStripItem
    Inherits Panel

    ''' <summary>
    ''' Starts empty rather than Nothing, so MeasureText and DrawText have a string even before a
    ''' title is set.
    ''' </summary>
    Private m_Title As String = String.Empty

    Public Property CanClose() As Boolean = True
    Public Property Image() As Image
    Public Property IsDrawn() As Boolean

    Public Property Title() As String
        Get
            Return m_Title
        End Get
        Set(ByVal value As String)
            m_Title = value
            ' The parent repaints because a header's width follows its title. Before the item is
            ' added, no parent is repainted.
            If Parent IsNot Nothing Then Parent.Invalidate()
        End Set
    End Property

    Private m_Selected As Boolean = False

    Public Property Selected() As Boolean
        Get
            Return m_Selected
        End Get
        Set(ByVal value As Boolean)
            m_Selected = value
            ' The TabStrip relies on this link to Visible to show only the selected page.
            Visible = value
        End Set
    End Property
End Class

Public Class TabStripItemCollection
    Inherits Collection(Of TabStripItem)

    ''' <summary>
    ''' Raised after the base insert with the item's index and the item; only TabStrip handles it.
    ''' Removal and Clear raise nothing.
    ''' </summary>
    Friend Event ItemAdded As CollectionChange

    Public Sub AddRange(ByVal items() As TabStripItem)
        For Each item As TabStripItem In items
            Add(item)
        Next
    End Sub

    ''' <summary>
    ''' Collection(Of T) sends Add, Insert and AddRange here, so this is the single point where new
    ''' items are announced.
    ''' </summary>
    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TabStripItem)
        MyBase.InsertItem(index, item)
        RaiseEvent ItemAdded(index, item)
    End Sub
End Class

Public Class TabStripItemChangedEventArgs
    Inherits System.EventArgs
End Class

Public Class TabStripItemClosingEventArgs
    Inherits CancelEventArgs
End Class
End Namespace
