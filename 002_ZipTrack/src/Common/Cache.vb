' Lazily loads and holds shared lists of archives, bookmarks, documents and websites. Each
' property fetches its list from the matching manager on first access and returns that same list
' afterwards. Invalidate drops one list so that the next access reloads it.
Imports System.Collections.Generic

Namespace Common
Class Cache
  Private Shared _Archives As List(Of Business.Archive) = Nothing
  Private Shared _Bookmarks As List(Of Business.Bookmark) = Nothing
  Private Shared _Documents As List(Of Business.Document) = Nothing
  Private Shared _Websites As List(Of Business.Website) = Nothing

  Public Shared ReadOnly Property AllArchives() As List(Of Business.Archive)
    Get
      ' Nothing marks a list as not yet loaded; every property below uses the same check.
      If _Archives Is Nothing Then
        _Archives = Managers.ArchiveManager.GetAllArchives()
      End If

      Return (_Archives)
    End Get
  End Property

  Public Shared ReadOnly Property AllBookmarks() As List(Of Business.Bookmark)
    Get
      If _Bookmarks Is Nothing Then
        _Bookmarks = Managers.BookmarkManager.GetAllBookmarks()
      End If

      Return (_Bookmarks)
    End Get
  End Property

  Public Shared ReadOnly Property AllDocuments() As List(Of Business.Document)
    Get
      If _Documents Is Nothing Then
        _Documents = Managers.DocumentManager.GetAllDocuments()
      End If

      Return (_Documents)
    End Get
  End Property

  Public Shared ReadOnly Property AllWebsites() As List(Of Business.Website)
    Get
      If _Websites Is Nothing Then
        _Websites = Managers.WebsiteManager.GetAllWebsites()
      End If

      Return (_Websites)
    End Get
  End Property

  ''' <summary>
  ''' Call after changing stored data in a domain; a Domains value not listed here clears nothing.
  ''' </summary>
  Public Shared Sub Invalidate(ByVal view As Domains)
    Select Case view
      Case Domains.Archives
        _Archives = Nothing
      Case Domains.Bookmarks
        _Bookmarks = Nothing
      Case Domains.Documents
        _Documents = Nothing
      Case Domains.Websites
        _Websites = Nothing
    End Select

  End Sub
End Class
End Namespace
