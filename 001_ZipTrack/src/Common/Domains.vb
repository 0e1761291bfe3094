Namespace Common

  ''' <summary>
  ''' The functional table areas to work with.
  ''' </summary>
  Public Enum Domains

    ''' <summary>
    ''' None is 0, the default for an unassigned Domains value.
    ''' </summary>
    None
    Archives ' Table with ArchiveRow objects
    Bookmarks ' Table with BookmarkRow objects
    Documents ' Table with DocumentRow objects
    Websites ' Table with WebsiteRow objects

  End Enum

End Namespace
