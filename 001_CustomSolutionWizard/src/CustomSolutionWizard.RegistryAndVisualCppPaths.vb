' Helper methods on the wizard form read and write registry strings, check whether either of two
' named processes is running, check a host object's version number, and locate the IDE executable
' for several Visual Studio generations. Each path locator accepts an optional install directory.
' When that directory is empty, the locator reads the registry through getRegistryStringValue,
' which tries the Wow6432Node branch first and then the plain SOFTWARE branch. Every locator hands
' back the candidate path through its ByRef argument and returns True only when Dir finds that
' file. setRegistryStringValue, unlike the getter, uses keyName as a path from the hive root with
' no SOFTWARE prefix.
Option Explicit On 
Imports Microsoft.Win32

Partial Public Class CustomSolutionWizard
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Strips only one trailing backslash, so "C:\VS\VC7\" becomes "C:\VS\VC7" and "C:\VS\\"
    ''' becomes "C:\VS\". An empty string gives a start index of -1, and Substring throws.
    ''' </summary>
    Function removeBackslashFromEndOfString(ByVal aString As String) As String

        If aString.Substring(aString.Length - 1, 1) = "\" Then
            removeBackslashFromEndOfString = aString.Substring(0, aString.Length - 1)
        Else
            removeBackslashFromEndOfString = aString
        End If

    End Function

    Function App_Path() As String
        Return System.AppDomain.CurrentDomain.BaseDirectory
    End Function
    ''' <summary>
    ''' Process names are matched without the ".exe" extension. If any error is raised during the
    ''' lookup, control jumps to the handler and the function returns False.
    ''' </summary>
    Function CheckIfNSIsRunning() As Boolean
        On Error GoTo ErrorHandlerCheckIfNSIsRunning
        Dim procs As Process() = Process.GetProcessesByName("NEUROS~1")
        If procs.Count > 0 Then Return True
        procs = Process.GetProcessesByName("CaldeNex")
        If procs.Count > 0 Then Return True

        Return False

