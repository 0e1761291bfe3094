' Combo box whose entries are ComboBoxItem objects, each pairing text with an ID and with an image
' index that IndexFactory gives for that ID. ImageComboBox paints each entry from its own
' ImageList, drawing the image followed by indented text, or the text alone when the index is -1.
' If drawing fails, it falls back to plain text from the item's ToString or from the control's
' Text.
Imports System.Windows
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel

Namespace Gui.Components
Friend Class ComboBoxItem
    ''' <summary>
    ''' -1 is the ID used when no ID is given.
    ''' </summary>
    Private _PrimaryID As Integer = -1

    Public ReadOnly Property PrimaryID() As Integer
        Get
            Return _PrimaryID
        End Get
    End Property

    Private _text As String
    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
        End Set
    End Property

    Private _imageIndex As Integer
    Public Property ImageIndex() As Integer
        Get
            Return _imageIndex
        End Get
        Set(ByVal value As Integer)
            _imageIndex = value
        End Set
    End Property

    Public Sub New()
        ' The shorter constructors chain to the full one with ID -1, so every item's image index
        ' comes from IndexFactory.GetIndex.
        Me.New("")
    End Sub

    Public Sub New(ByVal text As String)
        Me.New(text, -1)
    End Sub

    Public Sub New(ByVal text As String, ByVal WebsiteID As Integer)
        Me._text = text
        _PrimaryID = WebsiteID
        ' The index is set only once here; because PrimaryID is read-only, it changes afterwards
        ' only through the ImageIndex setter.
        _imageIndex = IndexFactory.GetIndex(_PrimaryID)
    End Sub

    Public Overrides Function ToString() As String
        Return Me._text
    End Function
End Class

Partial Public Class ImageComboBox
    Inherits System.Windows.Forms.ComboBox
    Private m_ImageList As ImageList

    Public Property ImageList() As ImageList
        Get
            Return m_ImageList
        End Get
        Set(ByVal value As ImageList)
            m_ImageList = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        ' Starts with an empty list, which stays in place until the ImageList property is
        ' replaced.
        m_ImageList = New ImageList()
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        Try
            ' Items that are not ComboBoxItem are left unpainted, and the Return also skips the
            ' base call. An index of -1 throws here and moves on to the Catch.
            If Not (TypeOf Me.Items(e.Index) Is ComboBoxItem) Then
                Return
            End If
            e.DrawBackground()
            e.DrawFocusRectangle()
            Dim imageSize As Size = Me.m_ImageList.ImageSize
            Dim itemBounds As Rectangle = e.Bounds
            Dim item As ComboBoxItem = CType(Me.Items(e.Index), ComboBoxItem)
            If Not (item.ImageIndex = -1) Then
                Me.m_ImageList.Draw(e.Graphics, itemBounds.Left, itemBounds.Top, item.ImageIndex)
                ' The image-width offset plus two leading spaces keep the text clear of the icon;
                ' with 16 px images, the text starts at Left + 16 after two spaces.
                e.Graphics.DrawString("  " + item.Text, e.Font, New SolidBrush(e.ForeColor), itemBounds.Left + imageSize.Width, itemBounds.Top)
            Else
                e.Graphics.DrawString(item.Text, e.Font, New SolidBrush(e.ForeColor), itemBounds.Left, itemBounds.Top)
            End If
        Catch
            ' When there is no current item (index -1), the control's own Text is drawn; otherwise
            ' the item's ToString is drawn.
            If Not (e.Index = -1) Then
                e.Graphics.DrawString(Me.Items(e.Index).ToString(), e.Font, New SolidBrush(e.ForeColor), e.Bounds.Left, e.Bounds.Top)
            Else
                e.Graphics.DrawString(Me.Text, e.Font, New SolidBrush(e.ForeColor), e.Bounds.Left, e.Bounds.Top)
            End If
        End Try
        MyBase.OnDrawItem(e)
    End Sub
End Class
End Namespace
