' Stand-in for ICSharpCode.TextEditor, which no package registry serves: the TextEditorControl
' members that ZipTrack's CodeControl calls, doing the work on a multiline text box (no syntax
' highlighting). See README.
Imports System.IO
Imports System.Windows.Forms

Public Class TextEditorControl
    Inherits UserControl

    Public ReadOnly Property ActiveTextAreaControl As New TextAreaControl()
    Public ReadOnly Property Document As New Document(ActiveTextAreaControl.TextArea)

    Public Sub New()
        ActiveTextAreaControl.TextArea.Dock = DockStyle.Fill
        Controls.Add(ActiveTextAreaControl.TextArea)
    End Sub

    Public Property IsReadOnly As Boolean
        Get
            Return ActiveTextAreaControl.TextArea.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            ActiveTextAreaControl.TextArea.ReadOnly = value
        End Set
    End Property

    Public Overrides Property Text As String
        Get
            Return ActiveTextAreaControl.TextArea.Text
        End Get
        Set(ByVal value As String)
            ActiveTextAreaControl.TextArea.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The stub reads the whole file into the text box and sets no highlighting; the library's
    ''' LoadFile also picks a highlighting strategy from the file name.
    ''' </summary>
    Public Sub LoadFile(ByVal fileName As String)
        Text = File.ReadAllText(fileName)
    End Sub

    Public Sub SaveFile(ByVal fileName As String)
        File.WriteAllText(fileName, Text)
    End Sub

    Private m_Undone As String = Nothing

    Public Sub Undo()
        m_Undone = Text
        ActiveTextAreaControl.TextArea.Undo()
    End Sub

    ''' <summary>
    ''' Takes back the last Undo, restoring the text it replaced.
    ''' </summary>
    Public Sub Redo()
        ' The stub keeps only the text from before the most recent Undo, so only one Redo follows
        ' each Undo; the library redoes through its undo stack.
        If m_Undone Is Nothing Then Return
        Text = m_Undone
        m_Undone = Nothing
    End Sub
End Class

Public Class TextAreaControl
    Public ReadOnly Property TextArea As New TextArea()

    Public ReadOnly Property SelectionManager As SelectionManager
        Get
            Return New SelectionManager(TextArea)
        End Get
    End Property
End Class

Public Class TextArea
    Inherits TextBox

    Public ReadOnly Property ClipboardHandler As TextAreaClipboardHandler

    Public Sub New()
        Multiline = True
        WordWrap = False
        ScrollBars = ScrollBars.Both
        ClipboardHandler = New TextAreaClipboardHandler(Me)
    End Sub
End Class

Public Class TextAreaClipboardHandler
    Private ReadOnly m_Area As TextArea

    Public Sub New(ByVal area As TextArea)
        m_Area = area
    End Sub

    Public Sub Cut(ByVal sender As Object, ByVal e As EventArgs)
        m_Area.Cut()
    End Sub

    Public Sub Paste(ByVal sender As Object, ByVal e As EventArgs)
        m_Area.Paste()
    End Sub

    Public Sub SelectAll(ByVal sender As Object, ByVal e As EventArgs)
        m_Area.SelectAll()
    End Sub
End Class

Public Class SelectionManager
    Private ReadOnly m_Area As TextArea

    Public Sub New(ByVal area As TextArea)
        m_Area = area
    End Sub

    Public ReadOnly Property HasSomethingSelected As Boolean
        Get
            Return m_Area.SelectionLength > 0
        End Get
    End Property

    Public ReadOnly Property SelectedText As String
        Get
            Return m_Area.SelectedText
        End Get
    End Property
End Class

Public Class Document
    Private ReadOnly m_Area As TextArea

    Public Sub New(ByVal area As TextArea)
        m_Area = area
    End Sub

    Public Property TextContent As String
        Get
            Return m_Area.Text
        End Get
        Set(ByVal value As String)
            m_Area.Text = value
        End Set
    End Property
End Class
