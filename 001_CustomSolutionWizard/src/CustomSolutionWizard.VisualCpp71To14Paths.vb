Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices.Marshal

Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

#Region "   Methods for figuring out where Visual C++ is located on the harddrive."

    ''' <summary>
    ''' Finds the version 7.1 tools, either under the registry key
    ''' Microsoft\VisualStudio\7.1\Setup\VC or under visualCPPPath when that is not empty. It
    ''' returns True with version 71 only when every checked folder and file exists. At the first
    ''' missing one it returns False with version -1. Outputs assigned before that point keep their
    ''' new values, and later ones keep whatever the caller passed in. Unlike the newer versions, no
    ''' path from this function is wrapped in double quotes.
    ''' </summary>
    Public Function getVisualCPP71Paths(ByRef binPath1 As String, ByRef binPath2 As String,
                                        ByRef idePath As String, ByRef compilerPathName As String,
                                        ByRef includePath1 As String, ByRef includePath2 As String, ByRef includePath3 As String,
                                        ByRef linkerPathName As String, ByRef libPath1 As String, ByRef libPath2 As String, ByRef libPath3 As String,
                                        ByRef version As Integer, Optional ByRef visualCPPPath As String = "") As Boolean
        Dim success As Boolean
        success = True
        ' version is set up front and only overwritten with -1 on a failure path, so a True result
        ' always comes with 71.
        version = 71

        Dim cppBasePath As String
        ' An explicit folder skips the registry lookup entirely, so the existence checks below are
        ' the only validation it gets.
        If (visualCPPPath = "") Then
            cppBasePath = getRegistryStringValue(True, "Microsoft\VisualStudio\7.1\Setup\VC", "ProductDir")
            ' An empty string from getRegistryStringValue is the only sign of a missing key or
            ' value that these functions look at.
            If (cppBasePath = "") Then
                ' If we cannot find anything in the registry, there is nothing left to do.  So return failure.
                success = False
                version = -1
                Return success
            End If
        Else
            cppBasePath = visualCPPPath
        End If

        ' Every suffix appended below starts with a backslash, so the base path goes through
        ' removeBackslashFromEndOfString first. For example, with a base of C:\VC, binPath2
        ' becomes C:\VC\Bin and compilerPathName becomes C:\VC\Bin\Cl.exe.
        cppBasePath = removeBackslashFromEndOfString(cppBasePath)

        ' The first bin path is not used.
        binPath1 = ""

        ' Set up the bin directory
        binPath2 = cppBasePath & "\Bin"
        ' Make sure the bin directory exists.
        If ((binPath2 = "") Or (Dir(binPath2, FileAttribute.Directory) = "")) Then
            ' Dir returns an empty string when nothing matches the path, and every existence check
            ' in these functions relies on that.
            success = False
            version = -1
            Return success
        End If

        ' Set up the Ide directory
        idePath = cppBasePath & "\..\Common7\Ide"
        ' Make sure the Ide directory exists.
        If ((idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "")) Then
            ' The Ide folder is first looked for one level above the VC folder, as Common7\Ide.
            ' Only when that is missing is VS7CommonDir read from the registry, and Ide is then
            ' taken directly under that value.
            Dim ideBasePath As String = ""

            ideBasePath = getRegistryStringValue(True, "Microsoft\VisualStudio\7.1\Setup\VS", "VS7CommonDir")
            If (ideBasePath = "") Then
                ' If we cannot find anything in the registry, there is nothing left to do.  So return failure.
                success = False
                version = -1
                Return success
            End If

            ' For example, a VS7CommonDir value of C:\VS\Common7 gives an idePath of
            ' C:\VS\Common7\Ide.
            idePath = removeBackslashFromEndOfString(ideBasePath) & "\Ide"

            ' Make sure the new path is valid.
            If ((idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "")) Then
                success = False
                version = -1
                Return success
            End If
        End If

        ' Set up the path to the compiler
        compilerPathName = cppBasePath & "\Bin\Cl.exe"
        ' Make sure the complier exists at this path.
        If ((compilerPathName = "") Or (Dir(compilerPathName, FileAttribute.Normal) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Set up the include files location
        includePath1 = cppBasePath & "\Include"
        ' Make sure the include directory exists
        If ((includePath1 = "") Or (Dir(includePath1, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Set up the path to the linker
        linkerPathName = cppBasePath & "\Bin\Link.exe"
        ' Make sure the linker exists at this path.
        If ((linkerPathName = "") Or (Dir(linkerPathName, FileAttribute.Normal) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Set up the library file location
        libPath1 = cppBasePath & "\Lib"
        ' Make sure the library directory exists
        If ((libPath1 = "") Or (Dir(libPath1, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Set up the include MFC/ATL files location
        includePath2 = cppBasePath & "\atlmfc\include"
        ' Make sure the directory exists
        If ((includePath2 = "") Or (Dir(includePath2, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Set up the include win32 API files location
        includePath3 = cppBasePath & "\PlatformSDK\Include"
        ' Make sure the directory exists
        If ((includePath3 = "") Or (Dir(includePath3, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Set up the library src win32 API files location
        libPath2 = cppBasePath & "\PlatformSDK\Lib"
        ' Make sure the directory exists
        If ((libPath2 = "") Or (Dir(libPath2, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Set up the library src MFC/ATL file location
        libPath3 = cppBasePath & "\atlmfc\lib"
        ' Make sure the directory exists
        If ((libPath3 = "") Or (Dir(libPath3, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Reaching here means all eight checked paths exist. This is the only version that sets
        ' includePath3 and libPath2, both from the PlatformSDK folders.
        Return success
    End Function

    ''' <summary>
    ''' Finds the version 14.0 tools, with the same registry lookup, Ide fallback and failure rules
    ''' as getVisualCPP71Paths. The compiler is taken from Bin\x86_amd64 and the libraries from
    ''' Lib\amd64, and no PlatformSDK folders are checked. includePath3 and libPath2 are never
    ''' assigned here, so they keep the caller's values. compilerPathName, includePath1,
    ''' linkerPathName and libPath1 come back wrapped in double quotes, while binPath2, idePath,
    ''' includePath2 and libPath3 do not.
    ''' </summary>
    Public Function getVisualCPP14Paths(ByRef binPath1 As String, ByRef binPath2 As String,
                                        ByRef idePath As String, ByRef compilerPathName As String,
                                        ByRef includePath1 As String, ByRef includePath2 As String, ByRef includePath3 As String,
                                        ByRef linkerPathName As String, ByRef libPath1 As String, ByRef libPath2 As String, ByRef libPath3 As String,
                                        ByRef version As Integer, Optional ByRef visualCPPPath As String = "") As Boolean
        Dim success As Boolean
        success = True
        version = 14

        Dim cppBasePath As String
        If (visualCPPPath = "") Then
            cppBasePath = getRegistryStringValue(True, "Microsoft\VisualStudio\14.0\Setup\VC", "ProductDir")
            If (cppBasePath = "") Then
                ' If we cannot find anything in the registry, there is nothing left to do.  So return failure.
                success = False
                version = -1
                Return success
            End If
        Else
            cppBasePath = visualCPPPath
        End If

        ' With a base of C:\VC, binPath2 becomes C:\VC\Bin and idePath is first tried as
        ' C:\VC\..\Common7\Ide.
        cppBasePath = removeBackslashFromEndOfString(cppBasePath)

        ' The first bin path is not used.
        binPath1 = ""

        binPath2 = cppBasePath & "\Bin"
        ' Make sure the bin directory exists.
        If ((binPath2 = "") Or (Dir(binPath2, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Set up the Ide directory
        idePath = cppBasePath & "\..\Common7\Ide"
        ' Make sure the Ide directory exists.
        If ((idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "")) Then
            Dim ideBasePath As String

            ideBasePath = getRegistryStringValue(True, "Microsoft\VisualStudio\14.0\Setup\VS", "VS7CommonDir")
            If (ideBasePath = "") Then
                ' If we cannot find anything in the registry, there is nothing left to do.  So return failure.
                success = False
                version = -1
                Return success
            End If

            idePath = removeBackslashFromEndOfString(ideBasePath) & "\Ide"

            ' Make sure the new path is valid.
            If ((idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "")) Then
                success = False
                version = -1
                Return success
            End If
        End If

        ' Set up the path to the compiler
        compilerPathName = cppBasePath & "\Bin\x86_amd64\Cl.exe"
        ' Make sure the complier exists at this path.
        If ((compilerPathName = "") Or (Dir(compilerPathName, FileAttribute.Normal) = "")) Then
            ' The quotes are added only in the Else branch, after Dir has checked the bare path. A
            ' quoted path given to Dir would not be found, so this order must stay.
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to compilerPathName.
            compilerPathName = """" & compilerPathName & """"
        End If

        ' Set up the include files location
        includePath1 = cppBasePath & "\Include"
        ' Make sure the include directory exists
        If ((includePath1 = "") Or (Dir(includePath1, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to includePath1.
            includePath1 = """" & includePath1 & """"
        End If

        ' Set up the path to the linker
        linkerPathName = cppBasePath & "\Bin\Link.exe"
        ' Make sure the linker exists at this path.
        If ((linkerPathName = "") Or (Dir(linkerPathName, FileAttribute.Normal) = "")) Then
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to linkerPathName.
            linkerPathName = """" & linkerPathName & """"
        End If

        ' Set up the library file location
        libPath1 = cppBasePath & "\Lib"
        ' The folder checked and returned is Lib\amd64, not Lib itself. With a base of C:\VC,
        ' libPath1 ends up as "C:\VC\Lib\amd64" with the quote characters included.
        libPath1 = libPath1 & "\amd64"
        ' Make sure the library directory exists
        If ((libPath1 = "") Or (Dir(libPath1, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to libPath1.
            libPath1 = """" & libPath1 & """"
        End If

        ' Set up the include MFC/ATL files location
        includePath2 = cppBasePath & "\atlmfc\include"
        ' Make sure the directory exists
        If ((includePath2 = "") Or (Dir(includePath2, FileAttribute.Directory) = "")) Then
            ' includePath2 and libPath3 are returned without quotes, unlike the four paths above,
            ' so callers cannot treat all outputs the same way.
            success = False
            version = -1
            Return success
        End If

        ' Set up the library src MFC/ATL file location
        libPath3 = cppBasePath & "\atlmfc\lib"
        ' Make sure the directory exists
        If ((libPath3 = "") Or (Dir(libPath3, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Reaching here means all eight checked paths exist, with the four quoted ones already
        ' wrapped.
        Return success
    End Function

    ''' <summary>
    ''' Finds the version 12.0 tools with the same steps and output forms as getVisualCPP14Paths,
    ''' reading the 12.0 registry keys and returning version 12. includePath3 and libPath2 are left
    ''' as the caller passed them.
    ''' </summary>
    Public Function getVisualCPP12Paths(ByRef binPath1 As String, ByRef binPath2 As String,
                                        ByRef idePath As String, ByRef compilerPathName As String,
                                        ByRef includePath1 As String, ByRef includePath2 As String, ByRef includePath3 As String,
                                        ByRef linkerPathName As String, ByRef libPath1 As String, ByRef libPath2 As String, ByRef libPath3 As String,
                                        ByRef version As Integer, Optional ByRef visualCPPPath As String = "") As Boolean
        Dim success As Boolean
        success = True
        version = 12

        Dim cppBasePath As String
        If (visualCPPPath = "") Then
            cppBasePath = getRegistryStringValue(True, "Microsoft\VisualStudio\12.0\Setup\VC", "ProductDir")
            If (cppBasePath = "") Then
                ' If we cannot find anything in the registry, there is nothing left to do.  So return failure.
                success = False
                version = -1
                Return success
            End If
        Else
            cppBasePath = visualCPPPath
        End If

        ' Every suffix appended below starts with a backslash, which is why the base path is
        ' passed through removeBackslashFromEndOfString first.
        cppBasePath = removeBackslashFromEndOfString(cppBasePath)

        ' The first bin path is not used.
        binPath1 = ""

        binPath2 = cppBasePath & "\Bin"
        ' Make sure the bin directory exists.
        If ((binPath2 = "") Or (Dir(binPath2, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Set up the Ide directory
        idePath = cppBasePath & "\..\Common7\Ide"
        ' Make sure the Ide directory exists.
        If ((idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "")) Then
            Dim ideBasePath As String

            ideBasePath = getRegistryStringValue(True, "Microsoft\VisualStudio\12.0\Setup\VS", "VS7CommonDir")
            If (ideBasePath = "") Then
                ' If we cannot find anything in the registry, there is nothing left to do.  So return failure.
                success = False
                version = -1
                Return success
            End If

            idePath = removeBackslashFromEndOfString(ideBasePath) & "\Ide"

            ' Make sure the new path is valid.
            If ((idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "")) Then
                success = False
                version = -1
                Return success
            End If
        End If

        ' Set up the path to the compiler
        compilerPathName = cppBasePath & "\Bin\x86_amd64\Cl.exe"
        ' Make sure the complier exists at this path.
        If ((compilerPathName = "") Or (Dir(compilerPathName, FileAttribute.Normal) = "")) Then
            ' The quotes are added only after Dir has found the bare path, so the check never sees
            ' the quote characters.
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to compilerPathName.
            compilerPathName = """" & compilerPathName & """"
        End If

        ' Set up the include files location
        includePath1 = cppBasePath & "\Include"
        ' Make sure the include directory exists
        If ((includePath1 = "") Or (Dir(includePath1, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to includePath1.
            includePath1 = """" & includePath1 & """"
        End If

        ' Set up the path to the linker
        linkerPathName = cppBasePath & "\Bin\Link.exe"
        ' Make sure the linker exists at this path.
        If ((linkerPathName = "") Or (Dir(linkerPathName, FileAttribute.Normal) = "")) Then
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to linkerPathName.
            linkerPathName = """" & linkerPathName & """"
        End If

        ' Set up the library file location
        libPath1 = cppBasePath & "\Lib"
        ' The folder checked and returned is Lib\amd64, not Lib itself.
        libPath1 = libPath1 & "\amd64"
        ' Make sure the library file does exist
        If ((libPath1 = "") Or (Dir(libPath1, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to libPath1.
            libPath1 = """" & libPath1 & """"
        End If

        ' Set up the include MFC/ATL files location
        includePath2 = cppBasePath & "\atlmfc\include"
        ' Make sure the directory exists
        If ((includePath2 = "") Or (Dir(includePath2, FileAttribute.Directory) = "")) Then
            ' includePath2 and libPath3 are returned without quotes, unlike compilerPathName,
            ' includePath1, linkerPathName and libPath1.
            success = False
            version = -1
            Return success
        End If

        ' Set up the library src MFC/ATL file location
        libPath3 = cppBasePath & "\atlmfc\lib"
        ' Make sure the directory exists
        If ((libPath3 = "") Or (Dir(libPath3, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        Return success
    End Function

    ''' <summary>
    ''' Finds the version 11.0 tools with the same steps and output forms as getVisualCPP14Paths,
    ''' reading the 11.0 registry keys and returning version 11. includePath3 and libPath2 are left
    ''' as the caller passed them.
    ''' </summary>
    Public Function getVisualCPP11Paths(ByRef binPath1 As String, ByRef binPath2 As String,
                                        ByRef idePath As String, ByRef compilerPathName As String,
                                        ByRef includePath1 As String, ByRef includePath2 As String, ByRef includePath3 As String,
                                        ByRef linkerPathName As String, ByRef libPath1 As String, ByRef libPath2 As String, ByRef libPath3 As String,
                                        ByRef version As Integer, Optional ByRef visualCPPPath As String = "") As Boolean
        Dim success As Boolean
        success = True
        version = 11

        Dim cppBasePath As String
        If (visualCPPPath = "") Then
            cppBasePath = getRegistryStringValue(True, "Microsoft\VisualStudio\11.0\Setup\VC", "ProductDir")
            If (cppBasePath = "") Then
                ' If we cannot find anything in the registry, there is nothing left to do.  So return failure.
                success = False
                version = -1
                Return success
            End If
        Else
            cppBasePath = visualCPPPath
        End If

        cppBasePath = removeBackslashFromEndOfString(cppBasePath)

        ' The first bin path is not used.
        binPath1 = ""

        binPath2 = cppBasePath & "\Bin"
        ' Make sure the bin directory exists.
        If ((binPath2 = "") Or (Dir(binPath2, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Set up the Ide directory
        idePath = cppBasePath & "\..\Common7\Ide"
        ' Make sure the Ide directory exists.
        If ((idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "")) Then
            ' Reached only when Common7\Ide one level above the VC folder is missing. The 11.0
            ' VS7CommonDir value then decides the Ide folder.
            Dim ideBasePath As String
            ideBasePath = getRegistryStringValue(True, "Microsoft\VisualStudio\11.0\Setup\VS", "VS7CommonDir")
            If (ideBasePath = "") Then
                ' If we cannot find anything in the registry, there is nothing left to do.  So return failure.
                success = False
                version = -1
                Return success
            End If

            idePath = removeBackslashFromEndOfString(ideBasePath) & "\Ide"

            ' Make sure the new path is valid.
            If ((idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "")) Then
                success = False
                version = -1
                Return success
            End If
        End If

        ' Set up the path to the compiler
        compilerPathName = cppBasePath & "\Bin\x86_amd64\Cl.exe"
        ' Make sure the complier exists at this path.
        If ((compilerPathName = "") Or (Dir(compilerPathName, FileAttribute.Normal) = "")) Then
            ' The quotes are added only after Dir has found the bare path, so the check never sees
            ' the quote characters.
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to compilerPathName.
            compilerPathName = """" & compilerPathName & """"
        End If

        ' Set up the include files location
        includePath1 = cppBasePath & "\Include"
        ' Make sure the include directory exists
        If ((includePath1 = "") Or (Dir(includePath1, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to includePath1.
            includePath1 = """" & includePath1 & """"
        End If

        ' Set up the path to the linker
        linkerPathName = cppBasePath & "\Bin\Link.exe"
        ' Make sure the linker exists at this path.
        If ((linkerPathName = "") Or (Dir(linkerPathName, FileAttribute.Normal) = "")) Then
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to linkerPathName.
            linkerPathName = """" & linkerPathName & """"
        End If

        ' Set up the library file location
        libPath1 = cppBasePath & "\Lib"
        ' The folder checked and returned is Lib\amd64, not Lib itself.
        libPath1 = libPath1 & "\amd64"
        ' Make sure the library file does exist
        If ((libPath1 = "") Or (Dir(libPath1, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to libPath1.
            libPath1 = """" & libPath1 & """"
        End If

        ' Set up the include MFC/ATL files location
        includePath2 = cppBasePath & "\atlmfc\include"
        ' Make sure the directory exists
        If ((includePath2 = "") Or (Dir(includePath2, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Set up the library src MFC/ATL file location
        libPath3 = cppBasePath & "\atlmfc\lib"
        ' Make sure the directory exists
        If ((libPath3 = "") Or (Dir(libPath3, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        Return success
    End Function

    ''' <summary>
    ''' Finds the version 10.0 tools with the same steps and output forms as getVisualCPP14Paths,
    ''' reading the 10.0 registry keys and returning version 10. includePath3 and libPath2 are left
    ''' as the caller passed them.
    ''' </summary>
    Public Function getVisualCPP10Paths(ByRef binPath1 As String, ByRef binPath2 As String,
                                        ByRef idePath As String, ByRef compilerPathName As String,
                                        ByRef includePath1 As String, ByRef includePath2 As String, ByRef includePath3 As String,
                                        ByRef linkerPathName As String, ByRef libPath1 As String, ByRef libPath2 As String, ByRef libPath3 As String,
                                        ByRef version As Integer, Optional ByRef visualCPPPath As String = "") As Boolean
        Dim success As Boolean
        success = True
        version = 10

        Dim cppBasePath As String
        If (visualCPPPath = "") Then
            cppBasePath = getRegistryStringValue(True, "Microsoft\VisualStudio\10.0\Setup\VC", "ProductDir")
            If (cppBasePath = "") Then
                ' If we cannot find anything in the registry, there is nothing left to do.  So return failure.
                success = False
                version = -1
                Return success
            End If
        Else
            cppBasePath = visualCPPPath
        End If

        cppBasePath = removeBackslashFromEndOfString(cppBasePath)

        ' The first bin path is not used.
        binPath1 = ""

        binPath2 = cppBasePath & "\Bin"
        ' Make sure the bin directory exists.
        If ((binPath2 = "") Or (Dir(binPath2, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        ' Set up the Ide directory
        idePath = cppBasePath & "\..\Common7\Ide"
        ' Make sure the Ide directory exists.
        If ((idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "")) Then
            ' Reached only when Common7\Ide one level above the VC folder is missing. The 10.0
            ' VS7CommonDir value then decides the Ide folder.
            Dim ideBasePath As String
            ideBasePath = getRegistryStringValue(True, "Microsoft\VisualStudio\10.0\Setup\VS", "VS7CommonDir")
            If (ideBasePath = "") Then
                ' If we cannot find anything in the registry, there is nothing left to do.  So return failure.
                success = False
                version = -1
                Return success
            End If

            idePath = removeBackslashFromEndOfString(ideBasePath) & "\Ide"

            ' Make sure the new path is valid.
            If ((idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "")) Then
                success = False
                version = -1
                Return success
            End If
        End If

        ' Set up the path to the compiler
        compilerPathName = cppBasePath & "\Bin\x86_amd64\Cl.exe"
        ' Make sure the complier exists at this path.
        If ((compilerPathName = "") Or (Dir(compilerPathName, FileAttribute.Normal) = "")) Then
            ' The quotes are added only after Dir has found the bare path, so the check never sees
            ' the quote characters.
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to compilerPathName.
            compilerPathName = """" & compilerPathName & """"
        End If

        ' Set up the include files location
        includePath1 = cppBasePath & "\Include"
        ' Make sure the include directory exists
        If ((includePath1 = "") Or (Dir(includePath1, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to includePath1.
            includePath1 = """" & includePath1 & """"
        End If

        ' Set up the path to the linker
        linkerPathName = cppBasePath & "\Bin\Link.exe"
        ' Make sure the linker exists at this path.
        If ((linkerPathName = "") Or (Dir(linkerPathName, FileAttribute.Normal) = "")) Then
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to linkerPathName.
            linkerPathName = """" & linkerPathName & """"
        End If

        ' Set up the library file location
        libPath1 = cppBasePath & "\Lib"
        ' The folder checked and returned is Lib\amd64, not Lib itself.
        libPath1 = libPath1 & "\amd64"
        ' Make sure the library file does exist
        If ((libPath1 = "") Or (Dir(libPath1, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        Else
            ' Add double quotes to libPath1.
            libPath1 = """" & libPath1 & """"
        End If

        ' Set up the include MFC/ATL files location
        includePath2 = cppBasePath & "\atlmfc\include"
        ' Make sure the directory exists
        If ((includePath2 = "") Or (Dir(includePath2, FileAttribute.Directory) = "")) Then
            ' includePath2 and libPath3 are returned without quotes, unlike compilerPathName,
            ' includePath1, linkerPathName and libPath1.
            success = False
            version = -1
            Return success
        End If

        ' Set up the library src MFC/ATL file location
        libPath3 = cppBasePath & "\atlmfc\lib"
        ' Make sure the directory exists
        If ((libPath3 = "") Or (Dir(libPath3, FileAttribute.Directory) = "")) Then
            success = False
            version = -1
            Return success
        End If

        Return success
    End Function


#End Region
End Class
