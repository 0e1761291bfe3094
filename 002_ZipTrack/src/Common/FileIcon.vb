' Builds a shared 16x16 image list of shell icons keyed by file extension, so each extension's
' icon is fetched from Windows once and then reused by its image index. GetIconIndex checks the
' extension cache and, on a miss, asks the nested ShellIcon helper for a small icon and appends it
' to the list at the same time the index is recorded. ShellIcon wraps the shell's SHGetFileInfo
' and DestroyIcon, and also supplies the readable type name that GetFileType returns. All state
' lives in shared fields, reached through the lazily created Instance.
Imports System.Runtime.InteropServices

Namespace Common

    Friend NotInheritable Class FileIcon

        Private Shared _Instance As FileIcon
        ''' <summary>
        ''' Maps extension text to its position in _IconImageList; only GetIconIndex writes both,
        ''' together, so the stored value always equals the image's index. Hashtable keys compare
        ''' case-sensitively, so ".TXT" and ".txt" get separate entries.
        ''' </summary>
        Private Shared _iconIndex As New Hashtable
        Private Shared _IconImageList As New ImageList
        Private Shared _IconSize As Integer = 16

        Friend Shared ReadOnly Property Instance() As FileIcon
            Get
                If _Instance Is Nothing Then
                    _Instance = New FileIcon
                End If

                Return _Instance
            End Get
        End Property

        ''' <summary>
        ''' Controls that show these icons must use this exact list, because the numbers from
        ''' GetIconIndex are positions in it.
        ''' </summary>
        Friend ReadOnly Property IconImageList() As ImageList
            Get
                Return _IconImageList
            End Get
        End Property


        Private Sub New()
            InitializeClass()
        End Sub


        ''' <summary>
        ''' Runs from the private constructor before any icon is added, so every image added later
        ''' is drawn at 16x16 in 32-bit color, with black treated as transparent.
        ''' </summary>
        Private Sub InitializeClass()
            With _IconImageList
                .ColorDepth = ColorDepth.Depth32Bit
                .ImageSize = New Size(_IconSize, _IconSize)
                .TransparentColor = Color.Black
            End With
        End Sub


        ''' <summary>
        ''' Starting from an empty list, ".txt" gets index 0 and ".vb" gets 1, and a later ".txt" is
        ''' answered from the cache as 0 without calling the shell. The index is read from
        ''' Images.Count before the add, which makes it the new image's position.
        ''' </summary>
        Friend Function GetIconIndex(ByVal FileExtension As String) As Integer
            Dim i As Integer

            If _iconIndex.Contains(FileExtension) Then
                i = CInt(_iconIndex.Item(FileExtension))
            Else
                Dim tmp As Icon = ShellIcon.GetSmallIcon(FileExtension)

                'create the next index
                i = _IconImageList.Images.Count

                'add the new index to the hashtable collection
                _iconIndex.Add(FileExtension, i)

                'add the icon to the end of the imageList.Images 
                _IconImageList.Images.Add(tmp)
            End If

            Return i
        End Function

        Friend Function GetFileType(ByVal Extension As String) As String
            Return ShellIcon.GetFileTypeInfo(Extension)
        End Function

        Friend Class ShellIcon
            Private Const SHGFI_ICON As UInteger = &H100
            Private Const SHGFI_TYPENAME As UInteger = &H400
            Private Const SHGFI_LARGEICON As UInteger = &H0
            Private Const SHGFI_SMALLICON As UInteger = &H1
            Private Const SHGFI_USEFILEATTRIBUTES As Integer = &H10
            Private Const FILE_ATTRIBUTE_ARCHIVE As Integer = &H20
            Private Const FILE_ATTRIBUTE_COMPRESSED As Integer = &H800
            Private Const FILE_ATTRIBUTE_DIRECTORY As Integer = &H10
            Private Const FILE_ATTRIBUTE_HIDDEN As Integer = &H2
            Private Const FILE_ATTRIBUTE_NORMAL As Integer = &H0
            Private Const FILE_ATTRIBUTE_READONLY As Integer = &H1
            Private Const FILE_ATTRIBUTE_SYSTEM As Integer = &H4


            Private Class Win32
                '''' <summary>
                ''''     The SHGetFileInfo API provides an easy way to get attributes
                ''''     for a file given its pathname, type, 
                ''''     display name, or attributes.
                '''' </summary>
                Friend Declare Function SHGetFileInfo Lib "shell32.dll" _
                        (ByVal pszPath As String, ByVal dwFileAttributes As UInteger, _
                        ByRef psfi As SHFILEINFO, ByVal cbSizeFileInfo As UInteger, _
                        ByVal uFlags As UInteger) As IntPtr

                <DllImport("User32.dll")> Friend Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Integer
                End Function

                Friend Sub New()
                End Sub

            End Class


            '''' <summary>
            '''' Struct used by SHGetFileInfo function
            '''' </summary>
            <StructLayout(LayoutKind.Sequential)> Friend Structure SHFILEINFO
                Friend hIcon As IntPtr   ' : handle to the icon that represents the file
                Friend iIcon As IntPtr   ' : index of the icon image within the system image list
                Friend dwAttributes As UInteger  ' : SFGAO_ flags
                ''' <summary>
                ''' The fixed lengths make the marshaller lay out inline character buffers of the
                ''' sizes the native structure expects, and Marshal.SizeOf of this layout is what
                ''' each call passes as cbSizeFileInfo.
                ''' </summary>
                <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Friend szDisplayName As String
                <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Friend szTypeName As String
            End Structure

            ''' <summary>
            ''' SHGFI_USEFILEATTRIBUTES with attributes that leave out the directory flag makes the
            ''' shell answer from the name alone, as for an ordinary file that need not exist.
            ''' Icon.FromHandle does not own the handle, so the icon is cloned into a managed copy
            ''' before DestroyIcon frees the shell's handle; skipping DestroyIcon would leak a
            ''' handle per call.
            ''' </summary>
            Friend Shared Function GetSmallIcon(fileName As String) As Icon

                Dim shinfo As New SHFILEINFO
                Dim flags As UInteger = SHGFI_ICON Or SHGFI_SMALLICON Or SHGFI_USEFILEATTRIBUTES
                Dim attr As UInteger = FILE_ATTRIBUTE_ARCHIVE Or FILE_ATTRIBUTE_COMPRESSED Or FILE_ATTRIBUTE_HIDDEN Or FILE_ATTRIBUTE_READONLY Or FILE_ATTRIBUTE_SYSTEM
                Win32.SHGetFileInfo(fileName, attr, shinfo, CUInt(Marshal.SizeOf(shinfo)), flags)
                Dim ico As Icon = DirectCast(Icon.FromHandle(shinfo.hIcon).Clone(), Icon)
                Win32.DestroyIcon(shinfo.hIcon)
                Return ico
            End Function


            ''' <summary>
            ''' Same steps as GetSmallIcon but with SHGFI_LARGEICON; GetIconIndex uses only the
            ''' small variant.
            ''' </summary>
            Friend Shared Function GetLargeIcon(fileName As String) As Icon

                Dim shinfo As New SHFILEINFO
                Dim flags As UInteger = SHGFI_ICON Or SHGFI_LARGEICON Or SHGFI_USEFILEATTRIBUTES
                Dim attr As UInteger = FILE_ATTRIBUTE_ARCHIVE Or FILE_ATTRIBUTE_COMPRESSED Or FILE_ATTRIBUTE_HIDDEN Or FILE_ATTRIBUTE_READONLY Or FILE_ATTRIBUTE_SYSTEM
                Win32.SHGetFileInfo(fileName, attr, shinfo, CUInt(Marshal.SizeOf(shinfo)), flags)
                Dim ico As Icon = DirectCast(Icon.FromHandle(shinfo.hIcon).Clone(), Icon)
                Win32.DestroyIcon(shinfo.hIcon)
                Return ico
            End Function


            Friend Shared Function GetFileTypeInfo(ByVal Extension As String) As String
                Dim fileType As String = String.Empty
                Dim shinfo As New SHFILEINFO
                ' With SHGFI_USEFILEATTRIBUTES the shell answers for the bare extension, which need
                ' not name an existing file.
                Win32.SHGetFileInfo(Extension, FILE_ATTRIBUTE_NORMAL, shinfo, CUInt(Marshal.SizeOf(shinfo)), SHGFI_TYPENAME Or SHGFI_USEFILEATTRIBUTES)

                ' An empty type name means the shell reported none, so placeholder text is
                ' returned instead and callers always get something to show.
                If Not String.IsNullOrEmpty(shinfo.szTypeName) Then
                    fileType = shinfo.szTypeName.Trim()
                Else
                    fileType = "<no file association>"
                End If

                Return fileType
            End Function
        End Class
    End Class
End Namespace
