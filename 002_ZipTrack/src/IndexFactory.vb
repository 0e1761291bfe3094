''' <summary>
''' Translates a numeric website identifier into a small integer index by matching it against the
''' private WebsiteType values. Because the enum is private, callers pass raw numbers: for example 2
''' (CodeProject) returns 2, while 4 (CodePlex) returns 1. Each index from 1 to 12 belongs to
''' exactly one website; Undefined, VBNetHeaven, VSMagazine and any number outside the enum match no
''' case and fall back to 0.
''' </summary>
Friend NotInheritable Class IndexFactory

    Public Shared Function GetIndex(ByVal WebsiteID As Integer) As Integer

        Dim index As Integer = 0

        Select Case WebsiteID
            Case WebsiteType.AdobeDeveloperConnection
                index = 10
            Case WebsiteType.AspNet
                index = 11
            Case WebsiteType.CodePlex
                index = 1
            Case WebsiteType.CodeProject
                index = 2
            Case WebsiteType.Facebook
                index = 3
            Case WebsiteType.Flashkit
                index = 4
            Case WebsiteType.GoogleCode
                index = 5
            Case WebsiteType.MSDN
                index = 7
            Case WebsiteType.MSDNCodeGallery
                index = 6
            Case WebsiteType.PlanetSourceCode
                index = 8
            Case WebsiteType.SourceForge
                index = 12
            Case WebsiteType.WindowsForms
                index = 9
        End Select

        Return index

    End Function


#Region "Enums"
    Private Enum WebsiteType As Integer
        Undefined = 1
        CodeProject = 2
        PlanetSourceCode = 3
        CodePlex = 4
        AspNet = 5
        MSDN = 6
        VBNetHeaven = 7
        VSMagazine = 8
        WindowsForms = 9
        MSDNCodeGallery = 10
        Flashkit = 11
        AdobeDeveloperConnection = 12
        SourceForge = 13
        GoogleCode = 14
        Facebook = 15
    End Enum
#End Region

End Class
