''' <summary>
''' Lists the content categories a file can fall into, numbered from one.
''' </summary>
Friend Enum ContentType
    Unknown = 1
    SourceCode = 2
    ASCIIFile = 3
    BinaryFile = 4
    MultimediaFile = 5
End Enum
