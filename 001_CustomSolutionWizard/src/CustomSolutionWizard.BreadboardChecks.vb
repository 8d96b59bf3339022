Imports Microsoft.Win32
Imports System.IO
Imports System.Security.AccessControl
Imports System.Runtime.InteropServices

Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

    Public Function CheckBB() As Boolean
        On Error GoTo CheckBBErrorHandler

        CheckBB = True
        If NSBB.selectKind("StaticControl", False) = False Then
            MsgBox("Invalid CaldeNex breadboard.  The Custom Solution Wizard requires that a breadboard chosen for DLL generation contain a Control component.  Please add a Control component to the current breadboard or choose another breadboard.", vbExclamation + vbOKOnly, APPLICATION_NAME)
            Return False
        End If

        If ControlName <> "" Then
            If NSBB.send(ControlName & ".isKindOf(""DynamicControl"")") = True Then
                If NSBB.send(ControlName & ".enableIP()") = True Then
                    If MsgBox("The Custom Solution Wizard does not support the creation of DLLs for CaldeNex breadboards that have iterative prediction or teacher forcing enabled. Would you like to create a DLL for the chosen breadboard with iterative prediction/teacher forcing disabled?", vbCritical + vbYesNo + vbQuestion, APPLICATION_NAME) = vbYes Then
                        ' Disabling iterative prediction changes the breadboard. If the breadboard
                        ' had no unsaved changes before, the flag is cleared again afterwards so
                        ' the later save prompt does not fire for this change alone.
                        If NSBB.isModified = True Then
                            NSBB.send(ControlName & ".setEnableIP(FALSE)")
                        Else
                            NSBB.send(ControlName & ".setEnableIP(FALSE)")
                            NSBB.setIsModified(False)
                        End If
                    Else : Return False
                    End If
                End If

            End If
        End If

        If NSBB.selectKind("Axon", False) = False Then
            MsgBox("Invalid CaldeNex breadboard.  The Custom Solution Wizard requires that a breadboard chosen for DLL generation contain at least one Axon component.  Please add one or more Axon components to the current breadboard or choose another breadboard.", vbExclamation + vbOKOnly, APPLICATION_NAME)
            Return False
        Else ''Records all criteria into an array called NCInfo...
            ' The result is not checked, because zero criteria is allowed. The count is judged
            ' from the selection below.
            NSBB.selectKind("Criterion", False)


            NCInfo = NSBB.getSelection()
            'Check 1: More than 1 criterion
            Select Case UBound(NCInfo)
                Case -1
                    CriterionName = ""
                    CriterionBackpropName = ""
                Case 0
                    CriterionName = NCInfo(0, 0)
                    CriterionBackpropName = NSBB.send(CriterionName & ".dualName()")
                Case Else
                    MsgBox("Invalid CaldeNex breadboard.  The Custom Solution Wizard requires that a breadboard chosen for DLL generation contain at most one Error Criteria component.  Please remove all or all but one of the Error Criteria components from the current breadboard or choose another breadboard.", vbExclamation + vbOKOnly, APPLICATION_NAME)
                    Return False
            End Select
        End If

        ' An empty pathName means the breadboard has never been saved. If the user declines to
        ' save, BBName falls back to the title and BBPathName stays empty.
        If NSBB.pathName = "" Then
            If MsgBox("The active CaldeNex breadboard will be lost if the breadboard is not saved at this time." & vbCrLf & vbCrLf & "Save breadboard now?", vbCritical + vbYesNo + vbQuestion, APPLICATION_NAME) = vbYes Then

                Dim fileDlg As SaveFileDialog
                fileDlg = New SaveFileDialog()

                fileDlg.Filter = "Breadboard files (*.nsb)|*.nsb|All files (*.*)|*.*"
                fileDlg.FileName = NSBB.Title & ".nsb"
                fileDlg.FilterIndex = 1
                fileDlg.RestoreDirectory = True

                If fileDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' From here on, errors are no longer trapped by CheckBBErrorHandler. An error
                    ' from saveAs is raised to the caller instead of showing the
                    ' invalid-breadboard message.
                    On Error GoTo 0
                    NSBB.saveAs(fileDlg.FileName)
                    ' BBName always ends with a dot, whichever branch sets it.
                    BBName = getStringBeforeCharacter(NSBB.fileName, ".") & "."
                Else
                    On Error GoTo 0
                    Return False
                End If

                On Error GoTo 0
            Else : BBName = NSBB.Title + "."
            End If
        Else
            If NSBB.isModified = True Then
                If MsgBox("Recent changes to the active CaldeNex breadboard will be lost if the breadboard is not saved at this time" & vbCrLf & vbCrLf & "Save breadboard now?", vbCritical + vbYesNo + vbQuestion, APPLICATION_NAME) = vbYes Then
                    NSBB.Save()
                End If
            End If
            BBName = getStringBeforeCharacter(NSBB.fileName, ".") & "."
        End If

        BBPathName = NSBB.pathName
        Exit Function

