''' <summary>
''' Event argument classes that carry data to handlers: text content with an enabled flag, a filter
''' string, a search pattern with its archive, a matched document, and a changed group list item.
''' Each stores constructor values in private fields and exposes them through properties; only
''' Filter and GroupItem can be changed after construction.
''' </summary>
Public Class ContentEventArgs
  Inherits System.EventArgs

  Private m_Content As String
  Private m_IsEnabled As Boolean

  ''' <summary>
  ''' Leaves Content as Nothing and IsEnabled as False.
  ''' </summary>
  Public Sub New()
  End Sub

  Public Sub New(ByVal Content As String, ByVal Enable As Boolean)
    m_Content = Content
    m_IsEnabled = Enable
  End Sub

  Public ReadOnly Property Content() As String
    Get
      Return m_Content
    End Get
  End Property

  Public ReadOnly Property IsEnabled() As Boolean
    Get
      Return m_IsEnabled
    End Get
  End Property

End Class

Public Class FilterEventArgs
  Inherits System.EventArgs

  Private m_Filter As String

  Public Sub New()
  End Sub

  Public Sub New(ByVal Filter As String)
    m_Filter = Filter
  End Sub

  ''' <summary>
  ''' Settable, so the filter text can be replaced after the arguments are created.
  ''' </summary>
  Public Property Filter() As String
    Get
      Return m_Filter
    End Get

    Set(ByVal value As String)
      m_Filter = value
    End Set
  End Property
End Class

Public Class SearchEventArgs
  Inherits System.EventArgs

  Private m_Regex As System.Text.RegularExpressions.Regex = Nothing
  Private m_Archive As Business.Archive = Nothing

  ''' <summary>
  ''' Either argument may be Nothing; no checks are made.
  ''' </summary>
  Public Sub New(ByVal reg As System.Text.RegularExpressions.Regex, ByVal biz As Business.Archive)
    m_Regex = reg
    m_Archive = biz
  End Sub

  Public ReadOnly Property Regex() As System.Text.RegularExpressions.Regex
    Get
      Return m_Regex
    End Get
  End Property

  Public ReadOnly Property Archive() As Business.Archive
    Get
      Return m_Archive
    End Get
  End Property
End Class

Public Class MatchEventArgs
  Inherits System.EventArgs

  Private m_Document As Business.Document = Nothing

  ''' <summary>
  ''' Handlers receive the document instance passed in, not a copy.
  ''' </summary>
  Public Sub New(ByVal biz As Business.Document)
    m_Document = biz
  End Sub

  Public ReadOnly Property Document() As Business.Document
    Get
      Return m_Document
    End Get
  End Property

End Class

Friend Class GroupItemChangeEventArgs
  Inherits System.EventArgs
  Private m_GroupItem As Gui.Components.GroupListViewItem

  ''' <summary>
  ''' Leaves GroupItem as Nothing until the setter is used.
  ''' </summary>
  Public Sub New()
  End Sub

  Public Sub New(ByVal GroupItemArgs As Gui.Components.GroupListViewItem)
    m_GroupItem = GroupItemArgs
  End Sub

  Public Property GroupItem() As Gui.Components.GroupListViewItem
    Get
      Return m_GroupItem
    End Get

    Set(ByVal value As Gui.Components.GroupListViewItem)
      m_GroupItem = value
    End Set
  End Property
End Class
