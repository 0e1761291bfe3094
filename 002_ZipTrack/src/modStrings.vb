' Builds application folder paths from the parent of the executable's startup folder.
#Region " Imports "

Imports System.IO

#End Region

Friend Module modStrings

#Region " Friend Read-Only Properties "

    ''' <summary>
    ''' With a startup folder of C:\App\bin this gives C:\App\Data\, which Host registers as the
    ''' DataDirectory.
    ''' </summary>
    Friend ReadOnly Property DataDirectory() As String
        Get
            Return ParentDirectory & "\Data\"
        End Get
    End Property

    Friend ReadOnly Property ParentDirectory() As String
        Get
            Dim StartDirectory As New DirectoryInfo(Application.StartupPath)

            Return StartDirectory.Parent.FullName
        End Get
    End Property

    Friend ReadOnly Property HelpFile() As String
        Get
            Return ParentDirectory & "\Help\ZipTrack.chm"
        End Get
    End Property

#End Region

End Module
