#Region " Imports "

Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D

#End Region

Namespace Gui.Controls.CustomTabControl

    ''' <summary>
    ''' A strip of tabs above its pages. Every page stays visible and docked under the
    ''' strip, so each hosted control is created and loaded with the window; selecting a page brings
    ''' it to the front.
    ''' </summary>
    Public Class TabControl
        Inherits Panel

#Region " Member Variables "

        ''' <summary>
        ''' Built in the constructor with this control as owner, so inserting a page can add it to
        ''' Controls and select it.
        ''' </summary>
        Private ReadOnly m_TabPages As TabPageCollection
        ''' <summary>
        ''' Nothing until the first page is inserted or SelectItem is called; OnPaint then draws
        ''' every tab as unselected.
        ''' </summary>
        Private m_SelectedPage As TabPage = Nothing
        ''' <summary>
        ''' With TabTop at 1, the default gives a top padding of 1 + 21 = 22 pixels.
        ''' </summary>
        Private m_TabHeight As Integer = 21
        Private m_TabTop As Integer = 1

#End Region

#Region " Constructors "

        ''' <summary>
        ''' The collection is made first because it needs Me. UpdatePadding then reserves the tab
        ''' band before any page is docked.
        ''' </summary>
        Public Sub New()
            m_TabPages = New TabPageCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            UpdatePadding()
        End Sub

#End Region

#Region " Properties "

        Public ReadOnly Property TabPages() As TabPageCollection
            Get
                Return m_TabPages
            End Get
        End Property

        ''' <summary>
        ''' Read-only; the selection changes only through SelectItem, which a tab click or the first
        ''' inserted page calls.
        ''' </summary>
        Public ReadOnly Property SelectedPage() As TabPage
            Get
                Return m_SelectedPage
            End Get
        End Property

        Public Property Alignment() As TabAlignment = TabAlignment.Top

        ''' <summary>
        ''' Both setters recompute Padding, so the Fill-docked pages move to stay below the band.
        ''' </summary>
        Public Property TabHeight() As Integer
            Get
                Return m_TabHeight
            End Get
            Set(ByVal value As Integer)
                m_TabHeight = value
                UpdatePadding()
            End Set
        End Property

        ''' <summary>
        ''' Space between the control's edge and the tabs.
        ''' </summary>
        Public Property TabTop() As Integer
            Get
                Return m_TabTop
            End Get
            Set(ByVal value As Integer)
                m_TabTop = value
                UpdatePadding()
            End Set
        End Property

        ''' <summary>
        ''' Of these appearance properties, OnPaint reads SmoothingMode, BackHighColor,
        ''' BackLowColor, BorderColor, BorderColorDisabled, ForeColorDisabled, TabBackHighColor and
        ''' TabBackHighColorDisabled.
        ''' </summary>
        Public Property TabsDirection() As FlowDirection = FlowDirection.LeftToRight
        Public Property SmoothingMode() As SmoothingMode = SmoothingMode.HighSpeed
        Public Property BackHighColor() As Color = Color.Transparent
        Public Property BackLowColor() As Color = Color.Transparent
        Public Property BorderColor() As Color = SystemColors.ControlDarkDark
        Public Property BorderColorDisabled() As Color = SystemColors.ControlDark
        Public Property ForeColorDisabled() As Color = SystemColors.ControlText
        Public Property TabBackHighColor() As Color = SystemColors.Window
        Public Property TabBackHighColorDisabled() As Color = SystemColors.Control
        ''' <summary>
        ''' The low tab colours are copied into each page when TabPageCollection.Add creates it, so
        ''' a later change recolours only pages added afterwards.
        ''' </summary>
        Public Property TabBackLowColor() As Color = SystemColors.Control
        Public Property TabBackLowColorDisabled() As Color = SystemColors.ControlDark
        Public Property TabBorderEnhanced() As Boolean
        Public Property TabBorderEnhanceWeight() As Weight = Weight.Soft
        Public Property TabIconSize() As Size = New Size(16, 16)
        Public Property CloseButtonVisible() As Boolean
        Public Property ControlButtonBackHighColor() As Color
        Public Property ControlButtonBackLowColor() As Color
        Public Property ControlButtonBorderColor() As Color
        Public Property ControlButtonForeColor() As Color
        Public Property IsAdding() As Boolean
        Public Property IsDeleting() As Boolean
        Public Property MenuRenderer() As ToolStripRenderer
        Public Property RenderMode() As ToolStripRenderMode
        Public Property TabCloseButtonBackHighColor() As Color
        Public Property TabCloseButtonBackHighColorDisabled() As Color
        Public Property TabCloseButtonBackHighColorHot() As Color
        Public Property TabCloseButtonBackLowColor() As Color
        Public Property TabCloseButtonBackLowColorDisabled() As Color
        Public Property TabCloseButtonBackLowColorHot() As Color
        Public Property TabCloseButtonBorderColor() As Color
        Public Property TabCloseButtonBorderColorDisabled() As Color
        Public Property TabCloseButtonBorderColorHot() As Color
        Public Property TabCloseButtonForeColor() As Color
        Public Property TabCloseButtonForeColorDisabled() As Color
        Public Property TabCloseButtonForeColorHot() As Color
        Public Property TabCloseButtonImage() As Image
        Public Property TabCloseButtonImageDisabled() As Image
        Public Property TabCloseButtonImageHot() As Image
        Public Property TabCloseButtonSize() As Size = New Size(14, 14)

#End Region

#Region " Methods "

        ''' <summary>
        ''' The page must not be Nothing, since BringToFront is called on it. BringToFront puts it
        ''' on top of the other Fill-docked pages, which all stay visible behind it. A page that is
        ''' not in TabPages is still stored as selected, but no tab is drawn as selected.
        ''' </summary>
        Public Sub SelectItem(ByVal page As TabPage)
            m_SelectedPage = page
            page.BringToFront()
            Invalidate()
        End Sub

        ''' <summary>
        ''' The pages are docked inside the padding, which leaves the strip's band free.
        ''' </summary>
        Private Sub UpdatePadding()
            ' The pages dock inside this padding. Example: TabTop 1 and TabHeight 21 leave a
            ' 22-pixel band at the top.
            Padding = New Padding(0, m_TabTop + m_TabHeight, 0, 0)
        End Sub

        ''' <summary>
        ''' Tabs are as wide as their text and run from the left edge.
        ''' </summary>
        Private Function GetTabBounds(ByVal index As Integer) As Rectangle
            ' Tabs start 2 pixels in and each one follows the last. Texts measuring 30 and 50 give
            ' tab 0 at x 2, width 46, and tab 1 at x 48, width 66; every tab has y TabTop and
            ' height TabHeight.
            Dim x As Integer = 2
            Dim width As Integer = 0
            For i As Integer = 0 To index
                x += width
                width = TextRenderer.MeasureText(m_TabPages(i).Text, Font).Width + 16
            Next
            Return New Rectangle(x, m_TabTop, width, m_TabHeight)
        End Function

