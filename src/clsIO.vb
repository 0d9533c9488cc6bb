''' <summary>
''' The program's files, all under its own folder, and the system's opener for files and URLs.
''' </summary>
Public Class clsIO

    Public Function psPathmaker(ByVal sPath As String, ByVal sFile As String) As String
        psPathmaker = IO.Path.Combine(sPath, sFile)
    End Function

    ''' <summary>
    ''' Folder of the outdoor zone pictures.
    ''' </summary>
    Public ReadOnly Property psImagePath() As String
        Get
            psImagePath = psPathmaker(My.Application.Info.DirectoryPath, "maps")
        End Get
    End Property

    ''' <summary>
    ''' Zone list: Name;picture;minWest;maxWest;minSouth;maxSouth.
    ''' </summary>
    Public ReadOnly Property psMapPath() As String
        Get
            psMapPath = psPathmaker(My.Application.Info.DirectoryPath, "maps.txt")
        End Get
    End Property

    ''' <summary>
    ''' Folder of the indoor pictures, ending in a path separator so a file pattern can follow.
    ''' </summary>
    Public ReadOnly Property psIndoorPath() As String
        Get
            psIndoorPath = psPathmaker(My.Application.Info.DirectoryPath, "indoor") & IO.Path.DirectorySeparatorChar
        End Get
    End Property

    Public Function psDataPath() As String
        psDataPath = psPathmaker(My.Application.Info.DirectoryPath, "data.txt")
    End Function

    Public Function psIniPath() As String
        psIniPath = psPathmaker(My.Application.Info.DirectoryPath, "LOTROMap.ini")
    End Function

    Public ReadOnly Property psHelpPath() As String
        Get
            psHelpPath = psPathmaker(My.Application.Info.DirectoryPath, "hilfe.html")
        End Get
    End Property

    ''' <summary>
    ''' Opens a file or URL with the system's opener: shell execute on Windows, xdg-open elsewhere,
    ''' since Mono's shell execute cannot open URLs or documents. Throws when nothing starts.
    ''' </summary>
    Public Sub RunProcess(ByVal sFile As String, ByRef sProcess As String, ByRef hWnd As IntPtr)
        Dim oProcess As Process
        hWnd = IntPtr.Zero
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            sProcess = sFile
            oProcess = Process.Start(sFile)
        Else
            sProcess = "xdg-open " & sFile
            oProcess = Process.Start(New ProcessStartInfo("xdg-open", """" & sFile & """") With {.UseShellExecute = False})
        End If
        If oProcess IsNot Nothing Then hWnd = oProcess.MainWindowHandle
    End Sub

End Class
