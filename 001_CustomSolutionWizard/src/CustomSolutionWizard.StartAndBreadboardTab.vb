' Locates an installed C++ IDE executable and sets up the wizard's first tab, which chooses a
' breadboard. When the form handle is created, the code resets the shared g_ globals, connects to
' or creates the application's COM object, and reads its license levels and the command line to
' choose a mode. It then fills the tab through setupChooseBreadboardTypeForm, which runs again
' each time the tab is entered. The Activated and FormClosing handlers use these same globals to
' close the form in evaluation mode or to launch the finished project. The end of the file has
' helpers for looking up components and splitting paths.
Option Explicit On
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Imports System
Imports Microsoft.Win32

Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Tries the registry EnvironmentPath value, then VS7EnvironmentLocation, and accepts a value
    ''' only if Dir finds a file there. If the caller passes a folder, the registry is skipped and
    ''' the executable is looked for under that folder's parent. For example, "C:\X\VC" becomes
    ''' "C:\X\VC\..\Common7\IDE\devenv.exe". The result starts as True and is only ever set to
    ''' False. On failure, visualCPPPathName keeps whatever was tried last.
    ''' </summary>
    Function getVisualCPP11Path(ByRef visualCPPPathName As String, Optional ByRef visualCPPPath As String = "") As Boolean
        getVisualCPP11Path = True

        If visualCPPPath = "" Then
            ' Registry keys on 64-bit machines (using Wow6432Node when all keys are 32-bit):

            ' HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\VisualStudio\11.0\Setup\VS - EnvironmentPath
            visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\11.0\Setup\VS", "EnvironmentPath")
            ' VB's Or does not short-circuit, so Dir is called even when the registry value is
            ' empty.
            If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                ' HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\VisualStudio\11.0\Setup\VS - VS7EnvironmentLocation
                visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\11.0\Setup\VS", "VS7EnvironmentLocation")
                If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                    getVisualCPP11Path = False
                    Exit Function
                End If
            End If
        Else
            visualCPPPathName = removeBackslashFromEndOfString(visualCPPPath) + "\..\Common7\IDE\devenv.exe"
        End If

        ' Only the caller-supplied branch can still fail here, because the registry branch has
        ' already checked its value the same way.
        If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
            getVisualCPP11Path = False
        End If
    End Function

    ''' <summary>
    ''' Same lookup as the version 11 function, but it reads the 10.0 registry keys.
    ''' </summary>
    Function getVisualCPP10Path(ByRef visualCPPPathName As String, Optional ByRef visualCPPPath As String = "") As Boolean
        getVisualCPP10Path = True

        If visualCPPPath = "" Then
            ' Registry keys on 64-bit machines (using Wow6432Node when all keys are 32-bit):

            ' HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\VisualStudio\10.0\Setup\VS - EnvironmentPath
            visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\10.0\Setup\VS", "EnvironmentPath")
            If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                ' HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\VisualStudio\10.0\Setup\VS - VS7EnvironmentLocation
                visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\10.0\Setup\VS", "VS7EnvironmentLocation")
                If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                    getVisualCPP10Path = False
                    Exit Function
                End If
            End If
        Else
            visualCPPPathName = removeBackslashFromEndOfString(visualCPPPath) + "\..\Common7\IDE\devenv.exe"
        End If

        If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
            getVisualCPP10Path = False
        End If
    End Function

    ''' <summary>
    ''' Same lookup as the version 11 function, but it reads the 9.0 registry keys.
    ''' </summary>
    Function getVisualCPP9Path(ByRef visualCPPPathName As String, Optional ByRef visualCPPPath As String = "") As Boolean
        getVisualCPP9Path = True

        If visualCPPPath = "" Then
            ' Registry keys on 64-bit machines (using Wow6432Node when all keys are 32-bit):

            ' HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\VisualStudio\9.0\Setup\VS - EnvironmentPath
            visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\9.0\Setup\VS", "EnvironmentPath")
            If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                ' HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\VisualStudio\9.0\Setup\VS - VS7EnvironmentLocation
                visualCPPPathName = getRegistryStringValue(True, "Microsoft\VisualStudio\9.0\Setup\VS", "VS7EnvironmentLocation")
                If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
                    getVisualCPP9Path = False
                    Exit Function
                End If
            End If
        Else
            visualCPPPathName = removeBackslashFromEndOfString(visualCPPPath) + "\..\Common7\IDE\devenv.exe"
        End If

        If visualCPPPathName = "" Or Dir(visualCPPPathName) = "" Then
            getVisualCPP9Path = False
        End If
    End Function

    ''' <summary>
    ''' Tries each version probe from 14 down to 6 and stops at the first that returns True.
    ''' visualCPPPathName then holds that version's executable and versionNum its number. Version
    ''' 7.1 is reported as 71, not 7, so callers that compare numbers must allow for it. If every
    ''' probe fails, the result is False and versionNum is -1.
    ''' </summary>
    Function getVisualCPPPath(ByRef visualCPPPathName As String, ByRef versionNum As Integer, Optional ByRef visualCPPPath As String = "") As Boolean
        If getVisualCPP14Path(visualCPPPathName, visualCPPPath) Then
            getVisualCPPPath = True
            versionNum = 14
        ElseIf getVisualCPP12Path(visualCPPPathName, visualCPPPath) Then
            getVisualCPPPath = True
            versionNum = 12
        ElseIf getVisualCPP11Path(visualCPPPathName, visualCPPPath) Then
            getVisualCPPPath = True
            versionNum = 11
        ElseIf getVisualCPP10Path(visualCPPPathName, visualCPPPath) Then
            getVisualCPPPath = True
            versionNum = 10
        ElseIf getVisualCPP9Path(visualCPPPathName, visualCPPPath) Then
            getVisualCPPPath = True
            versionNum = 9
        ElseIf getVisualCPP8Path(visualCPPPathName, visualCPPPath) Then
            getVisualCPPPath = True
            versionNum = 8
        ElseIf getVisualCPP71Path(visualCPPPathName, visualCPPPath) Then
            getVisualCPPPath = True
            versionNum = 71
        ElseIf getVisualCPP7Path(visualCPPPathName, visualCPPPath) Then
            getVisualCPPPath = True
            versionNum = 7
        ElseIf getVisualCPP6Path(visualCPPPathName, visualCPPPath) Then
            getVisualCPPPath = True
            versionNum = 6
        Else
            getVisualCPPPath = False
            versionNum = -1
        End If
    End Function

    ''' <summary>
    ''' Uses the same C++ probes as getVisualCPPPath, but only versions 14 down to 9. With only an
    ''' older install present, it reports False and -1 even where getVisualCPPPath would succeed.
    ''' </summary>
    Function getCSharpPath(ByRef CSharpPathName As String, ByRef versionNum As Integer, Optional ByRef CSharpPath As String = "") As Boolean
        If getVisualCPP14Path(CSharpPathName, CSharpPath) Then 'Temp until we update C# binaires
            getCSharpPath = True
            versionNum = 14
        ElseIf getVisualCPP12Path(CSharpPathName, CSharpPath) Then 'Temp until we update C# binaires
            getCSharpPath = True
            versionNum = 12
        ElseIf getVisualCPP11Path(CSharpPathName, CSharpPath) Then 'Temp until we update C# binaires
            getCSharpPath = True
            versionNum = 11
        ElseIf getVisualCPP10Path(CSharpPathName, CSharpPath) Then 'Temp until we update C# binaires
            getCSharpPath = True
            versionNum = 10
        ElseIf getVisualCPP9Path(CSharpPathName, CSharpPath) Then 'Temp until we update C# binaires
            getCSharpPath = True
            versionNum = 9
        Else
            getCSharpPath = False
            versionNum = -1
        End If
    End Function

    ''' <summary>
    ''' In evaluation mode, g_EvalPanelDisplayed makes the message show only once, even though
    ''' Activated fires again after the message box closes. Clearing NSApp afterwards means a later
    ''' Activated skips the check completely.
    ''' </summary>
    Private Sub CustomSolutionWizard_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If NSApp IsNot Nothing Then
            If NSApp.customSolutionEvaluationMode = True And g_EvalPanelDisplayed = False Then
                g_EvalPanelDisplayed = True
                MsgBox("The Custom Solution Wizard is disabled in Evaluation mode", MsgBoxStyle.Information, APPLICATION_NAME)
                Me.Close()
                NSApp = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing by any route launches the project only if the box is checked and the Finish button
    ''' reads "Launch". CancelButton_Click clears the box first, so Cancel never launches.
    ''' </summary>
    Private Sub CustomSolutionWizard_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If LaunchProjectCheck.Checked And FinishButton.Text = "Launch" Then
            launchProjectShell()
        End If
    End Sub

    ''' <summary>
    ''' Runs once per handle, before the form is shown. It resets every shared flag, so state from
    ''' an earlier run cannot carry over.
    ''' </summary>
    Private Sub ChooseBreadboardType_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
        Dim NSAppErr As Exception
        Dim visualCPPPathName As String

        ' Initialize Global Variables
        g_EvalPanelDisplayed = False
        g_DemoMode = False
        g_NDMode = False
        g_TestMode = False
        g_LeaveSourceCode = False
        g_LinkRuntimeDynamically = False
        g_DebugMode = False
        g_CSWClosed = False
        g_TSMode = False
        g_NSForMatlabMode = False
        g_ExistingBreadboardOpened = False
        g_BBClosed = False
        g_CSWPath = removeBackslashFromEndOfString(App_Path())
        g_CSWHelpPathName = g_CSWPath + "\CustomSolutionWizard.chm"
        g_InputExemplarsFileName = "InputData.txt"
        g_DesiredExemplarsFileName = "DesiredData.txt"
        ' The project folder is read from the registry under the user options key and shown
        ' straight away.
        g_ProjectLocationPath = getRegistryStringValue(False, "GallaVan\UserOptions", "CSWProjectPath")
        ProjectDirectoryLabel.Text = g_ProjectLocationPath
        g_Password = ""
        g_TSPassword = "ndtscsw"
        g_NSForMatlabPassword = "nsmlpswd"
        g_VBIsPresent = False
        g_VCPPIsPresent = False
        g_DeveloperPro = False
        g_VisualCPPVersion = -1
        g_ProjectTypeTabDisplayed = False
        g_CUDAPro = False
        g_SuperDeveloperPro = False
        g_ForceCompileWithVC6 = False
        ' Extension added to Program Files folder names, kept for later use.
        g_64BitProgramFilesExtension = " (x86)"

        ' CaldeNex is running when CSW is started if the application object has been created
        g_NSWasRunningWhenCSWStarted = CheckIfNSIsRunning()

        ' NSApp may already be set, for example when it is left over from an earlier run. It is
        ' only created when it is missing. If creation fails, the error is shown and NSApp stays
        ' Nothing, and the version check below decides what happens next.
        If (NSApp Is Nothing) Then
            Try
                NSApp = CreateObject("CaldeNex.Application")
            Catch NSAppErr
                MsgBox(NSAppErr.Message, MsgBoxStyle.Exclamation, APPLICATION_NAME)
            End Try
        End If

        ' Every use of NSApp below depends on this check. On a mismatch, NSApp is cleared and the
        ' form stays in its designer state.
        If checkIfNSAndCSWVersionsMatch(NSApp) Then
            ' A license level of 8 sets g_DeveloperPro and a level of 9 sets g_SuperDeveloperPro.
            ' Any other level sets neither.
            If NSApp.customSolutionLevel = 8 Then g_DeveloperPro = True
            If NSApp.customSolutionLevel = 9 Then g_SuperDeveloperPro = True

            If NSApp.GPUAddonLevel >= 1 Then
                EnableGPUCheckBox.Enabled = True
                g_CUDAPro = True
            Else
                EnableGPUCheckBox.Enabled = False
            End If

            ' The return value is ignored. g_VisualCPPVersion is -1 when no IDE is found.
            getVisualCPPPath(visualCPPPathName, g_VisualCPPVersion)

            If NSApp.customSolutionLearningMode Then
                ' we put these here so that the NDTS virtual site does not have access to them
                If Command() = "SDPAndLSC" Then
                    g_SuperDeveloperPro = True
                    g_LeaveSourceCode = True
                End If
                If Command() = "SuperDeveloperPro" Then
                    g_SuperDeveloperPro = True
                End If
                If Command() = "LeaveSourceCode" Then
                    g_LeaveSourceCode = True
                End If
                If Command() = "LinkRuntimeDynamically" Then
                    g_LinkRuntimeDynamically = True
                End If
            End If

            ' TestMode and DemoMode close the form during handle creation, before the tab is ever
            ' shown. TestMode needs learning mode, and without it NSApp is also released.
            If Command() = "TestMode" Then
                If NSApp.customSolutionLearningMode = True Then
                    g_TestMode = True
                    Me.Close()
                Else
                    MsgBox("Unauthorized to operate in the chosen mode.", MsgBoxStyle.Exclamation, APPLICATION_NAME)
                    NSApp = Nothing
                    Me.Close()
                End If
            ElseIf Command() = "DemoMode" Then
                Me.Close()
            ElseIf Command() = "NDMode" Then
                If NSApp.customSolutionLearningMode = True Then
                    g_NDMode = True
                    setupChooseBreadboardTypeForm()
                Else
                    MsgBox("Unauthorized to operate in the chosen mode.", MsgBoxStyle.Exclamation, APPLICATION_NAME)
                    NSApp = Nothing
                    Me.Close()
                End If
            Else
                ' DebugMode does not stop the normal setup that follows it.
                If Command() = "DebugMode" Then
                    g_DebugMode = True
                End If

                ' We hide the inspector because when we select a component with a parameter it puts the inspector in front of the dialog
                NSApp.displayInspector(False)

                ' In evaluation mode the tab is not set up here, and the Activated handler then
                ' shows its message and closes the form.
                If NSApp.customSolutionEvaluationMode = False Then
                    ' Both branches set up the tab. The only difference is that pro licenses also
                    ' turn on g_NDMode, which shows the password controls.
                    If g_DeveloperPro Or g_SuperDeveloperPro Then
                        g_NDMode = True
                        setupChooseBreadboardTypeForm()
                    Else
                        setupChooseBreadboardTypeForm()
                    End If
                End If
            End If
        Else
            NSApp = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Also handles the tab's Enter event, so returning to the tab refreshes the breadboard choice
    ''' and the password controls.
    ''' </summary>
    Sub setupChooseBreadboardTypeForm() Handles BreadboardTabPage.Enter
        BackButton.Enabled = False
        FinishButton.Enabled = False

        If CheckIfNSIsRunning() Then
            'CheckIfNSIsRunning is used because when the user is coming back from creating a new breadboard, NSApp is not being set to nothing 
            'because NSApp properties can not be used when the breadboard is loading and also because of a problem in circ.Component.props issue 
            'that generates a compile error while trying to get the wizard at the end of the breadboard creation
            If (NSApp Is Nothing) Then
                Try
                    NSApp = CreateObject("CaldeNex.Application")
                Catch NSAppErr As Exception
                    MsgBox(NSAppErr.Message, MsgBoxStyle.Exclamation, APPLICATION_NAME)
                End Try
            End If

            ' When no breadboard is active, "use active" is disabled and the user must pick a
            ' file. BreadboardNameLabel then shows BBName, the file chosen earlier.
            If NSApp IsNot Nothing Then NSBB = NSApp.activeBreadboard Else NSBB = Nothing
            If NSBB Is Nothing Then ' When there is no active breadboard
                UseActiveBreadboardRadio.Enabled = False
                OpenExistingBreadboardRadio.Checked = True
                ChooseBreadboardFileButton.Enabled = True
                BreadboardNameLabel.Text = BBName
            Else ' When there is an active breadboard
                UseActiveBreadboardRadio.Enabled = True
                UseActiveBreadboardRadio.Checked = True
                ChooseBreadboardFileButton.Enabled = False
                BreadboardNameLabel.Text = ""
            End If
        Else ' When Neurosolution is not running
            OpenExistingBreadboardRadio.Checked = True
            UseActiveBreadboardRadio.Enabled = False
            ChooseBreadboardFileButton.Enabled = True
            BreadboardNameLabel.Text = BBName
        End If

        If g_NDMode Then
            NDModeCheck.Visible = True
            PasswordLabel.Visible = True
            PasswordTextBox.Visible = True
            ' The password controls are only editable while NDModeCheck is ticked. A password
            ' entered earlier is put back when the tab is entered again.
            PasswordLabel.Enabled = NDModeCheck.Checked
            PasswordTextBox.Enabled = NDModeCheck.Checked
            If g_Password <> "" Then PasswordTextBox.Text = g_Password
        Else
            ' Outside ND mode the box is unticked first, so its CheckedChanged handler also clears
            ' g_NDMode.
            NDModeCheck.Checked = False
            NDModeCheck.Visible = False
            PasswordLabel.Visible = False
            PasswordTextBox.Visible = False
        End If
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        LaunchProjectCheck.Checked = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps g_NDMode in step with the check box, so the user can turn off a mode that was set at
    ''' startup.
    ''' </summary>
    Private Sub NDModeCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NDModeCheck.CheckedChanged
        If NDModeCheck.Checked Then
            g_NDMode = True
            PasswordLabel.Enabled = True
            PasswordTextBox.Enabled = True
        Else
            g_NDMode = False
            PasswordLabel.Enabled = False
            PasswordTextBox.Enabled = False
        End If
    End Sub

    Private Sub HelpButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpButton.Click
        Help.ShowHelp(sender, g_CSWHelpPathName, HelpNavigator.TableOfContents, Nothing)
    End Sub

    ''' <summary>
    ''' Selects every component of ComponentType in the active breadboard (NSBB), then reads the
    ''' selection as a two-dimensional array with the name in column 0. It returns the name only
    ''' when exactly one component matches componentName. No match or two or more matches both give
    ''' "". For example, names {"A","B","A"} with componentName "A" go none → "A" → "multiples" →
    ''' "". NSBB must already be set by setupChooseBreadboardTypeForm.
    ''' </summary>
    Function CheckForComponent(ByRef ComponentType As String, ByRef componentName As String) As String
        Dim i As Integer
        Dim selections As Object

        CheckForComponent = "none"

        NSBB.selectkind(ComponentType, False)
        selections = NSBB.getSelection()

        For i = 0 To UBound(selections, 1)
            If CStr(selections(i, 0)) = componentName Then
                If CheckForComponent = "none" Then
                    CheckForComponent = selections(i, 0)
                Else
                    CheckForComponent = "multiples"
                End If
            End If
        Next i

        ' The two marker words are folded into "" so that callers only need to test for an empty
        ' string.
        If CheckForComponent = "multiples" Or CheckForComponent = "none" Then
            CheckForComponent = ""
        End If
    End Function

    ''' <summary>
    ''' Scans from the end, so it splits at the last occurrence of aCharacter. Mid counts from 1 and
    ''' Substring from 0, which makes i - 1 and i exclude the separator itself. For example,
    ''' "C:\a\b.txt" with "\" finds i = 5, so before gives "C:\a" and after gives "b.txt". If the
    ''' character is absent, both directions return the whole string.
    ''' </summary>
    Private Function getStringBeforeOrAfterCharacter(ByVal aString As String, ByVal aCharacter As String, ByVal before As Boolean) As String
        Dim i As Integer
        Dim found As Boolean

        found = False
        For i = Len(aString) To 1 Step -1
            If Mid(aString, i, 1) = aCharacter Then
                If before Then
                    getStringBeforeOrAfterCharacter = aString.Substring(0, i - 1)
                Else
                    getStringBeforeOrAfterCharacter = aString.Substring(i)
                End If
                found = True
                Exit For
            End If
        Next i

        If found = False Then
            getStringBeforeOrAfterCharacter = aString
        End If
    End Function

    Function getStringBeforeCharacter(ByVal aString As String, ByVal aCharacter As String) As String
        getStringBeforeCharacter = getStringBeforeOrAfterCharacter(aString, aCharacter, True)
    End Function

    Function getStringAfterCharacter(ByVal aString As String, ByVal aCharacter As String) As String
        getStringAfterCharacter = getStringBeforeOrAfterCharacter(aString, aCharacter, False)
    End Function

    ''' <summary>
    ''' A bare file name with no backslash comes back unchanged, not as an empty folder.
    ''' </summary>
    Function getPathFromPathName(ByVal pathName As String) As String
        getPathFromPathName = getStringBeforeCharacter(pathName, "\")
    End Function

    Function getNameFromPathName(ByVal pathName As String) As String
        getNameFromPathName = getStringAfterCharacter(pathName, "\")
    End Function

End Class