ErrorHandlerCheckIfNSIsRunning:
        CheckIfNSIsRunning = False
        On Error GoTo 0
    End Function
    ''' <summary>
    ''' NSAppObject is untyped, so versionNumber is resolved late at run time. A value of 7100 or
    ''' more passes, while 7099 shows the message and returns False; the message presents 7100 as
    ''' 7.1.0.0.
    ''' </summary>
    Private Function checkIfNSAndCSWVersionsMatch(ByVal NSAppObject) As Boolean
        If NSAppObject.versionNumber >= 7100 Then
            checkIfNSAndCSWVersionsMatch = True
        Else
            MsgBox("This version of Custom Solution Wizard requires version 7.1.0.0 of CaldeNex or higher " & _
                   "(version reported = " & NSAppObject.versionNumber & "). " & _
                   "If you have multiple versions of CaldeNex installed, Custom " & _
                   "Solution Wizard attempts to use the last one that was run. To make Custom " & _
                   "Solution Wizard use a different version, simply run that version.", MsgBoxStyle.Exclamation, APPLICATION_NAME)
            checkIfNSAndCSWVersionsMatch = False
        End If
    End Function
    ''' <summary>
    ''' Returns "" when neither key exists or the value is absent, so callers treat an empty result
    ''' as not found.
    ''' </summary>
    Function getRegistryStringValue(ByVal local_Machine As Boolean, ByVal keyName As String, ByVal stringValueName As String) As String
        Dim theKey As Microsoft.Win32.RegistryKey
        getRegistryStringValue = ""
        If local_Machine Then
            ' The Wow6432Node branch is tried first, so where both branches exist, the entries
            ' written by 32-bit installers win.
            theKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\" + keyName, False)
        Else
            theKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Wow6432Node\" + keyName, False)
        End If
        If theKey Is Nothing Then
            If local_Machine Then
                theKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\" + keyName, False)
            Else
                theKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\" + keyName, False)
            End If

        End If
        If Not theKey Is Nothing Then
            ' GetValue's default of "" covers a missing value name. A non-string value is
            ' converted implicitly to the String return type.
            getRegistryStringValue = theKey.GetValue(stringValueName, "")
            theKey.Close()
        End If
    End Function
    ''' <summary>
    ''' The return value of True means only that a key could be opened or created; a failed write is
    ''' reported only through the message box.
    ''' </summary>
    Function setRegistryStringValue(ByVal local_Machine As Boolean, ByVal keyName As String, ByVal stringValueName As String, ByVal stringValue As String) As Boolean
        Dim theKey As Microsoft.Win32.RegistryKey

        setRegistryStringValue = False
        If local_Machine Then
            theKey = Registry.LocalMachine.OpenSubKey(keyName, True)
        Else
            theKey = Registry.CurrentUser.OpenSubKey(keyName, True)
        End If
        ' CreateSubKey both creates the missing key and returns it opened for writing, so SetValue
        ' can proceed on either path.
        If theKey Is Nothing Then
            If local_Machine Then
                theKey = Registry.LocalMachine.CreateSubKey(keyName)
            Else
                theKey = Registry.CurrentUser.CreateSubKey(keyName)
            End If
        End If
        If Not theKey Is Nothing Then
            Try
                theKey.SetValue(stringValueName, stringValue)
            Catch eError As Exception
                MsgBox(eError.Message + " " + keyName + "\" + stringValueName + " Value: " + stringValue, MsgBoxStyle.Exclamation, APPLICATION_NAME)
            End Try
            theKey.Close()
            setRegistryStringValue = True
        End If
    End Function
    ''' <summary>
    ''' Builds the Msdev.exe path relative to the product directory. For example, "C:\VS\VC98" gives
    ''' "C:\VS\VC98\..\Common\MSDev98\Bin\Msdev.exe". Unlike the later locators, this one does not
    ''' trim a trailing backslash from a caller-supplied path.
    ''' </summary>
    Function getVisualCPP6Path(ByRef visualCPPPathName As String, Optional ByRef visualCPPPath As String = "") As Boolean
        Dim visualCPPPathStart As String
        getVisualCPP6Path = True

        If visualCPPPath = "" Then
            ' Only the machine-wide hive is consulted; per-user installs are not looked up.
            visualCPPPathStart = getRegistryStringValue(True, "Microsoft\DevStudio\6.0\Products\Microsoft Visual C++", "ProductDir")
            If visualCPPPathStart = "" Then
                getVisualCPP6Path = False
                Exit Function
            End If
        Else
            visualCPPPathStart = visualCPPPath
        End If

        visualCPPPathName = visualCPPPathStart + "\..\Common\MSDev98\Bin\Msdev.exe"
        ' Dir returns "" when no file matches, and that is the existence test here.
        If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
            getVisualCPP6Path = False
        End If
    End Function
    ''' <summary>
    ''' In the registry branch, the stored value is already the full devenv path and is used as is.
    ''' In the caller branch, the supplied directory is treated as the VC folder and the path walks
    ''' up one level, so "C:\VS\VC7\" gives "C:\VS\VC7\..\Common7\IDE\devenv.exe".
    ''' </summary>
    Function getVisualCPP7Path(ByRef visualCPPPathName As String, Optional ByRef visualCPPPath As String = "") As Boolean
        getVisualCPP7Path = True
        If visualCPPPath = "" Then
            'first look for 7.0
            visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\7.0\Setup\VS", "EnvironmentPath")
            ' If EnvironmentPath is missing or points at a file that no longer exists, the second
            ' value name is tried before giving up.
            If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                'next look for a beta installation, which set a differently named value
                visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\7.0\Setup\VS", "VS7EnvironmentLocation")
                If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                    ' On this failure, visualCPPPathName still holds the last registry lookup,
                    ' possibly "", because the ByRef argument was already assigned.
                    getVisualCPP7Path = False
                    Exit Function
                End If
            End If
        Else
            visualCPPPathName = removeBackslashFromEndOfString(visualCPPPath) + "\..\Common7\IDE\devenv.exe"
        End If

        ' This repeats the existence check so that the caller-supplied branch is also verified;
        ' the registry branch simply passes it again.
        If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
            getVisualCPP7Path = False
        End If
    End Function
    ''' <summary>
    ''' Follows the same lookup order as the 7.0 locator but reads the 7.1 setup key.
    ''' </summary>
    Function getVisualCPP71Path(ByRef visualCPPPathName As String, Optional ByRef visualCPPPath As String = "") As Boolean
        getVisualCPP71Path = True
        If visualCPPPath = "" Then
            'first look for 7.1
            visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\7.1\Setup\VS", "EnvironmentPath")
            If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                'next look for a beta installation, which set a differently named value
                visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\7.1\Setup\VS", "VS7EnvironmentLocation")
                If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                    getVisualCPP71Path = False
                    Exit Function
                End If
            End If
        Else
            visualCPPPathName = removeBackslashFromEndOfString(visualCPPPath) + "\..\Common7\IDE\devenv.exe"
        End If

        If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
            getVisualCPP71Path = False
        End If
    End Function
    ''' <summary>
    ''' Follows the same pattern for the 8.0 setup key, including the fallback to the second value
    ''' name.
    ''' </summary>
    Function getVisualCPP8Path(ByRef visualCPPPathName As String, Optional ByRef visualCPPPath As String = "") As Boolean
        getVisualCPP8Path = True
        If visualCPPPath = "" Then
            'first look for 8.0
            visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\8.0\Setup\VS", "EnvironmentPath")
            If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                'next look for a beta installation, which set a differently named value
                visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\8.0\Setup\VS", "VS7EnvironmentLocation")
                If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                    getVisualCPP8Path = False
                    Exit Function
                End If
            End If
        Else
            visualCPPPathName = removeBackslashFromEndOfString(visualCPPPath) + "\..\Common7\IDE\devenv.exe"
        End If

        If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
            getVisualCPP8Path = False
        End If
    End Function

    ''' <summary>
    ''' Follows the same pattern for the 14.0 setup key. A caller path such as "D:\VS14\VC" resolves
    ''' to "D:\VS14\VC\..\Common7\IDE\devenv.exe".
    ''' </summary>
    Function getVisualCPP14Path(ByRef visualCPPPathName As String, Optional ByRef visualCPPPath As String = "") As Boolean
        getVisualCPP14Path = True
        If visualCPPPath = "" Then
            'first look for 14.0
            visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\14.0\Setup\VS", "EnvironmentPath")
            If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                'next look for a beta installation, which set a differently named value
                visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\14.0\Setup\VS", "VS7EnvironmentLocation")
                If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                    getVisualCPP14Path = False
                    Exit Function
                End If
            End If
        Else
            visualCPPPathName = removeBackslashFromEndOfString(visualCPPPath) + "\..\Common7\IDE\devenv.exe"
        End If

        If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
            getVisualCPP14Path = False
        End If
    End Function
    ''' <summary>
    ''' Follows the same pattern for the 12.0 setup key. As with the others, success depends only on
    ''' whether Dir finds the resulting devenv.exe.
    ''' </summary>
    Function getVisualCPP12Path(ByRef visualCPPPathName As String, Optional ByRef visualCPPPath As String = "") As Boolean
        getVisualCPP12Path = True
        If visualCPPPath = "" Then
            'first look for 12.0
            visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\12.0\Setup\VS", "EnvironmentPath")
            If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                'next look for a beta installation, which set a differently named value
                visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\12.0\Setup\VS", "VS7EnvironmentLocation")
                If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                    getVisualCPP12Path = False
                    Exit Function
                End If
            End If
        Else
            visualCPPPathName = removeBackslashFromEndOfString(visualCPPPath) + "\..\Common7\IDE\devenv.exe"
        End If

        If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
            getVisualCPP12Path = False
        End If
    End Function
End Class