CheckBBErrorHandler: ''Handles an error from within the checkBB function
        MsgBox("Invalid CaldeNex breadboard.  Please verify within CaldeNex that the chosen breadboard is a fully functional breadboard then try generating a DLL again.", vbExclamation + vbOKOnly, APPLICATION_NAME)
        CheckBB = False
        On Error GoTo 0
    End Function

    'Loads the breadboard that the user has chosen to create a DLL for.
    Private Function LoadBB(ByRef callingForm As Form) As Boolean

        On Error GoTo LoadBBErrorHandler

        NSApp.restore() 'This call uses .restore() instead of .reset() because it is not being run on a remote computer.
        If NSBB Is Nothing Then
            NSBB = NSApp.openBreadboard(BBPathName)
        End If
        ' Errors after this point, including any from CheckBB's saved handler scope, are not
        ' caught by LoadBBErrorHandler.
        On Error GoTo 0

        InputAxonName = CheckForComponent("Axon", "inputAxon")
        OutputAxonName = CheckForComponent("Axon", "outputAxon")

        ' ControlName comes from the first selected StaticControl. It is empty when there is none,
        ' and CheckBB then rejects the breadboard.
        If NSBB.selectKind("StaticControl", False) = True Then
            NCInfo = NSBB.getSelection()
            ControlName = NCInfo(0, 0)
        Else : ControlName = ""
        End If


        'Check if licensed for Learning mode
        If NSApp.customSolutionLearningMode = True Then
            g_AllowedNetworkType = NetworkTypeEnum.ntLearning
        Else
            g_AllowedNetworkType = NetworkTypeEnum.ntRecall
        End If

        'Check if licensed for evaluation mode (not allowed to generate this)
        If NSBB.customSolutionEvaluationMode = True Then
            LoadBB = False

            MsgBox("This level of the Custom Solution Wizard is not licensed properly for creating a DLL from the chosen CaldeNex breadboard.", vbInformation + vbOKOnly, APPLICATION_NAME)
            Exit Function
        Else
            LoadBB = CheckBB()
            If LoadBB = True Then
                'Load the NetGens
                NSBB.send(ControlName & ".prepareToFire()")
                NSBB.send(ControlName & ".stopFiring()")
            End If
        End If

        ' This is reached whenever the licence check passes, even if CheckBB returned False.
        g_DemoMode = False 'This is made false here to avoid displaying the introduction more than once

        Exit Function ''This resumes the normal execution in the case of a normal execution of the LoadBB function

