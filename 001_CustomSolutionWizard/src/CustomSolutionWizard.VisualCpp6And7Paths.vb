' Locates a Visual C++ toolchain by probing the registry and the file system, and fills ByRef
' output strings with the bin, IDE, include and lib folders, the compiler and linker paths, and a
' version number. getVisualCPPPaths drives the search. It tries each version-specific probe from
' newest to oldest, first with an empty folder and then with a default folder under Program Files.
' If all of those fail, it retries the 7.1, 7.0 and 6.0 probes on a folder taken from a user
' option in the registry. Every probe writes into the same shared output variables, and the 6.0
' and 7.0 probes shown here stop at the first missing folder or file. A failed probe can leave
' some outputs filled, so callers should use them only when the returned value is True.
Option Explicit On

Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

#Region "Visual C++ - Compiler and Linker"

    ''' <summary>
    ''' Returns True as soon as one probe in the chain succeeds, and that probe's outputs are left
    ''' in the ByRef arguments. It returns False only when every default probe fails and the
    ''' user-configured folder is empty, or when the final 6.0 probe on that folder also fails.
    ''' </summary>
    Public Function getVisualCPPPaths(ByRef binPath1 As String, _
                                       ByRef binPath2 As String, _
                                       ByRef idePath As String, _
                                       ByRef compilerPathName As String, _
                                       ByRef includePath1 As String, _
                                       ByRef includePath2 As String, _
                                       ByRef includePath3 As String, _
                                       ByRef linkerPathName As String, _
                                       ByRef libPath1 As String, _
                                       ByRef libPath2 As String, _
                                       ByRef libPath3 As String, _
                                       ByRef version As Integer) As Boolean
        ' This is a master function that will try its best if find the correct version of Visual C++.  Really,
        ' it should just be calling the getVisualCPPXPaths() function.  But some customers have reported cases
        ' where the getVisualCPPXPaths() function isn't working well (getVisualCPP7Paths, getVisualCPP6Paths,
        ' etc.), so to keep customers moving forward, this function is constructed on some added logic.  If the
        ' getVisualCPPXPaths() function works well for most customers, this function should just do a simply
        ' call to the getVisualCPPXPaths() function with the latest version installed for all customers.  But
        ' for now, we'll keep this function simply calling getVisualCPP14Paths() for brand new developer 
        ' licenses that have been given access to the 'g_ForceCompileWithVC6' flag, and then try to see if the
        ' logic developed in this function is robust for VC9 and VC8 for all customers.

        getVisualCPPPaths = True

        ' VB's Or does not short-circuit, so each newer-version probe from here to the 7.0 probe
        ' still runs and writes the outputs even when g_ForceCompileWithVC6 is True. Its result is
        ' ignored in that case, so control reaches the 6.0 probes, which overwrite the outputs.
        ' With the flag False, the chain stops at the first probe that returns True. For example,
        ' if the 14 probe fails with an empty folder but succeeds with its default folder, the
        ' function returns True from the second test.
        If g_ForceCompileWithVC6 Or (getVisualCPP14Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "") = False) Then
            ' The second attempt for each version passes a default install folder built by
            ' appending g_64BitProgramFilesExtension directly after "C:\Program Files".
            If g_ForceCompileWithVC6 Or (getVisualCPP14Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "C:\Program Files" & g_64BitProgramFilesExtension & "\Microsoft Visual Studio 14.0\VC") = False) Then
                If g_ForceCompileWithVC6 Or (getVisualCPP12Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "") = False) Then
                    If g_ForceCompileWithVC6 Or (getVisualCPP12Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "C:\Program Files" & g_64BitProgramFilesExtension & "\Microsoft Visual Studio 12.0\VC") = False) Then
                        If g_ForceCompileWithVC6 Or (getVisualCPP11Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "") = False) Then
                            If g_ForceCompileWithVC6 Or (getVisualCPP11Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "C:\Program Files" & g_64BitProgramFilesExtension & "\Microsoft Visual Studio 11.0\VC") = False) Then
                                If g_ForceCompileWithVC6 Or (getVisualCPP10Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "") = False) Then
                                    If g_ForceCompileWithVC6 Or (getVisualCPP10Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "C:\Program Files" & g_64BitProgramFilesExtension & "\Microsoft Visual Studio 10.0\VC") = False) Then
                                        If g_ForceCompileWithVC6 Or (getVisualCPP9Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "") = False) Then
                                            If g_ForceCompileWithVC6 Or (getVisualCPP9Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "C:\Program Files" & g_64BitProgramFilesExtension & "\Microsoft Visual Studio 9.0\VC") = False) Then
                                                If g_ForceCompileWithVC6 Or (getVisualCPP8Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "") = False) Then
                                                    If g_ForceCompileWithVC6 Or (getVisualCPP8Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "C:\Program Files" & g_64BitProgramFilesExtension & "\Microsoft Visual Studio 8\VC") = False) Then
                                                        If g_ForceCompileWithVC6 Or (getVisualCPP71Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "") = False) Then
                                                            If g_ForceCompileWithVC6 Or (getVisualCPP71Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "C:\Program Files" & g_64BitProgramFilesExtension & "\Microsoft Visual Studio .NET 2003\Vc7") = False) Then
                                                                If g_ForceCompileWithVC6 Or (getVisualCPP7Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "") = False) Then
                                                                    If g_ForceCompileWithVC6 Or (getVisualCPP7Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "C:\Program Files" & g_64BitProgramFilesExtension & "\Microsoft Visual Studio .NET\Vc7") = False) Then
                                                                        ' The 6.0 probes are not gated by the force flag, so
                                                                        ' this is where a forced search actually gets its
                                                                        ' result.
                                                                        If (getVisualCPP6Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "") = False) Then
                                                                            If (getVisualCPP6Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, "C:\Program Files" & g_64BitProgramFilesExtension & "\Microsoft Visual Studio\VC98") = False) Then

                                                                                ' This last resort uses a folder that the user
                                                                                ' configured and that is stored as a registry value.
                                                                                ' The newer-version probes are never tried on it,
                                                                                ' only 7.1, 7.0 and 6.0, in that order.
                                                                                Dim visualCPPPath As String = getRegistryStringValue(False, "GallaVan\UserOptions", "CSWVisualCPPPath")
                                                                                ' With no configured folder there is nothing left to
                                                                                ' try, so the overall result becomes False.
                                                                                If visualCPPPath = "" Then
                                                                                    getVisualCPPPaths = False
                                                                                ElseIf (getVisualCPP71Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, visualCPPPath) = False) Then
                                                                                    ' Reached only when the 7.1 probe rejected the
                                                                                    ' configured folder. The 6.0 probe below then
                                                                                    ' decides the final result.
                                                                                    If (getVisualCPP7Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, visualCPPPath) = False) Then
                                                                                        getVisualCPPPaths = getVisualCPP6Paths(binPath1, binPath2, idePath, compilerPathName, includePath1, includePath2, includePath3, linkerPathName, libPath1, libPath2, libPath3, version, visualCPPPath)
                                                                                    End If
                                                                                End If

                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Checks for a 6.0 layout and returns True only if every required folder and file exists. The
    ''' product folder comes from the registry or from visualCPPPath. On any failure it sets version
    ''' to -1 and returns False at once, leaving earlier outputs as already assigned.
    ''' </summary>
    Public Function getVisualCPP6Paths(ByRef binPath1 As String, _
                                       ByRef binPath2 As String, _
                                       ByRef idePath As String, _
                                       ByRef compilerPathName As String, _
                                       ByRef includePath1 As String, _
                                       ByRef includePath2 As String, _
                                       ByRef includePath3 As String, _
                                       ByRef linkerPathName As String, _
                                       ByRef libPath1 As String, _
                                       ByRef libPath2 As String, _
                                       ByRef libPath3 As String, _
                                       ByRef version As Integer, _
                                       Optional ByRef visualCPPPath As String = "") As Boolean
        ' This function will check to see if Visual C++ version 6.0 is installed, and if so, it will return true.
        ' It will return false otherwise.

        Dim productDir As String
        ' vsCommonDir holds the registry fallback used when the common MSDev98 folders are not
        ' beside the product folder. It is read again separately for the IDE check.
        Dim vsCommonDir As String = ""
        ' The function starts optimistic. Each failed check below flips the result to False and
        ' leaves immediately, so reaching the end means every check passed.
        getVisualCPP6Paths = True
        ' version is set before any check so that a fully successful run reports 6. Every failure
        ' path resets it to -1.
        version = 6

        ' Check to see if Visual C++ is installed.
        If visualCPPPath = "" Then
            ' An empty visualCPPPath means the install location is read from the registry. A
            ' missing registry value fails the probe without touching any path output.
            productDir = getRegistryStringValue(True, "Microsoft\DevStudio\6.0\Products\Microsoft Visual C++", "ProductDir")
            If productDir = "" Then
                getVisualCPP6Paths = False
                version = -1
                GoTo cleanExit
            End If
        Else
            ' A caller-supplied folder is used as given, with no trailing backslash removed here,
            ' unlike the 7.0 probe.
            productDir = visualCPPPath
        End If

        ' Check to see if the special Visual Studio bin directory is in the registry.
        ' This is useful for customers that manually install the VC 6.0 compiler.
        binPath1 = productDir & "\..\Common\MSDev98\Bin"
        ' Dir returns an empty string when nothing matches the path and attribute. An empty result
        ' therefore means the folder does not exist, and the registry fallback below is used
        ' instead.
        If (binPath1 = "") Or (Dir(binPath1, FileAttribute.Directory) = "") Then
            'Visual C++ special bin directory not installed, probably because this system stopped installing C++ with the full version of Visual Studio at some point.
            vsCommonDir = getRegistryStringValue(True, "Microsoft\VisualStudio\6.0\Setup", "VsCommonDir")
            ' Without the VsCommonDir value there is no second place to look, so the probe fails.
            If vsCommonDir = "" Then
                getVisualCPP6Paths = False
                version = -1
                GoTo cleanExit
            End If
            ' The trailing backslash is trimmed so the appended part joins with a single
            ' separator. For example, a value ending in "Common\" still yields
            ' "...Common\MSDev98\Bin".
            binPath1 = removeBackslashFromEndOfString(vsCommonDir) & "\MSDev98\Bin"
            If (binPath1 = "") Or (Dir(binPath1, FileAttribute.Directory) = "") Then
                getVisualCPP6Paths = False
                version = -1
                GoTo cleanExit
            End If
        End If
        ' binPath2 has no fallback. A missing Bin folder under the product folder fails the probe.
        binPath2 = productDir & "\Bin"
        If (binPath2 = "") Or (Dir(binPath2, FileAttribute.Directory) = "") Then
            getVisualCPP6Paths = False
            version = -1
            Exit Function
        End If
        ' The IDE folder follows the same two-step search as binPath1: first beside the product
        ' folder, then under the registry's VsCommonDir.
        idePath = productDir & "\..\Common\MSDev98\Bin\Ide"
        If (idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "") Then
            'Visual C++ special ide directory not installed, probably because this system stopped installing C++ with the full version of Visual Studio at some point.
            vsCommonDir = getRegistryStringValue(True, "Microsoft\VisualStudio\6.0\Setup", "VsCommonDir")
            If vsCommonDir = "" Then
                getVisualCPP6Paths = False
                version = -1
                GoTo cleanExit
            End If
            idePath = removeBackslashFromEndOfString(vsCommonDir) & "\MSDev98\Bin\Ide"
            If (idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "") Then
                getVisualCPP6Paths = False
                version = -1
                GoTo cleanExit
            End If
        End If
        ' FileAttribute.Normal makes Dir match an ordinary file, so this checks that Cl.exe itself
        ' exists rather than a folder.
        compilerPathName = productDir & "\Bin\Cl.exe"
        If (compilerPathName = "") Or (Dir(compilerPathName, FileAttribute.Normal) = "") Then
            getVisualCPP6Paths = False
            version = -1
            Exit Function
        End If
        ' In this probe includePath1 and includePath3 both point to the product folder's Include,
        ' and libPath1 and libPath2 both point to its Lib. The same folder is therefore reported
        ' twice, whereas the 7.0 probe uses separate PlatformSDK folders.
        includePath1 = productDir & "\Include"
        If (includePath1 = "") Or (Dir(includePath1, FileAttribute.Directory) = "") Then
            getVisualCPP6Paths = False
            version = -1
            Exit Function
        End If
        ' The linker must sit beside the compiler in the product folder's Bin.
        linkerPathName = productDir & "\Bin\Link.exe"
        If (linkerPathName = "") Or (Dir(linkerPathName, FileAttribute.Normal) = "") Then
            getVisualCPP6Paths = False
            version = -1
            Exit Function
        End If
        libPath1 = productDir & "\Lib"
        If (libPath1 = "") Or (Dir(libPath1, FileAttribute.Directory) = "") Then
            getVisualCPP6Paths = False
            version = -1
            Exit Function
        End If
        ' The MFC headers are required, so a product folder without MFC is rejected.
        includePath2 = productDir & "\MFC\Include"
        If (includePath2 = "") Or (Dir(includePath2, FileAttribute.Directory) = "") Then
            getVisualCPP6Paths = False
            version = -1
            Exit Function
        End If
        includePath3 = productDir & "\Include"
        If (includePath3 = "") Or (Dir(includePath3, FileAttribute.Directory) = "") Then
            getVisualCPP6Paths = False
            version = -1
            Exit Function
        End If
        libPath2 = productDir & "\Lib"
        If (libPath2 = "") Or (Dir(libPath2, FileAttribute.Directory) = "") Then
            getVisualCPP6Paths = False
            version = -1
            Exit Function
        End If
        ' This is the last required folder. Passing it leaves the result True and version at 6.
        libPath3 = productDir & "\MFC\lib"
        If (libPath3 = "") Or (Dir(libPath3, FileAttribute.Directory) = "") Then
            getVisualCPP6Paths = False
            version = -1
            Exit Function
        End If

