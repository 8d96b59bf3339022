' Locates installed Excel and Access executables by reading registry install-root values and
' checking that the file exists. It also keeps the wizard's launch checkbox in step with the
' chosen project type, and it generates and launches project shells. The path finders return True
' and hand back the path through a ByRef argument, and getAccessPath tries Access versions newest
' first and reports the first one found with its version number. The folder button stores
' g_ProjectLocationPath and saves it to the registry, and launchProjectShell later combines that
' path with g_ProjectShell and g_ProjectTypePathName to start the tool. The generator routines
' write Matlab script or VB module text whose constants carry file names and epoch and exemplar
' counts into the generated project. ExtractComponentDataToFile and IsRecallNetwork query the
' breadboard by sending string commands to an NSBB object.
Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' GLOBAL DEFINITIONS
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ' Which compilers do we have ?

    ' Global NeuroGenesis neurobuilder and project name variables

    ' Global access variables

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function getExcel2010Path(ByRef excel2010PathName As String) As Boolean

        Dim excel2010DirectoryPath As String

        ' Starts as True so only the two failure branches need to set the result; reaching End
        ' Function means the executable was found.
        getExcel2010Path = True

        ' Find out the path of the Excel installation directory
        excel2010DirectoryPath = getRegistryStringValue(True, "Microsoft\Office\14.0\Excel\InstallRoot", "Path")
        ' An empty string means the Office 14.0 Excel InstallRoot Path value is missing, which is
        ' taken to mean Excel 2010 is not installed.
        If (excel2010DirectoryPath = "") Then
            getExcel2010Path = False
            Exit Function
        End If
        ' The directory value is joined to Excel.exe with no separator, so the registry Path must
        ' already end in a backslash; e.g. C:\Office14\ gives C:\Office14\Excel.exe.
        excel2010PathName = excel2010DirectoryPath & "Excel.exe"
        ' Dir returns an empty string when no file matches, so a registry entry left behind
        ' without the executable still fails here; excel2010PathName keeps the candidate path even
        ' when False is returned.
        If excel2010PathName = "" Or Dir(excel2010PathName) = "" Then
            getExcel2010Path = False
            Exit Function
        End If

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function getExcel2013Path(ByRef excel2013PathName As String) As Boolean

        Dim excel2013DirectoryPath As String

        getExcel2013Path = True

        ' Find out the path of the Excel installation directory
        excel2013DirectoryPath = getRegistryStringValue(True, "Microsoft\Office\15.0\Excel\InstallRoot", "Path")
        ' Same probe as getExcel2010Path under the Office 15.0 key; the ByRef argument is written
        ' before the existence check, so callers must test the Boolean, not the string.
        If (excel2013DirectoryPath = "") Then
            getExcel2013Path = False
            Exit Function
        End If
        excel2013PathName = excel2013DirectoryPath & "Excel.exe"
        If excel2013PathName = "" Or Dir(excel2013PathName) = "" Then
            getExcel2013Path = False
            Exit Function
        End If

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function getExcel2016Path(ByRef excel2016PathName As String) As Boolean

        Dim excel2016DirectoryPath As String

        getExcel2016Path = True

        ' Find out the path of the Excel installation directory
        excel2016DirectoryPath = getRegistryStringValue(True, "Microsoft\Office\16.0\Excel\InstallRoot", "Path")
        ' Office 16.0 key, with the same rules as the 2010 and 2013 probes, including the
        ' trailing-backslash assumption on the registry Path.
        If (excel2016DirectoryPath = "") Then
            getExcel2016Path = False
            Exit Function
        End If
        excel2016PathName = excel2016DirectoryPath & "Excel.exe"
        If excel2016PathName = "" Or Dir(excel2016PathName) = "" Then
            getExcel2016Path = False
            Exit Function
        End If

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' all Office applications except for Excel have names that
    ' depend upon the version number (accessVersion)
    Public Function getAccessDisplayName(ByRef accessVersion As Integer) As String

        ' The combined label is the fallback for any number not matched below, e.g. 13, 16, or the
        ' -1 that getAccessPath reports when nothing is found.
        getAccessDisplayName = "Access 97 / 2000 / XP / 2003"
        If (accessVersion = 8) Then
            getAccessDisplayName = "Access 97"

        ElseIf (accessVersion = 9) Then
            getAccessDisplayName = "Access 2000"

        ElseIf (accessVersion = 10) Then
            getAccessDisplayName = "Access XP"

        ElseIf (accessVersion = 11) Then
            getAccessDisplayName = "Access 2003"

        ElseIf (accessVersion = 12) Then
            getAccessDisplayName = "Access 2007"

        ElseIf (accessVersion = 14) Then
            getAccessDisplayName = "Access 2010"

        ElseIf (accessVersion = 15) Then
            ' Version 15 has a name here, but getAccessPath never reports 15 because it has no
            ' 2013 probe.
            getAccessDisplayName = "Access 2013"

        End If

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' gets the access path path an version of the latest version installed
    Public Function getAccessPath(ByRef accessPathName As String, ByRef versionNum As Integer) As Boolean

        ' Probes run newest first and stop at the first hit, so with both 2010 and 2003 installed
        ' the result is the 2010 path and versionNum 14.
        If (getAccess2010Path(accessPathName)) Then
            getAccessPath = True
            ' versionNum holds the Office major version, matching the numbers getAccessDisplayName
            ' turns into names.
            versionNum = 14
        ElseIf (getAccess2007Path(accessPathName)) Then
            getAccessPath = True
            versionNum = 12
        ElseIf (getAccess2003Path(accessPathName)) Then
            getAccessPath = True
            versionNum = 11
        ElseIf (getAccessXPPath(accessPathName)) Then
            getAccessPath = True
            versionNum = 10
        ElseIf (getAccess2000Path(accessPathName)) Then
            getAccessPath = True
            versionNum = 9
        ElseIf (getAccess97Path(accessPathName)) Then
            getAccessPath = True
            versionNum = 8
        Else
            ' Each failed probe may have written a candidate path into accessPathName, so on False
            ' that argument holds no usable value; versionNum -1 marks the miss.
            getAccessPath = False
            versionNum = -1
        End If

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function getAccess97Path(ByRef access97PathName As String) As Boolean

        ' Starts True so the early Exit Function after a successful BinDirPath lookup returns
        ' success.
        getAccess97Path = True

        ' Get the path of access through the wizard
        ' (not through the application since this registry entry seems to be
        ' deprecated for 97 and up).

        ' For some versions of MS Office, there is a "BinDirPath"
        ' entry under "Microsoft\Office\n.0"
        ' that contains the exact location of the executable.
        ' If this is present, then we will use it.

        Dim OfficeDirectory As String
        OfficeDirectory = getRegistryStringValue(True, "Microsoft\Office\8.0", "BinDirPath")
        If OfficeDirectory <> "" Then
            ' BinDirPath is joined with a leading backslash, unlike the AddInPath fallback below,
            ' whose value must already end in one.
            access97PathName = OfficeDirectory & "\Msaccess.exe"
            ' If the executable is found, the function ends here with the initial True; otherwise
            ' control falls through to the Wizards AddInPath lookup, which overwrites
            ' access97PathName.
            If Not (access97PathName = "" Or Dir(access97PathName) = "") Then Exit Function
        End If

        Dim accessDirectoryPath As String
        accessDirectoryPath = getRegistryStringValue(True, "Microsoft\Office\8.0\Access\Wizards", "AddInPath")
        If (accessDirectoryPath = "") Then
            getAccess97Path = False
            Exit Function
        End If
        access97PathName = accessDirectoryPath & "Msaccess.exe"
        If access97PathName = "" Or Dir(access97PathName) = "" Then
            getAccess97Path = False
            Exit Function
        End If

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function getAccess2000Path(ByRef access2000PathName As String) As Boolean

        Dim accessDirectoryPath As String

        getAccess2000Path = True

        ' Find out the path of the Access installation directory
        accessDirectoryPath = getRegistryStringValue(True, "Microsoft\Office\9.0\Access\InstallRoot", "Path")
        ' Office 9.0 InstallRoot, with the same empty-value and Dir existence rules as the Excel
        ' probes.
        If (accessDirectoryPath = "") Then
            getAccess2000Path = False
            Exit Function
        End If
        ' The Path value must end with a separator, as in the Excel probes.
        access2000PathName = accessDirectoryPath & "Msaccess.exe"
        If access2000PathName = "" Or Dir(access2000PathName) = "" Then
            getAccess2000Path = False
            Exit Function
        End If

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' This function also gets the MS Office XP path
    Public Function getAccessXPPath(ByRef accessXPPathName As String) As Boolean

        Dim accessDirectoryPath As String

        getAccessXPPath = True

        ' Find out the path of the Access installation directory
        accessDirectoryPath = getRegistryStringValue(True, "Microsoft\Office\10.0\Access\InstallRoot", "Path")
        ' Office 10.0 key.
        If (accessDirectoryPath = "") Then
            getAccessXPPath = False
            Exit Function
        End If
        accessXPPathName = accessDirectoryPath & "Msaccess.exe"
        If accessXPPathName = "" Or Dir(accessXPPathName) = "" Then
            getAccessXPPath = False
            Exit Function
        End If

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function getAccess2003Path(ByRef access2003PathName As String) As Boolean

        Dim accessDirectoryPath As String

        getAccess2003Path = True

        ' Find out the path of the Access installation directory
        accessDirectoryPath = getRegistryStringValue(True, "Microsoft\Office\11.0\Access\InstallRoot", "Path")
        ' Office 11.0 key.
        If (accessDirectoryPath = "") Then
            getAccess2003Path = False
            Exit Function
        End If
        access2003PathName = accessDirectoryPath & "Msaccess.exe"
        If access2003PathName = "" Or Dir(access2003PathName) = "" Then
            getAccess2003Path = False
            Exit Function
        End If
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function getAccess2007Path(ByRef access2007PathName As String) As Boolean

        Dim accessDirectoryPath As String

        getAccess2007Path = True

        ' Find out the path of the Access installation directory
        accessDirectoryPath = getRegistryStringValue(True, "Microsoft\Office\12.0\Access\InstallRoot", "Path")
        ' Office 12.0 key.
        If (accessDirectoryPath = "") Then
            getAccess2007Path = False
            Exit Function
        End If
        access2007PathName = accessDirectoryPath & "Msaccess.exe"
        If access2007PathName = "" Or Dir(access2007PathName) = "" Then
            getAccess2007Path = False
            Exit Function
        End If
    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function getAccess2010Path(ByRef access2010PathName As String) As Boolean

        Dim accessDirectoryPath As String

        getAccess2010Path = True

        ' Find out the path of the Access installation directory
        accessDirectoryPath = getRegistryStringValue(True, "Microsoft\Office\14.0\Access\InstallRoot", "Path")
        ' Office 14.0 key; getAccessPath tries this probe first.
        If (accessDirectoryPath = "") Then
            getAccess2010Path = False
            Exit Function
        End If
        access2010PathName = accessDirectoryPath & "Msaccess.exe"
        If access2010PathName = "" Or Dir(access2010PathName) = "" Then
            getAccess2010Path = False
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' CheckedChanged fires both when the radio is set and when it is cleared, and this handler
    ''' does not test NSForMatlabRadio.Checked, so it also runs on deselection; launching is offered
    ''' only when g_MatlabIsPresent is set.
    ''' </summary>
    Private Sub NSForMatlabRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NSForMatlabRadio.CheckedChanged
        If (g_MatlabIsPresent) Then
            LaunchProjectCheck.Enabled = True
            LaunchProjectCheck.Checked = True
        Else
            LaunchProjectCheck.Enabled = False
            LaunchProjectCheck.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Same pattern with g_VBIsPresent: when it is not set, the launch box is both unchecked and
    ''' disabled, so the user cannot ask for a launch.
    ''' </summary>
    Private Sub VisualBasicRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualBasicRadio.CheckedChanged
        If (g_VBIsPresent) Then
            LaunchProjectCheck.Enabled = True
            LaunchProjectCheck.Checked = True
        Else
            LaunchProjectCheck.Enabled = False
            LaunchProjectCheck.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Same pattern, gated by g_CSharpIsPresent.
    ''' </summary>
    Private Sub CSharpRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSharpRadio.CheckedChanged
        If (g_CSharpIsPresent) Then
            LaunchProjectCheck.Enabled = True
            LaunchProjectCheck.Checked = True
        Else
            LaunchProjectCheck.Enabled = False
            LaunchProjectCheck.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, gated by g_VCPPIsPresent.
    ''' </summary>
    Private Sub VisualCPPRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualCPPRadio.CheckedChanged
        If (g_VCPPIsPresent) Then
            LaunchProjectCheck.Enabled = True
            LaunchProjectCheck.Checked = True
        Else
            LaunchProjectCheck.Enabled = False
            LaunchProjectCheck.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Unlike the compiler radios, Excel enables launching without any presence check.
    ''' </summary>
    Private Sub ExcelRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelRadio.CheckedChanged

        Dim separateLauncherExists As Boolean
        ' separateLauncherExists is never cleared, so the message below depends only on
        ' ExcelRadio.Checked; testing Checked keeps the warning from showing when Excel is
        ' deselected.
        separateLauncherExists = True

        LaunchProjectCheck.Enabled = True
        LaunchProjectCheck.Checked = True


        ' NOTE: There is only one exe for office 2000 and greater. In versions before 
        ' office 2000, there were separate exes, so this was necessary.
        If (separateLauncherExists And ExcelRadio.Checked) Then
            MsgBox("Note: The generated 64-bit DLL will only work with the 64-bit version of Excel. If you are running the 32-bit version of Excel, it is recommended that you exit the CSW and switch to the 32-bit libraries (from the Utilities folder of the CaldeNex Start menu).", MsgBoxStyle.Exclamation, APPLICATION_NAME)
        End If

    End Sub

    ''' <summary>
    ''' Access always allows launching, with no presence test.
    ''' </summary>
    Private Sub AccessRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccessRadio.CheckedChanged
        LaunchProjectCheck.Enabled = True
        LaunchProjectCheck.Checked = True
    End Sub

    ''' <summary>
    ''' TradingSolutions and None both disable and clear the launch box, so no launch can be
    ''' requested for these types.
    ''' </summary>
    Private Sub TradingSolutionsRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TradingSolutionsRadio.CheckedChanged
        LaunchProjectCheck.Enabled = False
        LaunchProjectCheck.Checked = False
    End Sub

    Private Sub NoneProjectTypeRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoneProjectTypeRadio.CheckedChanged
        LaunchProjectCheck.Enabled = False
        LaunchProjectCheck.Checked = False
    End Sub

    ''' <summary>
    ''' Lets the user pick the parent folder for generated projects; the dialog opens at the current
    ''' g_ProjectLocationPath, and cancelling leaves the path, label, Finish button and registry
    ''' value untouched.
    ''' </summary>
    Private Sub ProjectDirectoryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjectDirectoryButton.Click

        ' Instantiate a FolderBrowseDialog and completes the
        'component behind the scenes

        Dim FindWhereProjectWillBeDialog As New FolderBrowserDialog

        ' the initial directory is set to the current finalDirectory variable
        'in case it is already set.
        ' otherwise it is the current directory
        FindWhereProjectWillBeDialog.SelectedPath = g_ProjectLocationPath


        'Show the dialog box and wait for the user to do something
        If (FindWhereProjectWillBeDialog.ShowDialog() = DialogResult.OK) Then

            ' What we really want is a directory that we will create a
            ' directory under for the projects to be generated
            g_ProjectLocationPath = FindWhereProjectWillBeDialog.SelectedPath

            ' Post this directory on the screen when done
            ProjectDirectoryLabel.Text = g_ProjectLocationPath

            ' Tell the user to try finish/next
            FinishButton.Enabled = True

            ' Update the registry
            setRegistryStringValue(False, "Software\GallaVan\UserOptions", "CSWProjectPath", g_ProjectLocationPath)

        End If

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Deletes a file without giving error if inexistent
    Public Function deleteFile(ByRef filePathName As String) As Boolean

        ' Delete the given file
        On Error Resume Next
        ' With Resume Next in force, Kill's error for a missing or locked file does not propagate;
        ' it is read from Err.Number, so the caller gets False.
        Kill(filePathName)
        If Err.Number = 0 Then
            deleteFile = True
        Else
            deleteFile = False
        End If
        ' Turns Resume Next off again before returning.
        On Error GoTo 0

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub launchProjectShell()

        ' Matlab shells are run as a script by name instead of being opened as a file.
        If (g_ProjectShell = "NSForMatlabShell.m") Then
            ' Builds e.g. matlab /r cd('C:\Proj');NSForMatlabShell. Replace doubles single quotes
            ' for the Matlab string literal, Substring drops the last two characters (.m) of the
            ' 18-character name to leave 16, and window style 3 opens the tool maximized with
            ' focus.
            Shell(g_ProjectTypePathName & " /r cd('" & Replace(g_ProjectLocationPath, "'", "''") & "');" & g_ProjectShell.Substring(0, Len(g_ProjectShell) - 2), 3)
        Else
            Dim projectPath As String
            ' Other shells are passed to the tool executable as one quoted argument, so a location
            ' with spaces stays intact, e.g. tool "C:\My Projects\VB14Shell.sln".
            projectPath = g_ProjectLocationPath + "\" + g_ProjectShell
            Shell(g_ProjectTypePathName & " " & Chr(34) & projectPath & Chr(34), 3)
        End If

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Function IsRecallNetwork() As Boolean
        ' returns true iff output layer has just one component
        ' and this component is a synapse that is not a recurrent synapse (i.e. the network is feedforward)
        ' In this case individual brain will the agent is not an issue 
        ' since the network has no internal state that changes as the experiment runs.

        IsRecallNetwork = False

        ' First test that the control is a one-to-one synapse.
        ControlBackpropName = NSBB.send(ControlName & ".dualName()")
        ' The line above updates the shared ControlBackpropName as a side effect; the result
        ' becomes True when any of the three names is empty.
        If (ControlBackpropName = "" Or CriterionBackpropName = "" Or CriterionName = "") Then
            IsRecallNetwork = True
        End If

        ' But a synapse is possible input to the network
        ' so we need to make sure that it is not a recurrent synapse.
        ' We do this by checking it's output synapse, if any
        If (NSBB.onBreadboard("outputSynapse")) Then
            ' When an outputSynapse exists on the breadboard, a True reply to
            ' forceWeightsToDesired overrides the True set above, so this check must come after
            ' the name test.
            If (NSBB.send("outputSynapse.forceWeightsToDesired()")) Then
                ' It is a recurrent synapse, so not a recall network
                IsRecallNetwork = False

            End If
        End If

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function shellIsVCPP(ByRef projectShellStr As String) As Boolean

        ' Exact string match against a fixed list of Visual C++ shell names; any name not listed,
        ' such as a newer version, returns False.
        If (projectShellStr = "VCPP6Shell.dsw" Or projectShellStr = "VCPP7Shell.sln" Or projectShellStr = "VCPP71Shell.sln" _
            Or projectShellStr = "VCPP8Shell.sln" Or projectShellStr = "VCPP9Shell.sln" Or projectShellStr = "VCPP10Shell.sln" Or projectShellStr = "VCPP11Shell.sln" Or projectShellStr = "VCPP12Shell.sln" Or projectShellStr = "VCPP14Shell.sln") Then

            shellIsVCPP = True
        Else
            shellIsVCPP = False
        End If

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function shellIsCSharp(ByRef projectShellStr As String) As Boolean

        ' Same exact-match rule for the C# shell names.
        If (projectShellStr = "CSharp9Shell.sln" Or projectShellStr = "CSharp10Shell.sln" Or projectShellStr = "CSharp11Shell.sln" Or projectShellStr = "CSharp12Shell.sln" Or projectShellStr = "CSharp14Shell.sln") Then
            shellIsCSharp = True
        Else
            shellIsCSharp = False
        End If

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function shellIsVB(ByRef projectShellStr As String) As Boolean

        ' Same exact-match rule for the Visual Basic shell names, including the .vbp shells.
        If (projectShellStr = "VB5Shell.vbp" Or projectShellStr = "VB6Shell.vbp" Or projectShellStr = "VB7Shell.sln" Or projectShellStr = "VB71Shell.sln" Or projectShellStr = "VB8Shell.sln" Or projectShellStr = "VB9Shell.sln" Or projectShellStr = "VB10Shell.sln" Or projectShellStr = "VB11Shell.sln" Or projectShellStr = "VB12Shell.sln" Or projectShellStr = "VB14Shell.sln") Then
            shellIsVB = True
        Else
            shellIsVB = False
        End If
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function ConvertBooleanToString(ByRef aBool As Boolean) As String
        ' TRUE and FALSE are spelled in uppercase because the values are embedded in breadboard
        ' command strings, as in the saveStreamAsASCII call below.
        If (aBool) Then
            ConvertBooleanToString = "TRUE"
        Else
            ConvertBooleanToString = "FALSE"
        End If
    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Function ExtractComponentDataToFile(ByRef NSBB As Object, ByRef axonName As String, ByRef accessPoint As String, ByRef OutFileName As String, ByRef commaDelimited As Boolean, ByRef columnHeadings As Boolean) As Boolean
        ' Saves the data of the stream attached to accessPoint of axonName
        ' to file 'OutFileName'.

        Dim compName As String
        Dim isStream As Boolean
        Dim isFile As Boolean

        ExtractComponentDataToFile = False

        ' An empty axonName sends no commands and returns False.
        If (axonName <> "") Then

            ' establish component name
            compName = NSBB.send(axonName & ".engineAtAccessPoint (""" & accessPoint & """)")
            ' An empty reply means nothing is attached at accessPoint; e.g. axonName Input with
            ' accessPoint Data sends Input.engineAtAccessPoint ("Data").
            If (compName = "") Then
                isStream = False
            Else
                ' check if component is a stream
                ' if not, do not change view
                isStream = NSBB.send(compName & ".isKindOf (""MultiChannelStream"")")

                ' check if component is a file
                ' if it is, set its dataset view to training
                isFile = NSBB.send(compName & ".isKindOf (""File"")")
                ' If a File component is also a stream, it is switched to its Training data set
                ' before saving, so the Training data is what gets written.
                If (isFile) Then
                    NSBB.send(compName & ".setActiveDataSet (""Training"")")
                End If
            End If

            If (isStream) Then
                ' With OutFileName out.txt, commaDelimited True and columnHeadings False, this
                ' sends comp.saveStreamAsASCII("out.txt", TRUE, TRUE, FALSE); OutFileName goes
                ' between quotes as is, so it must not contain a double quote.
                NSBB.send(compName & ".saveStreamAsASCII(""" & OutFileName & """, TRUE, " & ConvertBooleanToString(commaDelimited) & ", " & ConvertBooleanToString(columnHeadings) & ")")
            End If
            ' Reports only that a stream was found and the save was requested; the reply to the
            ' save command is not read.
            ExtractComponentDataToFile = isStream
        End If

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Function generateNSForMatlabShell(ByRef projectPath As String, ByRef NSForMatlabShellPathName As String, ByRef inputsFName As String, ByRef desiredsFName As String, ByRef dllName As String, ByRef weightsName As String, ByRef bestWeightsPathName As String, ByRef numEpochs As Long) As Boolean

        Dim fileNumber As System.IO.StreamWriter

        ' Stays True unless an exception is caught below.
        generateNSForMatlabShell = True

        ' Try to create the shell for the user's project
        Try

            ' Append set to False overwrites any earlier shell at this path.
            fileNumber = New System.IO.StreamWriter(NSForMatlabShellPathName, False)

            fileNumber.WriteLine("mynet = nsNN;")

            ' g_ProjectVersion 5 gets logical(1), while all other versions get the true literal.
            If (g_ProjectVersion = 5) Then
                fileNumber.WriteLine("mynet.customDLL = logical(1);")
            Else
                fileNumber.WriteLine("mynet.customDLL = true;")
            End If

            ' Single quotes are doubled because each path is written inside a Matlab single-quoted
            ' string; e.g. C:\It's\P becomes C:\It''s\P.
            fileNumber.WriteLine("mynet.dllPath = '" & Replace(projectPath, "'", "''") & "\" & dllName & "';")

            fileNumber.WriteLine("mynet.bstWtsPathName = '" & Replace(bestWeightsPathName, "'", "''") & "';")

            ' The script does no training itself; after loading the data it only prints the
            ' nsTrain and nsTest calls for the user to paste.
            fileNumber.WriteLine("mynet.epochs = " & numEpochs & ";")

            fileNumber.WriteLine("x = load ('" & Replace(projectPath, "'", "''") & "\" & inputsFName & "');")
            fileNumber.WriteLine("y = load ('" & Replace(projectPath, "'", "''") & "\" & desiredsFName & "');")

            ' Inside the Matlab strings, \n and \t are escape sequences handled by fprintf, not by
            ' VB.
            fileNumber.WriteLine("fprintf(1, '\nTo train with the custom DLL created in CaldeNex\ncopy and paste the code below into the Matlab command line.\n\n');")
            fileNumber.WriteLine("fprintf(1, '\tmynet = nsTrain (mynet, x, y);\n\n');")

            fileNumber.WriteLine("fprintf(1, 'To test with the custom DLL after training\ncopy and paste the code below into the Matlab command line.\n\n');")
            fileNumber.WriteLine("fprintf(1, '\t[x_out, p] = nsTest (mynet, x, y);\n\n');")
            fileNumber.WriteLine("fprintf(1, 'The variable p will hold various performance measures regarding the testing.\n\n');")
            fileNumber.Close()

        Catch ex As Exception
            ' Failure is reported both by a message box and by the False result.
            MsgBox(ex.Message & " Function: generateNSForMatlabShell", MsgBoxStyle.Exclamation, APPLICATION_NAME)
            generateNSForMatlabShell = False
        End Try

    End Function
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub createExcelShellGlobalModule(ByRef codeGenPathAndFName As String, ByRef moduleName As String, ByRef dllFName As String, ByRef weightsFName As String, ByRef bestWeightsFName As String, ByRef dataPath As String, ByRef inputDataFName As String, ByRef dsrdDataFName As String, ByRef numExemplars As Long, ByRef numEpochs As Long, ByRef onlyAllowRecallNetwork As Boolean)

        Dim fileNumber As System.IO.StreamWriter


        Try

            ' Creates or overwrites the module file.
            fileNumber = New System.IO.StreamWriter(codeGenPathAndFName, False)

            ' The Attribute VB_Name line sets the module's name when the text is imported as a VB
            ' module.
            fileNumber.WriteLine("Attribute VB_Name = """ & moduleName & """")

            ' Writes only the DLL, weights and best-weights names, with no DATA_PATH or data-file
            ' constants; values go inside VB string quotes without embedded quotes being doubled,
            ' so they must not contain one.
            fileNumber.WriteLine("Public Const DLL_NAME As String = """ & dllFName & """")
            fileNumber.WriteLine("Public Const WEIGHTS_NAME As String = """ & weightsFName & """")
            fileNumber.WriteLine("Public Const BEST_WEIGHTS_NAME As String = """ & bestWeightsFName & """")

            fileNumber.WriteLine("Public Const NUMBER_OF_EXEMPLARS As Long = " & numExemplars)
            fileNumber.WriteLine("Public Const NUMBER_OF_EPOCHS As Long = " & numEpochs)

            ' The flag is written as a literal constant, so the generated project's recall-only
            ' mode is fixed when the module is generated.
            If (onlyAllowRecallNetwork) Then
                fileNumber.WriteLine("Public Const RECALL_ONLY_NETWORK As Boolean = True")
            Else
                fileNumber.WriteLine("Public Const RECALL_ONLY_NETWORK As Boolean = False")
            End If

            fileNumber.Close()
        Catch ex As Exception
            ' Errors are shown but not returned, so the caller cannot tell whether the module was
            ' written.
            MsgBox(ex.Message & " Function: createExcelShellGlobalModule", MsgBoxStyle.Exclamation, APPLICATION_NAME)
        End Try

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub createVBShellGlobalModule(ByRef codeGenPathAndFName As String, ByRef moduleName As String, ByRef dllPathAndFName As String, ByRef weightsPathAndFName As String, ByRef bestWeightsPathAndFName As String, ByRef dataPath As String, ByRef inputDataFName As String, ByRef dsrdDataFName As String, ByRef numExemplars As Long, ByRef numEpochs As Long, ByRef onlyAllowRecallNetwork As Boolean)

        Dim fileNumber As System.IO.StreamWriter


        Try

            fileNumber = New System.IO.StreamWriter(codeGenPathAndFName, False)

            fileNumber.WriteLine("Attribute VB_Name = """ & moduleName & """")

            ' Unlike the Excel module, this one carries the full path names plus the data
            ' directory and the input and desired file names.
            fileNumber.WriteLine("Public Const DLL_PATH_NAME As String = """ & dllPathAndFName & """")
            fileNumber.WriteLine("Public Const WEIGHTS_PATH_NAME As String = """ & weightsPathAndFName & """")
            fileNumber.WriteLine("Public Const BEST_WEIGHTS_PATH_NAME As String = """ & bestWeightsPathAndFName & """")
            fileNumber.WriteLine("Public Const DATA_PATH As String = """ & dataPath & """")
            fileNumber.WriteLine("Public Const INPUT_FILE_NAME As String = """ & inputDataFName & """")
            fileNumber.WriteLine("Public Const DESIRED_FILE_NAME As String = """ & dsrdDataFName & """")


            fileNumber.WriteLine("Public Const NUMBER_OF_EXEMPLARS As Long = " & numExemplars)
            fileNumber.WriteLine("Public Const NUMBER_OF_EPOCHS As Long = " & numEpochs)

            ' Same fixed recall-only constant as in the Excel module.
            If (onlyAllowRecallNetwork) Then
                fileNumber.WriteLine("Public Const RECALL_ONLY_NETWORK As Boolean = True")
            Else
                fileNumber.WriteLine("Public Const RECALL_ONLY_NETWORK As Boolean = False")
            End If

            fileNumber.Close()
        Catch ex As Exception
            ' As in the Excel version, the failure is shown to the user but not reported to the
            ' caller.
            MsgBox(ex.Message & " Function: createVBShellGlobalModule", MsgBoxStyle.Exclamation, APPLICATION_NAME)
        End Try

    End Sub

End Class
