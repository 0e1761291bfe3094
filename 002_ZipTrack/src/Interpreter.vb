''' <summary>
''' Classifies a file by its extension in two independent ways: the broad kind of content, and the
''' programming or markup language. Both read the extension with IO.Path.GetExtension, which keeps
''' the leading dot, so cases are written as ".vb" and a name with no extension falls to Unknown.
''' The two tables differ: ".xsd" has a language (Xml) but Unknown content, while extensions such as
''' ".txt", ".dll" or ".mp3" get a content kind but Unknown language.
''' </summary>
Friend NotInheritable Class Interpreter

    Friend Shared Function GetContentType(ByVal FileName As String) As ContentType

        Dim ext As String
        ext = IO.Path.GetExtension(FileName)

        Select Case ext
            Case ".dll", ".exe"
                Return ContentType.BinaryFile
            Case ".cs", ".vb", ".cpp", ".js", ".java", ".sql", ".hpp", ".h", ".c", ".bas", ".cls", ".frm", ".aspx", ".htm", ".html", ".xml", ".asax", ".php"
                Return ContentType.SourceCode
            Case ".txt", ".text", ".doc", ".rtf"
                Return ContentType.ASCIIFile
            Case ".mp3", ".swf", ".fla"
                Return ContentType.MultimediaFile
            Case Else
                Return ContentType.Unknown
        End Select

    End Function


    Friend Shared Function GetLanguageType(ByVal FileName As String) As LanguageType

        Dim ext As String
        ext = IO.Path.GetExtension(FileName)

        Select Case ext
            Case ".aspx"
                Return LanguageType.Aspx
            Case ".c", ".cpp", ".h", ".hpp"
                Return LanguageType.C
            Case ".cs"
                Return LanguageType.CSharp
            Case ".swf", ".fla"
                Return LanguageType.Flash
            Case ".htm", ".html"
                Return LanguageType.Html
            Case ".js", ".java"
                Return LanguageType.Java
            Case ".sql"
                Return LanguageType.SQL
            Case ".vb"
                Return LanguageType.VBNet
            Case ".bas", ".cls", ".frm"
                Return LanguageType.VisualBasic6
            Case ".xml", ".xsd"
                Return LanguageType.Xml
            Case Else
                Return LanguageType.Unknown
        End Select

    End Function
End Class
