' Finds where developer tools are installed by reading install locations from the registry through
' getRegistryStringValue, and turns numeric version codes into display labels. Each dispatcher
' such as getVisualBasicPath or getExcelPath calls its per-version lookups from newest to oldest
' and stops at the first one that returns True. It hands back both the path and a version code
' through ByRef arguments. Most per-version lookups treat an empty registry value as not installed
' and then confirm the file exists with Dir, which returns an empty string when nothing matches.
' GetNumberComponentChannels instead queries a late-bound object by sending it command strings.
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Runtime.InteropServices.Marshal
Imports System.IO


Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form


#Region "Shared Functions"

    ''' <summary>
    ''' Returns 0 unless every step succeeds. For axonName "A1" and accessPoint "In", it first sends
    ''' A1.engineAtAccessPoint ("In"), with Chr(34) supplying the quotes, to get the parent's name.
    ''' It then asks whether that parent is a MultiChannelStream and reads channels ( ) only if it
    ''' is. Because NSBB is an Object, each send is late-bound, and its results are converted
    ''' implicitly to String, Boolean or Long.
    ''' </summary>
    Public Function GetNumberComponentChannels(ByRef NSBB As Object, ByRef axonName As String, ByRef accessPoint As String) As Long

        Dim parentName As String
        Dim parentHasChannels As Boolean
        Dim channels As Long

        ' Starting at zero means an empty axonName, an empty parent name or a parent without
        ' channels all return 0.
        channels = 0
        If (axonName <> "") Then
            parentName = NSBB.send(axonName + ".engineAtAccessPoint (" + Chr(34) + accessPoint + Chr(34) + ")")
            If (parentName = "") Then
                parentHasChannels = False
            Else
                parentHasChannels = NSBB.send(parentName + ".isKindOf (" + Chr(34) + "MultiChannelStream" + Chr(34) + ")")
                ' A File parent is switched to its "Training" data set and translated before
                ' anything else is asked of it. This happens whether or not it is also a
                ' MultiChannelStream, so the channel count below reflects that data set.
                If (NSBB.send(parentName + ".isKindOf (" + Chr(34) + "File" + Chr(34) + ")")) Then
                    NSBB.send(parentName + ".setActiveDataSet (" + Chr(34) + "Training" + Chr(34) + ")")
                    NSBB.send(parentName + ".translateIfNeeded ( )")
                End If
            End If
            If (parentHasChannels) Then
                channels = NSBB.send(parentName + ".channels ( )")
            End If
        End If
        GetNumberComponentChannels = channels
    End Function

    Public Function getVisualBasicPath(ByRef visualBasicPathName As String, ByRef versionNum As Integer) As Boolean
        Dim result As Boolean
        ' The lookups run from newest to oldest, so the newest install found wins. Version 7.1 is
        ' encoded as 71, which is numerically larger than 14. Any code that compares versionNum
        ' with < or > must treat 71 as falling between 7 and 8.
        If (getVisualBasic14Path(visualBasicPathName)) Then
            result = True
            versionNum = 14
        ElseIf (getVisualBasic12Path(visualBasicPathName)) Then
            result = True
            versionNum = 12
        ElseIf (getVisualBasic11Path(visualBasicPathName)) Then
            result = True
            versionNum = 11
        ElseIf (getVisualBasic10Path(visualBasicPathName)) Then
            result = True
            versionNum = 10
        ElseIf (getVisualBasic9Path(visualBasicPathName)) Then
            result = True
            versionNum = 9
        ElseIf (getVisualBasic8Path(visualBasicPathName)) Then
            result = True
            versionNum = 8
        ElseIf (getVisualBasic71Path(visualBasicPathName)) Then
            result = True
            versionNum = 71
        ElseIf (getVisualBasic7Path(visualBasicPathName)) Then
            result = True
            versionNum = 7
        ElseIf (getVisualBasic6Path(visualBasicPathName)) Then
            result = True
            versionNum = 6
        ElseIf (getVisualBasic5Path(visualBasicPathName)) Then
            result = True
            versionNum = 5
        Else
            ' Each failed lookup may already have written to visualBasicPathName through ByRef.
            ' The path is therefore meaningful only when the function returns True, and callers
            ' should check the Boolean rather than the string.
            result = False
            versionNum = -1
        End If

        getVisualBasicPath = result

    End Function

    Public Function getVisualBasicDisplayName(ByRef vbVersion As Integer) As String
        Dim displayName As String
        ' The default label covers any code not listed below, including the -1 that
        ' getVisualBasicPath reports when nothing was found. For example, a code of 13 gets this
        ' generic text.
        displayName = "Visual Basic 6 / 7 / 8 / 9 / 10 / 11"
        If (vbVersion = 5) Then
            displayName = "Visual Basic 5"
        ElseIf (vbVersion = 6) Then
            displayName = "Visual Basic 6"
        ElseIf (vbVersion = 7) Then
            displayName = "Visual Basic 7 (.NET)"
        ElseIf (vbVersion = 71) Then
            displayName = "Visual Basic 7.1 (.NET 2003)"
        ElseIf (vbVersion = 8) Then
            displayName = "Visual Basic 8 (.NET 2005)"
        ElseIf (vbVersion = 9) Then
            displayName = "Visual Basic 9 (VS 2008)"
        ElseIf (vbVersion = 10) Then
            displayName = "Visual Basic 10 (VS 2010)"
        ElseIf (vbVersion = 11) Then
            displayName = "Visual Basic 11 (VS 2012)"
        ElseIf (vbVersion = 12) Then
            displayName = "Visual Basic 12 (VS 2013)"
        ElseIf (vbVersion = 14) Then
            displayName = "Visual Basic 14 (VS 2015)"
        End If
        getVisualBasicDisplayName = displayName
    End Function

    Public Function getVisualBasic5Path(ByRef visualBasic5PathName As String) As Boolean
        Dim pathName As String

        getVisualBasic5Path = True
        ' An empty registry value means not installed, and the function exits before the ByRef
        ' argument is assigned, so the caller's string keeps its prior value.
        pathName = getRegistryStringValue(True, "Microsoft\Visual Basic\5.0", "InstallDir")
        If (pathName = "") Then
            getVisualBasic5Path = False
            Exit Function
        End If
        visualBasic5PathName = pathName + "\vb5.exe"
        ' Dir returns an empty string when the composed executable path matches no file, so a
        ' stale registry entry still reports False.
        If (visualBasic5PathName = "" Or Dir(visualBasic5PathName) = "") Then
            getVisualBasic5Path = False
        End If
    End Function

    Public Function getVisualBasic6Path(ByRef visualBasic6PathName As String) As Boolean
        Dim pathName As String

        getVisualBasic6Path = True
        ' Falls back to a second registry key when InstallDir is empty. The function returns True
        ' as soon as either key yields a directory, because the composed path is not checked with
        ' Dir here.
        pathName = getRegistryStringValue(True, "Microsoft\Visual Basic\6.0", "InstallDir")
        If (pathName = "") Then
            pathName = getRegistryStringValue(True, "Microsoft\VisualStudio\6.0\Setup\Microsoft Visual Basic", "ProductDir")
            If (pathName = "") Then
                getVisualBasic6Path = False
                Exit Function
            End If
        End If
        visualBasic6PathName = pathName + "\vb6.exe"
    End Function

    Public Function getVisualBasic7Path(ByRef visualBasic7PathName As String) As Boolean

        getVisualBasic7Path = True
        ' EnvironmentPath holds a full executable path, so no file name is appended.
        ' VS7EnvironmentLocation is read only when the first value is empty or names no existing
        ' file.
        visualBasic7PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\7.0\Setup\VS", "EnvironmentPath")
        If (visualBasic7PathName = "" Or Dir(visualBasic7PathName) = "") Then
            visualBasic7PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\7.0\Setup\VS", "VS7EnvironmentLocation")
            If (visualBasic7PathName = "" Or Dir(visualBasic7PathName) = "") Then
                getVisualBasic7Path = False
            End If
        End If
    End Function
    ''' <summary>
    ''' Same two-value probe as the 7.0 lookup, applied to the 7.1 setup key. Its result is reported
    ''' by getVisualBasicPath as code 71.
    ''' </summary>
    Public Function getVisualBasic71Path(ByRef visualBasic71PathName As String) As Boolean

        getVisualBasic71Path = True
        visualBasic71PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\7.1\Setup\VS", "EnvironmentPath")
        If (visualBasic71PathName = "" Or Dir(visualBasic71PathName) = "") Then
            visualBasic71PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\7.1\Setup\VS", "VS7EnvironmentLocation")
            If (visualBasic71PathName = "" Or Dir(visualBasic71PathName) = "") Then
                getVisualBasic71Path = False
            End If
        End If
    End Function
    ''' <summary>
    ''' Follows the same two-value pattern: EnvironmentPath first, then VS7EnvironmentLocation, each
    ''' accepted only if Dir finds the file.
    ''' </summary>
    Public Function getVisualBasic8Path(ByRef visualBasic8PathName As String) As Boolean

        getVisualBasic8Path = True
        visualBasic8PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\8.0\Setup\VS", "EnvironmentPath")
        If (visualBasic8PathName = "" Or Dir(visualBasic8PathName) = "") Then
            visualBasic8PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\8.0\Setup\VS", "VS7EnvironmentLocation")
            If (visualBasic8PathName = "" Or Dir(visualBasic8PathName) = "") Then
                getVisualBasic8Path = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Same two-value probe under the 9.0 setup key.
    ''' </summary>
    Public Function getVisualBasic9Path(ByRef visualBasic9PathName As String) As Boolean

        getVisualBasic9Path = True
        visualBasic9PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\9.0\Setup\VS", "EnvironmentPath")
        If (visualBasic9PathName = "" Or Dir(visualBasic9PathName) = "") Then
            visualBasic9PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\9.0\Setup\VS", "VS7EnvironmentLocation")
            If (visualBasic9PathName = "" Or Dir(visualBasic9PathName) = "") Then
                getVisualBasic9Path = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Same two-value probe under the 10.0 setup key.
    ''' </summary>
    Public Function getVisualBasic10Path(ByRef visualBasic10PathName As String) As Boolean

        getVisualBasic10Path = True
        visualBasic10PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\10.0\Setup\VS", "EnvironmentPath")
        If (visualBasic10PathName = "" Or Dir(visualBasic10PathName) = "") Then
            visualBasic10PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\10.0\Setup\VS", "VS7EnvironmentLocation")
            If (visualBasic10PathName = "" Or Dir(visualBasic10PathName) = "") Then
                getVisualBasic10Path = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Same two-value probe under the 11.0 setup key.
    ''' </summary>
    Public Function getVisualBasic11Path(ByRef visualBasic11PathName As String) As Boolean

        getVisualBasic11Path = True
        visualBasic11PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\11.0\Setup\VS", "EnvironmentPath")
        If (visualBasic11PathName = "" Or Dir(visualBasic11PathName) = "") Then
            visualBasic11PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\11.0\Setup\VS", "VS7EnvironmentLocation")
            If (visualBasic11PathName = "" Or Dir(visualBasic11PathName) = "") Then
                getVisualBasic11Path = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Same two-value probe under the 12.0 setup key.
    ''' </summary>
    Public Function getVisualBasic12Path(ByRef visualBasic12PathName As String) As Boolean

        getVisualBasic12Path = True
        visualBasic12PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\12.0\Setup\VS", "EnvironmentPath")
        If (visualBasic12PathName = "" Or Dir(visualBasic12PathName) = "") Then
            visualBasic12PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\12.0\Setup\VS", "VS7EnvironmentLocation")
            If (visualBasic12PathName = "" Or Dir(visualBasic12PathName) = "") Then
                getVisualBasic12Path = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Same two-value probe under the 14.0 setup key. getVisualBasicPath tries this lookup first.
    ''' </summary>
    Public Function getVisualBasic14Path(ByRef visualBasic14PathName As String) As Boolean

        getVisualBasic14Path = True
        visualBasic14PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\14.0\Setup\VS", "EnvironmentPath")
        If (visualBasic14PathName = "" Or Dir(visualBasic14PathName) = "") Then
            visualBasic14PathName = getRegistryStringValue(True, "Microsoft\VisualStudio\14.0\Setup\VS", "VS7EnvironmentLocation")
            If (visualBasic14PathName = "" Or Dir(visualBasic14PathName) = "") Then
                getVisualBasic14Path = False
            End If
        End If
    End Function
    Public Function getVisualCPPDisplayName(ByRef cppVersion As Integer) As String
        Dim displayName As String

        ' Unlisted codes, such as 13 or -1, fall back to the generic label. Like the Visual Basic
        ' labels, this one uses 71 for version 7.1.
        displayName = "Visual C++ 6 or higher"
        If (cppVersion = 6) Then
            displayName = "Visual C++ 6"
        ElseIf (cppVersion = 7) Then
            displayName = "Visual C++ 7 (.NET)"
        ElseIf (cppVersion = 71) Then
            displayName = "Visual C++ 7.1 (.NET 2003)"
        ElseIf (cppVersion = 8) Then
            displayName = "Visual C++ 8 (.NET 2005)"
        ElseIf (cppVersion = 9) Then
            displayName = "Visual C++ 9 (VS 2008)"
        ElseIf (cppVersion = 10) Then
            displayName = "Visual C++ 10 (VS 2010)"
        ElseIf (cppVersion = 11) Then
            displayName = "Visual C++ 11 (VS 2012)"
        ElseIf (cppVersion = 12) Then
            displayName = "Visual C++ 12 (VS 2013)"
        ElseIf (cppVersion = 14) Then
            displayName = "Visual C++ 14 (VS 2015)"
        End If
        getVisualCPPDisplayName = displayName
    End Function

    Public Function getCSharpDisplayName(ByRef CSharpVersion As Integer) As String
        Dim displayName As String

        ' The generic label covers every code below 9 and any code not listed, such as 13.
        displayName = "Visual C# 9 or higher"
        If (CSharpVersion = 9) Then
            displayName = "Visual C# 9 (VS 2008)"
        ElseIf (CSharpVersion = 10) Then
            displayName = "Visual C# 10 (VS 2010)"
        ElseIf (CSharpVersion = 11) Then
            displayName = "Visual C# 11 (VS 2012)"
        ElseIf (CSharpVersion = 12) Then
            displayName = "Visual C# 12 (VS 2013)"
        ElseIf (CSharpVersion = 14) Then
            displayName = "Visual C# 14 (VS 2015)"
        End If
        getCSharpDisplayName = displayName
    End Function

    Public Function getMatlabPath(ByRef matlabPathName As String, ByRef versionNum As Integer) As Boolean

        ' Probes run from newest to oldest. A hit from getMatlab75PlusPath is reported with code
        ' 8, the same as getMatlab8PlusPath, so callers cannot tell those two apart by versionNum.
        If (getMatlab8PlusPath(matlabPathName)) Then
            getMatlabPath = True
            versionNum = 8
        ElseIf (getMatlab75PlusPath(matlabPathName)) Then
            getMatlabPath = True
            versionNum = 8
        ElseIf (getMatlab7Path(matlabPathName)) Then
            getMatlabPath = True
            versionNum = 7
        ElseIf (getMatlab6Path(matlabPathName)) Then
            getMatlabPath = True
            versionNum = 6
        Else
            getMatlabPath = False
            versionNum = -1
        End If
    End Function

    Public Function getMatlab5Path(ByRef matlab5PathName As String) As Boolean

        getMatlab5Path = True
        ' The registry value is itself the full executable path. An empty value returns False
        ' immediately, and otherwise Dir must find the file.
        matlab5PathName = getRegistryStringValue(True, "GallaVan, Inc.\CaldeNex For Matlab\1.0", "MATLAB5EXEPATH")
        If (matlab5PathName = "") Then
            getMatlab5Path = False
        ElseIf (matlab5PathName = "" Or Dir(matlab5PathName) = "") Then
            getMatlab5Path = False
        End If
    End Function

    Public Function getMatlab6Path(ByRef matlab6PathName As String) As Boolean

        getMatlab6Path = True
        ' Reads a version-specific value name under the 2.0 key. The empty check and the Dir check
        ' together decide the result.
        matlab6PathName = getRegistryStringValue(True, "GallaVan, Inc.\CaldeNex For Matlab\2.0", "MATLAB6EXEPATH")
        If (matlab6PathName = "") Then
            getMatlab6Path = False
        ElseIf (matlab6PathName = "" Or Dir(matlab6PathName) = "") Then
            getMatlab6Path = False
        End If
    End Function
    Public Function getMatlab7Path(ByRef matlab7PathName As String) As Boolean

        getMatlab7Path = True
        ' Shares the 2.0 key with the version 6 and 7.5 lookups but reads its own value name.
        matlab7PathName = getRegistryStringValue(True, "GallaVan, Inc.\CaldeNex For Matlab\2.0", "MATLAB7EXEPATH")
        If (matlab7PathName = "") Then
            getMatlab7Path = False
        ElseIf (matlab7PathName = "" Or Dir(matlab7PathName) = "") Then
            getMatlab7Path = False
        End If
    End Function

    Public Function getMatlab8PlusPath(ByRef matlab8PlusPathName As String) As Boolean

        getMatlab8PlusPath = True
        ' Tries the 4.0 key first and falls back to the 3.0 key with the same value name. It exits
        ' early only when both are empty.
        matlab8PlusPathName = getRegistryStringValue(True, "GallaVan, Inc.\CaldeNex For Matlab\4.0", "MATLAB8PLUSEXEPATH")
        If (matlab8PlusPathName = "") Then
            matlab8PlusPathName = getRegistryStringValue(True, "GallaVan, Inc.\CaldeNex For Matlab\3.0", "MATLAB8PLUSEXEPATH")
            If (matlab8PlusPathName = "") Then
                getMatlab8PlusPath = False
                Exit Function
            End If
        End If
        ' Whichever key supplied the path, the file must exist for a True result.
        If (matlab8PlusPathName = "" Or Dir(matlab8PlusPathName) = "") Then
            getMatlab8PlusPath = False
        End If
    End Function

    Public Function getMatlab75PlusPath(ByRef matlab75PlusPathName As String) As Boolean

        getMatlab75PlusPath = True
        ' Uses the 2.0 key with a value name distinct from the version 6 and 7 lookups.
        matlab75PlusPathName = getRegistryStringValue(True, "GallaVan, Inc.\CaldeNex For Matlab\2.0", "MATLAB75PLUSEXEPATH")
        If (matlab75PlusPathName = "") Then
            getMatlab75PlusPath = False
        ElseIf (matlab75PlusPathName = "" Or Dir(matlab75PlusPathName) = "") Then
            getMatlab75PlusPath = False
        End If
    End Function

    Public Function getExcelDisplayName(ByRef excelVersion As Integer) As String
        Dim displayName As String

        ' Codes not in the list, including 13 (which getExcelPath never produces) and -1, get the
        ' bare label.
        displayName = "Excel"
        If (excelVersion = 8) Then
            displayName = "Excel 97"
        ElseIf (excelVersion = 9) Then
            displayName = "Excel 2000"
        ElseIf (excelVersion = 10) Then
            displayName = "Excel XP"
        ElseIf (excelVersion = 11) Then
            displayName = "Excel 2003"
        ElseIf (excelVersion = 12) Then
            displayName = "Excel 2007"
        ElseIf (excelVersion = 14) Then
            displayName = "Excel 2010"
        ElseIf (excelVersion = 15) Then
            displayName = "Excel 2013"
        ElseIf (excelVersion = 16) Then
            displayName = "Excel 2016"
        End If
        getExcelDisplayName = displayName
    End Function

    Public Function getExcelPath(ByRef excelPathName As String, ByRef versionNum As Integer) As Boolean


        ' Checked from newest to oldest, and the first hit sets versionNum. The codes follow the
        ' internal version numbers, so 2013 maps to 15 and 2010 to 14. No step yields 13.
        If (getExcel2016Path(excelPathName)) Then
            getExcelPath = True
            versionNum = 16
        ElseIf (getExcel2013Path(excelPathName)) Then
            getExcelPath = True
            versionNum = 15
        ElseIf (getExcel2010Path(excelPathName)) Then
            getExcelPath = True
            versionNum = 14
        ElseIf (getExcel2007Path(excelPathName)) Then
            getExcelPath = True
            versionNum = 12
        ElseIf (getExcel2003Path(excelPathName)) Then
            getExcelPath = True
            versionNum = 11
        ElseIf (getExcelXPPath(excelPathName)) Then
            getExcelPath = True
            versionNum = 10
        ElseIf (getExcel2000Path(excelPathName)) Then
            getExcelPath = True
            versionNum = 9
        ElseIf (getExcel97Path(excelPathName)) Then
            getExcelPath = True
            versionNum = 8
        Else
            ' As with the other dispatchers, excelPathName may hold a value from a failed probe,
            ' so it should be used only when the function returns True.
            getExcelPath = False
            versionNum = -1
        End If
    End Function

    Public Function getExcel97Path(ByRef excel97PathName As String) As Boolean
        Dim pathName As String

        getExcel97Path = True
        ' InstallRoot's Path value is a directory, and the executable name is appended to it.
        pathName = getRegistryStringValue(True, "Microsoft\Office\8.0\Excel\InstallRoot", "Path")
        If (pathName = "") Then
            getExcel97Path = False
            Exit Function
        End If
        ' The file name is joined with a backslash here. The later Office lookups append it
        ' directly.
        excel97PathName = pathName + "\Excel.exe"
        If (excel97PathName = "" Or Dir(excel97PathName) = "") Then
            getExcel97Path = False
        End If
    End Function

    Public Function getExcel2000Path(ByRef excel2000PathName As String) As Boolean
        Dim pathName As String

        getExcel2000Path = True
        ' Reads the 9.0 InstallRoot directory.
        pathName = getRegistryStringValue(True, "Microsoft\Office\9.0\Excel\InstallRoot", "Path")
        If (pathName = "") Then
            getExcel2000Path = False
            Exit Function
        End If
        ' The file name is appended with no separator, so a match depends on the stored Path
        ' already ending in one. Otherwise Dir finds nothing and the lookup returns False.
        excel2000PathName = pathName + "Excel.exe"
        If (excel2000PathName = "" Or Dir(excel2000PathName) = "") Then
            getExcel2000Path = False
        End If
    End Function

    Public Function getExcelXPPath(ByRef excelXPPathName As String) As Boolean
        Dim pathName As String

        getExcelXPPath = True
        ' Reads the 10.0 InstallRoot directory. An empty value stops the lookup before the ByRef
        ' argument is touched.
        pathName = getRegistryStringValue(True, "Microsoft\Office\10.0\Excel\InstallRoot", "Path")
        If (pathName = "") Then
            getExcelXPPath = False
            Exit Function
        End If
        ' Appended directly, as in the 2000 lookup, so the stored directory must end with a
        ' separator.
        excelXPPathName = pathName + "Excel.exe"
        If (excelXPPathName = "" Or Dir(excelXPPathName) = "") Then
            getExcelXPPath = False
        End If
    End Function
    Public Function getExcel2003Path(ByRef excel2003PathName As String) As Boolean
        Dim pathName As String

        getExcel2003Path = True
        ' Reads the 11.0 InstallRoot directory.
        pathName = getRegistryStringValue(True, "Microsoft\Office\11.0\Excel\InstallRoot", "Path")
        If (pathName = "") Then
            getExcel2003Path = False
            Exit Function
        End If
        ' Direct concatenation again, with the existence check below deciding the result.
        excel2003PathName = pathName + "Excel.exe"
        If (excel2003PathName = "" Or Dir(excel2003PathName) = "") Then
            getExcel2003Path = False
        End If
    End Function
    Public Function getExcel2007Path(ByRef excel2007PathName As String) As Boolean
        Dim pathName As String

        getExcel2007Path = True
        ' Reads the 12.0 InstallRoot directory. This is the oldest lookup getExcelPath tries
        ' before falling back to 2003.
        pathName = getRegistryStringValue(True, "Microsoft\Office\12.0\Excel\InstallRoot", "Path")
        If (pathName = "") Then
            getExcel2007Path = False
            Exit Function
        End If
        ' The same direct append and Dir check as the other post-97 lookups.
        excel2007PathName = pathName + "Excel.exe"
        If (excel2007PathName = "" Or Dir(excel2007PathName) = "") Then
            getExcel2007Path = False
        End If
    End Function
#End Region
    End Class
