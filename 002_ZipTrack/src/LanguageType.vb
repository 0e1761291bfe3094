''' <summary>
''' Lists the language kinds a source file can be classified as, numbered from one.
''' </summary>
Friend Enum LanguageType
    Unknown = 1
    VisualBasic6 = 2
    VBNet = 3
    CSharp = 4
    C = 5
    Java = 6
    SQL = 7
    Flash = 8
    Aspx = 9
    Html = 10
    Xml = 11
End Enum