' The label sits at the very end, so GoTo cleanExit and Exit Function have the same effect here.
cleanExit:

    End Function

    ''' <summary>
    ''' Checks for a 7.0 layout in the same way as the 6.0 probe, with the same rule: the first
    ''' missing item sets version to -1 and returns False. It differs in where it looks for the IDE
    ''' and SDK folders, and it passes visualCPPPath by value.
    ''' </summary>
    Public Function getVisualCPP7Paths(ByRef binPath1 As String, _
                                       ByRef binPath2 As String, _
                                       ByRef idePath As String, _
                                       ByRef compilerPathName As String, _
                                       ByRef includePath1 As String, _
                                       ByRef includePath2 As String, _
                                       ByRef includePath3 As String, _
                                       ByRef linkerPathName As String, _
                                       ByRef libPath1 As String, _
                                       ByRef libPath2 As String, _
                                       ByRef libPath3 As String, _
                                       ByRef version As Integer, _
                                       Optional ByVal visualCPPPath As String = "") As Boolean
        ' This function will check to see if Visual C++ version 7.0 is installed, and if so, it will return true.
        ' It will return false otherwise.

        Dim productDir As String
        ' VS7CommonDir is read from the registry only when the IDE folder is not found beside the
        ' product folder.
        Dim VS7CommonDir As String = ""
        getVisualCPP7Paths = True
        ' version is reported as 7 only if every check below passes. Every failure path resets it
        ' to -1.
        version = 7

        ' Check to see if Visual C++ is installed.
        If visualCPPPath = "" Then
            ' The product folder comes from the 7.0 setup key when no explicit folder was passed.
            ' A missing value fails the probe before any output is written except version.
            productDir = getRegistryStringValue(True, "Microsoft\VisualStudio\7.0\Setup\VC", "ProductDir")
            If productDir = "" Then
                getVisualCPP7Paths = False
                version = -1
                GoTo cleanExit
            End If
        Else
            productDir = visualCPPPath
        End If

        ' The trailing backslash is trimmed from both registry and caller-supplied folders, so
        ' "C:\VS\Vc7\" and "C:\VS\Vc7" both give "C:\VS\Vc7\Bin" below.
        productDir = removeBackslashFromEndOfString(productDir)

        ' This layout has no separate common bin folder to search, so binPath1 is always returned
        ' empty by this probe.
        binPath1 = ""
        ' The product folder's Bin must exist, and it has no fallback.
        binPath2 = productDir & "\Bin"
        If (binPath2 = "") Or (Dir(binPath2, FileAttribute.Directory) = "") Then
            getVisualCPP7Paths = False
            version = -1
            Exit Function
        End If

        ' The IDE folder is expected in a Common7 sibling of the product folder. If it is absent,
        ' the registry's VS7CommonDir is tried next.
        idePath = productDir & "\..\Common7\Ide"
        If (idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "") Then
            VS7CommonDir = getRegistryStringValue(True, "Microsoft\VisualStudio\7.0\Setup\VS", "VS7CommonDir")
            If VS7CommonDir = "" Then
                getVisualCPP7Paths = False
                version = -1
                GoTo cleanExit
            End If
            ' The registry value is trimmed before Ide is appended. If that folder is also
            ' missing, the probe fails.
            idePath = removeBackslashFromEndOfString(VS7CommonDir) & "\Ide"
            If (idePath = "") Or (Dir(idePath, FileAttribute.Directory) = "") Then
                getVisualCPP7Paths = False
                version = -1
                GoTo cleanExit
            End If
        End If

        ' FileAttribute.Normal checks for the Cl.exe file itself.
        compilerPathName = productDir & "\Bin\Cl.exe"
        If (compilerPathName = "") Or (Dir(compilerPathName, FileAttribute.Normal) = "") Then
            getVisualCPP7Paths = False
            version = -1
            Exit Function
        End If

        ' This is the product folder's own Include, separate from the ATL/MFC and Platform SDK
        ' header folders checked below.
        includePath1 = productDir & "\Include"
        If (includePath1 = "") Or (Dir(includePath1, FileAttribute.Directory) = "") Then
            getVisualCPP7Paths = False
            version = -1
            Exit Function
        End If

        ' The linker must sit beside the compiler in Bin.
        linkerPathName = productDir & "\Bin\Link.exe"
        If (linkerPathName = "") Or (Dir(linkerPathName, FileAttribute.Normal) = "") Then
            getVisualCPP7Paths = False
            version = -1
            Exit Function
        End If

        ' The main library folder is required before the ATL/MFC and SDK libraries are checked.
        libPath1 = productDir & "\Lib"
        If (libPath1 = "") Or (Dir(libPath1, FileAttribute.Directory) = "") Then
            getVisualCPP7Paths = False
            version = -1
            Exit Function
        End If

        ' ATL/MFC headers are required, so a compiler-only install without them is rejected.
        includePath2 = productDir & "\atlmfc\include"
        If (includePath2 = "") Or (Dir(includePath2, FileAttribute.Directory) = "") Then
            getVisualCPP7Paths = False
            version = -1
            Exit Function
        End If
        ' The Platform SDK headers are expected inside the product folder, not in a separately
        ' installed SDK.
        includePath3 = productDir & "\PlatformSDK\Include"
        If (includePath3 = "") Or (Dir(includePath3, FileAttribute.Directory) = "") Then
            getVisualCPP7Paths = False
            version = -1
            Exit Function
        End If
        ' The SDK libraries are reported as libPath2 and checked under the same PlatformSDK folder
        ' as the headers.
        libPath2 = productDir & "\PlatformSDK\Lib"
        If (libPath2 = "") Or (Dir(libPath2, FileAttribute.Directory) = "") Then
            getVisualCPP7Paths = False
            version = -1
            Exit Function
        End If
        ' This is the final check. Passing it leaves the result True and version at 7.
        libPath3 = productDir & "\atlmfc\lib"
        If (libPath3 = "") Or (Dir(libPath3, FileAttribute.Directory) = "") Then
            getVisualCPP7Paths = False
            version = -1
            Exit Function
        End If

' The label is at the end, so jumping here just returns with whatever result and version were set.
cleanExit:

    End Function

#End Region

End Class
