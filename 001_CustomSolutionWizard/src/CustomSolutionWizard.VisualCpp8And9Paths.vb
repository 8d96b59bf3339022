' Locates a Visual C++ 9.0 or 8.0 toolchain and fills the caller's ByRef strings with the folders
' and executables needed for a build. Each function takes the VC root either from the caller or
' from the VisualStudio Setup\VC registry key. It derives every path from that root and checks
' each one on disk with Dir, in a fixed order. The first missing item makes the function return
' False and sets version to -1; outputs assigned before that point stay changed and later ones are
' left untouched. On success the compiler, linker, includePath1 and libPath1 come back wrapped in
' double quotes, while the remaining paths stay unquoted.
Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

#Region "Visual C++ and .NET Solution Configuration"

    '----------------------------Visual C++/.NET solution specific configuration functions----------------------------

    Public Function getVisualCPP9Paths(ByRef binPath1 As String, ByRef binPath2 As String, ByRef idePath As String, ByRef compilerPathName As String, ByRef includePath1 As String, ByRef includePath2 As String, ByRef includePath3 As String, ByRef linkerPathName As String, ByRef libPath1 As String, ByRef libPath2 As String, ByRef libPath3 As String, ByRef version As Integer, Optional ByRef visualCPPPath As String = "") As Boolean
        ' The 9.0 search aims at 64-bit output, using the x86_amd64 compiler and Lib\amd64. It
        ' never assigns includePath3 or libPath2, so those keep whatever the caller passed in.
        Dim visualCPP9Path, ideCommonPath As String
        ideCommonPath = ""
        getVisualCPP9Paths = True
        ' version is set to 9 up front and changed only to -1 on a failed check, so callers can
        ' test either version or the return value.
        version = 9
        If visualCPPPath = "" Then
            'MSDN registry currently has key values of type REG_SZ, not REG_EXPAND_SZ, so using expanded string option is not needed.
            visualCPP9Path = getRegistryStringValue(True, "Microsoft\VisualStudio\9.0\Setup\VC", "ProductDir")
            If visualCPP9Path = "" Then
                'Does not have VC++ module installed
                getVisualCPP9Paths = False
                version = -1
                Exit Function
            End If
        Else
            ' A non-empty visualCPPPath skips the registry lookup entirely, but it must still
            ' contain every folder and file checked below.
            visualCPP9Path = visualCPPPath
        End If

        ' The root passes through removeBackslashFromEndOfString before any suffix is appended,
        ' since every suffix below begins with a backslash.
        visualCPP9Path = Me.removeBackslashFromEndOfString(visualCPP9Path)

        binPath1 = "" 'Not used
        binPath2 = visualCPP9Path + "\Bin"
        ' Dir with FileAttribute.Directory returns a non-empty name only when the folder exists,
        ' so an empty result is treated as a missing component.
        If binPath2 = "" Or Dir(binPath2, FileAttribute.Directory) = "" Then
            getVisualCPP9Paths = False
            version = -1
            Exit Function
        End If

        ' The IDE folder is first looked for beside the VC root. For example, a root of C:\VS\VC
        ' gives C:\VS\VC\..\Common7\Ide, which resolves to C:\VS\Common7\Ide. Only when that
        ' folder is absent is the VS7CommonDir registry value consulted.
        idePath = visualCPP9Path + "\..\Common7\Ide"
        If idePath = "" Or Dir(idePath, FileAttribute.Directory) = "" Then
            ideCommonPath = getRegistryStringValue(True, "Microsoft\VisualStudio\9.0\Setup\VS", "VS7CommonDir")
            If ideCommonPath = "" Then
                getVisualCPP9Paths = False
                version = -1
                Exit Function
            End If

            ' The registry fallback gets the same trimming plus an "\Ide" suffix; if that folder
            ' is also missing, the whole lookup fails.
            idePath = Me.removeBackslashFromEndOfString(ideCommonPath) + "\Ide"
            If idePath = "" Or Dir(idePath, FileAttribute.Directory) = "" Then
                getVisualCPP9Paths = False
                version = -1
                Exit Function
            End If
        End If

        ' 64-bit
        compilerPathName = visualCPP9Path + "\Bin\x86_amd64\Cl.exe"
        ' For files, Dir is given FileAttribute.Normal, so an empty result means Cl.exe is not
        ' present at that path.
        If compilerPathName = "" Or Dir(compilerPathName, FileAttribute.Normal) = "" Then
            getVisualCPP9Paths = False
            version = -1
            Exit Function
        End If

        ' Quotes are added only after the Dir check, because Dir would not find a path that
        ' contains the quote characters.
        compilerPathName = """" + compilerPathName + """"

        includePath1 = visualCPP9Path + "\Include"
        If includePath1 = "" Or Dir(includePath1, FileAttribute.Directory) = "" Then
            getVisualCPP9Paths = False
            version = -1
            Exit Function
        End If
        includePath1 = """" + includePath1 + """"

        'VS2008 can work with XP 64-bit ED
        linkerPathName = visualCPP9Path + "\Bin\Link.exe"
        If linkerPathName = "" Or Dir(linkerPathName, FileAttribute.Normal) = "" Then
            getVisualCPP9Paths = False
            version = -1
            Exit Function
        End If


        linkerPathName = """" + linkerPathName + """"


        ' The amd64 subfolder is appended before the existence check and before quoting, matching
        ' the x86_amd64 compiler chosen above. The linker, by contrast, is taken from plain Bin.
        libPath1 = visualCPP9Path + "\Lib"
        libPath1 = libPath1 + "\amd64"
        If libPath1 = "" Or Dir(libPath1, FileAttribute.Directory) = "" Then
            getVisualCPP9Paths = False
            version = -1
            Exit Function
        End If

        libPath1 = """" + libPath1 + """"

        ' includePath2 and libPath3 are checked but returned without quotes, unlike includePath1
        ' and libPath1.
        includePath2 = visualCPP9Path + "\atlmfc\include"
        If includePath2 = "" Or Dir(includePath2, FileAttribute.Directory) = "" Then
            getVisualCPP9Paths = False
            version = -1
            Exit Function
        End If

        libPath3 = visualCPP9Path + "\atlmfc\lib"
        If libPath3 = "" Or Dir(libPath3, FileAttribute.Directory) = "" Then
            getVisualCPP9Paths = False
            version = -1
            Exit Function
        End If

    End Function

    Public Function getVisualCPP8Paths(ByRef binPath1 As String, ByRef binPath2 As String, ByRef idePath As String, ByRef compilerPathName As String, ByRef includePath1 As String, ByRef includePath2 As String, ByRef includePath3 As String, ByRef linkerPathName As String, ByRef libPath1 As String, ByRef libPath2 As String, ByRef libPath3 As String, ByRef version As Integer, Optional ByRef visualCPPPath As String = "") As Boolean
        ' The 8.0 search follows the same steps as the 9.0 one, but it uses the plain Bin\Cl.exe
        ' and Lib folders. It also requires the PlatformSDK include and lib folders, so it assigns
        ' includePath3 and libPath2 as well.
        Dim visualCPP8Path, ideCommonPath As String
        ideCommonPath = ""
        getVisualCPP8Paths = True
        version = 8
        If visualCPPPath = "" Then
            'MSDN registry currently has key values of type REG_SZ, not REG_EXPAND_SZ, so using expanded string option is not needed.
            visualCPP8Path = getRegistryStringValue(True, "Microsoft\VisualStudio\8.0\Setup\VC", "ProductDir")
            If visualCPP8Path = "" Then
                'Does not have VC++ module installed
                getVisualCPP8Paths = False
                version = -1
                Exit Function
            End If
        Else
            visualCPP8Path = visualCPPPath
        End If

        visualCPP8Path = Me.removeBackslashFromEndOfString(visualCPP8Path)

        binPath1 = "" 'Not used
        binPath2 = visualCPP8Path + "\Bin"
        If binPath2 = "" Or Dir(binPath2, FileAttribute.Directory) = "" Then
            getVisualCPP8Paths = False
            version = -1
            Exit Function
        End If

        idePath = visualCPP8Path + "\..\Common7\Ide"
        If idePath = "" Or Dir(idePath, FileAttribute.Directory) = "" Then
            ' The fallback reads the 8.0 VS key, so a 9.0-only install cannot supply the IDE
            ' folder for this version.
            ideCommonPath = getRegistryStringValue(True, "Microsoft\VisualStudio\8.0\Setup\VS", "VS7CommonDir")
            If ideCommonPath = "" Then
                getVisualCPP8Paths = False
                version = -1
                Exit Function
            End If

            idePath = Me.removeBackslashFromEndOfString(ideCommonPath) + "\Ide"
            If idePath = "" Or Dir(idePath, FileAttribute.Directory) = "" Then
                getVisualCPP8Paths = False
                version = -1
                Exit Function
            End If
        End If

        compilerPathName = visualCPP8Path + "\Bin\Cl.exe"
        If compilerPathName = "" Or Dir(compilerPathName, FileAttribute.Normal) = "" Then
            getVisualCPP8Paths = False
            version = -1
            Exit Function
        End If

        compilerPathName = """" + compilerPathName + """"

        includePath1 = visualCPP8Path + "\Include"
        If includePath1 = "" Or Dir(includePath1, FileAttribute.Directory) = "" Then
            getVisualCPP8Paths = False
            version = -1
            Exit Function
        End If
        includePath1 = """" + includePath1 + """"

        linkerPathName = visualCPP8Path + "\Bin\Link.exe"
        If linkerPathName = "" Or Dir(linkerPathName, FileAttribute.Normal) = "" Then
            getVisualCPP8Paths = False
            version = -1
            Exit Function
        End If

        linkerPathName = """" + linkerPathName + """"

        libPath1 = visualCPP8Path + "\Lib"

        If libPath1 = "" Or Dir(libPath1, FileAttribute.Directory) = "" Then
            getVisualCPP8Paths = False
            version = -1
            Exit Function
        End If

        libPath1 = """" + libPath1 + """"

        includePath2 = visualCPP8Path + "\atlmfc\include"
        If includePath2 = "" Or Dir(includePath2, FileAttribute.Directory) = "" Then
            getVisualCPP8Paths = False
            version = -1
            Exit Function
        End If

        ' A failure from here on still returns False even though the compiler, linker,
        ' includePath1 and libPath1 have already been filled in and quoted.
        includePath3 = visualCPP8Path + "\PlatformSDK\Include"
        If includePath3 = "" Or Dir(includePath3, FileAttribute.Directory) = "" Then
            getVisualCPP8Paths = False
            version = -1
            Exit Function
        End If

        libPath2 = visualCPP8Path + "\PlatformSDK\Lib"

        If libPath2 = "" Or Dir(libPath2, FileAttribute.Directory) = "" Then
            getVisualCPP8Paths = False
            version = -1
            Exit Function
        End If

        libPath3 = visualCPP8Path + "\atlmfc\lib"

        ' libPath3 is the last check. Passing it reaches End Function with the True assigned at
        ' the start, and version still holds 8.
        If libPath3 = "" Or Dir(libPath3, FileAttribute.Directory) = "" Then
            getVisualCPP8Paths = False
            version = -1
            Exit Function
        End If

    End Function

#End Region


End Class