#End Region

#Region " Overrides "

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = SmoothingMode
            ' The background band covers the whole top padding. An empty band returns early,
            ' because LinearGradientBrush throws on a rectangle of zero width or height.
            Dim band As New Rectangle(0, 0, ClientSize.Width, Padding.Top)
            If band.Width <= 0 OrElse band.Height <= 0 Then Return
            Using brush As New LinearGradientBrush(band, BackHighColor, BackLowColor, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(brush, band)
            End Using

            For i As Integer = 0 To m_TabPages.Count - 1
                Dim page As TabPage = m_TabPages(i)
                ' Pages are compared by reference with the stored selection.
                Dim selected As Boolean = page Is m_SelectedPage
                Dim bounds As Rectangle = GetTabBounds(i)
                ' The gradient runs from the control's high colour to the page's own low colour;
                ' each pair is picked by whether the tab is selected.
                Using brush As New LinearGradientBrush(bounds, If(selected, TabBackHighColor, TabBackHighColorDisabled), If(selected, page.BackLowColor, page.BackLowColorDisabled), LinearGradientMode.Vertical)
                    e.Graphics.FillRectangle(brush, bounds)
                End Using
                Using pen As New Pen(If(selected, BorderColor, BorderColorDisabled))
                    e.Graphics.DrawRectangle(pen, bounds)
                End Using
                TextRenderer.DrawText(e.Graphics, page.Text, Font, bounds, If(selected, ForeColor, ForeColorDisabled), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            For i As Integer = 0 To m_TabPages.Count - 1
                ' Tabs never overlap, so at most one contains the click.
                If GetTabBounds(i).Contains(e.Location) Then SelectItem(m_TabPages(i))
            Next
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' A page of the TabControl, showing one control and titled by its Text.
    ''' </summary>
    Public Class TabPage
        Inherits Panel

        ''' <summary>
        ''' TabPageCollection.Add fills these from the owner. A TabPage added to the collection
        ''' directly keeps Color.Empty for both.
        ''' </summary>
        Public Property BackLowColor() As Color
        Public Property BackLowColorDisabled() As Color

    End Class

    Public Class TabPageCollection
        Inherits Collection(Of TabPage)

        ''' <summary>
        ''' The owner is fixed at construction, and only the TabControl creates its collection
        ''' through the Friend constructor.
        ''' </summary>
        Private ReadOnly m_Owner As TabControl

        Friend Sub New(ByVal owner As TabControl)
            m_Owner = owner
        End Sub

        ''' <summary>
        ''' Makes a page that shows the control and takes its Text as the title.
        ''' </summary>
        Public Overloads Function Add(ByVal control As Control) As TabPage
            ' The title is copied once, so renaming the control later does not retitle the tab.
            ' The page and the control both fill their parent.
            Dim page As New TabPage With {.Text = control.Text, .Dock = DockStyle.Fill, _
                .BackLowColor = m_Owner.TabBackLowColor, .BackLowColorDisabled = m_Owner.TabBackLowColorDisabled}
            control.Dock = DockStyle.Fill
            page.Controls.Add(control)
            ' This is the base Collection.Add, which goes through InsertItem below and so adds the
            ' page to the owner and may select it.
            Add(page)
            Return page
        End Function

        ''' <summary>
        ''' The first page added is selected; later pages go behind the selected one.
        ''' </summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TabPage)
            ' The page is listed first, then added as a child of the owner, so GetTabBounds and
            ' the child controls agree on it.
            MyBase.InsertItem(index, item)
            m_Owner.Controls.Add(item)
            ' The first page inserted becomes selected. For later pages, the selected one is
            ' brought to the front again so it stays on top of the page just added.
            If m_Owner.SelectedPage Is Nothing Then
                m_Owner.SelectItem(item)
            Else
                m_Owner.SelectedPage.BringToFront()
            End If
        End Sub

    End Class

End Namespace