LoadBBErrorHandler: ''Handles an error from within the LoadBB function
        LoadBB = False
        MsgBox("Error loading Breadboard.", vbExclamation + vbOKOnly, APPLICATION_NAME)
        On Error GoTo 0
    End Function

    'Handles the click event of the back button on the wizard form.
    Private Sub BackButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BackButton.Click
        'Handles the back button click event of the breadboard tab page of the wizard form.
        If TabControl.SelectedTab Is ProjectTabPage Then
            TabControl.SelectedTab = BreadboardTabPage
            BackButton.Enabled = False
            NextButton.Enabled = True

        End If

    End Sub

    'Handles the click event of the next button on the wizard form.
    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        If TabControl.SelectedTab Is BreadboardTabPage Then

            ' A password is required only when both ND mode and the checkbox are on. Anything
            ' shorter than 6 characters blocks the step.
            If g_NDMode And NDModeCheck.Checked Then
                g_Password = PasswordTextBox.Text

                If Len(g_Password) < minPasswordLength Then
                    MsgBox("You must enter a password with a minimum length of 6 characters in order to create an adjustable DLL.", vbExclamation + vbOKOnly, APPLICATION_NAME)
                    Exit Sub

                End If
            End If

            If OpenExistingBreadboardRadio.Checked = True Then

                If BBName = "" Then
                    MsgBox("You must specify a breadboard using the Browse button, or select to use the Active Breadboard instead.", vbExclamation + vbOKOnly, APPLICATION_NAME)
                    Exit Sub

                Else
                    If NSApp Is Nothing Then
                        Try
                            ' This creates the application through late-bound COM. If creation
                            ' fails, the message is shown and the wizard stays on the breadboard
                            ' tab.
                            NSApp = CreateObject("CaldeNex.Application")
                        Catch ex As Exception
                            MsgBox(ex.Message, vbExclamation + vbOKOnly, APPLICATION_NAME)
                            Exit Sub
                        End Try
                    End If

                    ' NSBB is replaced on every click, so LoadBB's Nothing check does not reopen
                    ' the file on this path.
                    NSBB = NSApp.openBreadboard(BBPathName)
                End If
            Else

                If NSApp Is Nothing Then
                    Try
                        NSApp = CreateObject("CaldeNex.Application")
                    Catch ex As Exception
                        MsgBox(ex.Message, vbExclamation + vbOKOnly, APPLICATION_NAME)
                        Exit Sub
                    End Try
                End If

                NSBB = NSApp.activeBreadboard

            End If

            If NSBB IsNot Nothing Then

                If LoadBB(Me) Then

                    g_ExistingBreadboardOpened = False

                    ' Any failed check leaves the wizard on the breadboard tab without changing
                    ' the buttons.
                    If CheckDataFlows() = False Then
                        Exit Sub

                    End If

                    If InputAxonName = "" Then
                        Exit Sub

                    End If

                    If OutputAxonName = "" Then
                        Exit Sub

                    End If

                    TabControl.SelectedTab = ProjectTabPage
                    BackButton.Enabled = True
                    NextButton.Enabled = False
                    ' Finish is enabled only once a project location has been set.
                    If Not g_ProjectLocationPath.Length > 0 Then
                        FinishButton.Enabled = False
                    Else
                        FinishButton.Enabled = True
                    End If

                End If
            End If
        End If
    End Sub

    'Checks that every non-backprop axon on the breadboard can fire its data
    Public Function CheckDataFlows() As Boolean
        Dim i As Integer 'Index of the current axon in the selection
        Dim backpropPosition As Object 'Position of "Backprop" in the component kind, -1 when absent
        Dim fireResult As Object 'Result of firing the current axon
        Dim componentKind As String 'Kind of the current axon

        ' With no axons, the check passes. CheckBB has already rejected that case before this is
        ' called.
        If NSBB.selectkind("Axon", False) = False Then
            CheckDataFlows = True
            Exit Function
        End If

        NCInfo = NSBB.getSelection()
        ' Column 0 holds the component name and column 1 its kind.
        For i = 0 To UBound(NCInfo)
            componentKind = NCInfo(i, 1)
            backpropPosition = componentKind.IndexOf("Backprop")
            ' This stays in effect for the rest of the loop. A failing send skips the assignment,
            ' so fireResult stays False for that axon.
            On Error Resume Next
            fireResult = False
            fireResult = NSBB.send(NCInfo(i, 0) + ".fireNext()")
            ' Backprop axons are still fired, but a False result from them never fails the check.
            If backpropPosition = -1 And fireResult = False Then
                CheckDataFlows = False
                Exit Function
            End If
        Next

        CheckDataFlows = True
    End Function

    Private Sub UseActiveBreadboardRadio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
    Handles UseActiveBreadboardRadio.CheckedChanged
        ChooseBreadboardFileButton.Enabled = False
        BreadboardNameLabel.Text = ""

    End Sub

    'Handles the event when the open existing breadboard radio button is selected on the wizard GUI.
    Private Sub OpenExistingBreadboardRadio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
    Handles OpenExistingBreadboardRadio.CheckedChanged

        ChooseBreadboardFileButton.Enabled = True
        BreadboardNameLabel.Text = BBName

    End Sub

    'Handles the click event of the choose breadboard file button on the wizard dll accompaniment form.
    Private Sub ChooseBreadboardFileButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ChooseBreadboardFileButton.Click
        'This sub handles the event when the user clicks the choose breadboard file button

        Dim theDialog As New OpenFileDialog()

        theDialog.InitialDirectory = "c:\"
        theDialog.Filter = "breadboard files (*.nsb)|*.nsb|All files (*.*)|*.*" 'Determine what files are displayable
        theDialog.FilterIndex = 1 'This number is the index value of the desired file type from the list demonstrated above
        theDialog.RestoreDirectory = True
        'Result of dialog box labeled DialogResult
        If theDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            BBPathName = theDialog.FileName 'Sets the breadboard path name variable to the chosen file path
            BBName = getNameFromPathName(BBPathName) 'Sets the breadboard name variable to the filename of the chosen file
            BreadboardNameLabel.Text = BBName 'Sets the Breadboard Name Label to the newly retrieved name
        End If
    End Sub

    Private Sub ProjectTypeTabPage_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProjectTabPage.Enter
        Dim installationDir As String 'Stores the path to the project in the user options of the registry
        Dim vcppInstallationDir As String
        ' Tool detection runs only the first time this tab is shown. The button states at the end
        ' are reset on every entry.
        If Not g_ProjectTypeTabDisplayed Then

            g_ProjectTypeTabDisplayed = True
            ' The call is needed for its ByRef outputs, the path and the version. The radio button
            ' is enabled on the next line regardless of the result.
            VisualBasicRadio.Enabled = getVisualBasicPath(visualBasicPathName, visualBasicVersion)
            VisualBasicRadio.Enabled = True
            VisualBasicRadio.Text = getVisualBasicDisplayName(visualBasicVersion)
            ' A version of -1 means the tool was not found.
            If visualBasicVersion > -1 Then
                g_VBIsPresent = True
            Else
                g_VBIsPresent = False
            End If

            vcppInstallationDir = getRegistryStringValue(True, "GallaVan\UserOptions", "CSWVisualCPPPath")
            If vcppInstallationDir = "" Then
                VisualCPPRadio.Enabled = getVisualCPPPath(visualCPPPathName, visualCPPVersion, "")
            Else
                VisualCPPRadio.Enabled = True
                If getVisualCPPPath(visualCPPPathName, visualCPPVersion, "") = False Then
                    If getVisualCPPPath(visualCPPPathName, visualCPPVersion, vcppInstallationDir) = False Then
                        VisualCPPRadio.Enabled = False
                    End If
                End If
            End If
            VisualCPPRadio.Enabled = True

            VisualCPPRadio.Text = getVisualCPPDisplayName(visualCPPVersion)

            If visualCPPVersion > -1 Then
                g_VCPPIsPresent = True
            Else
                g_VCPPIsPresent = False
            End If
            installationDir = getRegistryStringValue(True, "GallaVan\UserOptions", "CSWCSharpPath")
            If installationDir = "" Then
                CSharpRadio.Enabled = getCSharpPath(CSharpPathName, CSharpVersion, "")
            Else
                CSharpRadio.Enabled = True
                If getCSharpPath(CSharpPathName, CSharpVersion, "") = False Then
                    'getCSharpPath above failed, so go on to alternative method to find the path
                    If getCSharpPath(CSharpPathName, CSharpVersion, installationDir) = False Then
                        'Both methods to find the path failed, disabling radio button
                        CSharpRadio.Enabled = False
                    End If
                End If
            End If
            CSharpRadio.Enabled = True
            CSharpRadio.Text = getCSharpDisplayName(CSharpVersion)
            'Version check
            If CSharpVersion > -1 Then
                g_CSharpIsPresent = True
            Else
                g_CSharpIsPresent = False

            End If
            TradingSolutionsRadio.Enabled = True
            NSForMatlabRadio.Enabled = True


            ' The return value is ignored. Only matlabVersion decides whether MATLAB counts as
            ' present.
            getMatlabPath(matlabPathName, matlabVersion)
            If matlabVersion > -1 Then
                g_MatlabIsPresent = True
            Else
                g_MatlabIsPresent = False
            End If

            ' VB's And does not short-circuit, so the worksheet check also runs when Excel is not
            ' found, using whatever excelVersion getExcelPath left.
            If getExcelPath(excelPathName, excelVersion) And inputs_desireds_CanBeLoadedIntoWorksheet(NSBB, ControlName, InputAxonName, CriterionName, excelVersion) Then
                ExcelRadio.Enabled = True
            Else
                ExcelRadio.Enabled = False
            End If
            ExcelRadio.Text = getExcelDisplayName(excelVersion)

            AccessRadio.Enabled = getAccessPath(accessPathName, accessVersion)
            AccessRadio.Text = getAccessDisplayName(accessVersion)


        End If
        BackButton.Enabled = True
        NextButton.Enabled = False

        If g_ProjectLocationPath.Length > 0 And Not NSBB Is Nothing Then
            FinishButton.Enabled = True

        Else
            FinishButton.Enabled = False

        End If


    End Sub
    ''' <summary>
    ''' When NSBB is Nothing, no limits are checked and True is returned.
    ''' </summary>
    Public Function inputs_desireds_CanBeLoadedIntoWorksheet(ByRef NSBB As Object, _
                                                        ByRef ControlName As String, ByRef InputAxonName As String, _
                                                        ByRef CriterionName As String, ByRef excelVersion As Integer) As Boolean

        'This checks if the inputs and the desireds fit into an Excel worksheet.
        'The Worksheet has two limitations in the older Excel versions:
        'It can hold 65536 rows and 256 columns.
        'So we must check if the number of rows and columns of inputs and desireds from a DLL
        'fit into that worksheet.
        'It is possible that the inputs do not fit into the worksheet.
        'It is also possible that the desireds do not fit into the worksheet.
        'In these cases this Function returns false.

        Dim NumRows As Long
        Dim NumInputChannels As Long, NumDesiredChannels As Long

        inputs_desireds_CanBeLoadedIntoWorksheet = True

        If Not NSBB Is Nothing Then
            NumRows = NSBB.send(ControlName & ".exemplars ( )")

            If NSBB.send(ControlName & ".isKindOf(""DynamicControl"")") = True Then
                ' Dynamic breadboards need one row per sample of every exemplar. For example, 1000
                ' exemplars times 70 samples gives 70000 rows, which fails the limit below.
                NumRows = NumRows * NSBB.send(ControlName & ".samples ( )")
            End If

            NumInputChannels = GetNumberComponentChannels(NSBB, InputAxonName, "Pre-Activity")
            NumDesiredChannels = GetNumberComponentChannels(NSBB, CriterionName, "Desired Signal")


            ' Only Excel version 12 and earlier are limited. More than 65535 rows, or more than
            ' 256 input or desired channels, disables the Excel target. Later versions always
            ' pass.
            If excelVersion <= 12 And (NumRows > 65535 Or NumInputChannels > 256 Or NumDesiredChannels > 256) Then
                inputs_desireds_CanBeLoadedIntoWorksheet = False
            End If
        End If
    End Function
End Class
