''' <summary>
''' Contract for a document-style control driven by the host's file and edit menus. It covers
''' clearing, attaching, saving, exporting, printing and searching content, plus text formatting,
''' alignment, clipboard, undo and redo, and opening a file. SaveAs and OpenFile take an optional
''' file name that defaults to an empty string.
''' </summary>
Friend Interface IControl

#Region " Interface Implementation "

#Region " File Menu "

    Sub Clear()
    Sub Attach()
    Sub Save()
    Sub SaveAs( _
    Optional ByVal FileName As String = "" _
    )
    Sub Export()
    Sub Options()
    Sub PageSetup()
    Sub PrintPreview()
    Sub Print()
    Sub Search(ByVal Filter As String)

#End Region

#Region " Edit Menu "

    Sub Bold()
    Sub Italic()
    Sub AlignRight()
    Sub AlignCenter()
    Sub AlignJustify()
    Sub AlignLeft()
    Sub Undo()
    Sub Redo()
    Sub Cut()
    Sub Copy()
    Sub Paste()
    Sub Delete()
    Sub SelectAll()
    Sub Underline()
    Sub OpenFile( _
    Optional ByVal FileName As String = "" _
    )
    Sub ApplyStyle(ByVal FontName As String, _
    ByVal FontColor As Color, ByVal FontSize As Integer)

#End Region

#End Region

End Interface
