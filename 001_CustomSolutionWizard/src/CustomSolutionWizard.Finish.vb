' Handles the wizard's Finish click, turning the current selections into a project folder and a
' compiled network DLL. It first maps the chosen project type and version to a shell template
' name. It then checks for output files left by an earlier run, removes them once the user agrees,
' and settles whether the network is built for learning or only for recall. Next it writes the
' network's exemplar data to files, reads exemplar and epoch counts through NSBB.send, and copies
' or generates the shell's files, plus GPU support libraries when EnableGPUCheckBox is ticked.
' Last it looks for the C++ build tools, calls MakeDLL and, on success, locks the wizard's
' choices. The steps pass results to each other through g_ globals, so later steps depend on
' values set earlier in the same click.
Imports System.IO

Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

#Region " DLL Build "

    ''' <summary>
    ''' Runs the whole build in one pass. At each failed check it shows a message box and returns,
    ''' and files written up to that point stay in the project folder. The order of steps matters.
    ''' Old outputs are deleted only after the user confirms. The data files are extracted before
    ''' the shell templates that load them. The DLL is compiled last, so its presence in the project
    ''' folder can serve as the success test.
    ''' </summary>
    Private Sub FinishButton_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles FinishButton.Click

        ' binPath1 through libPath3 and retCode are first used when they are handed to
        ' getVisualCPPPaths near the end of the method; no earlier step reads them.
        Dim binPath1 As String
        Dim binPath2 As String
        Dim idePath As String
        Dim compilerPathName As String
        Dim includePath1 As String
        Dim includePath2 As String
        Dim includePath3 As String
        Dim linkerPathName As String
        Dim libPath1 As String
        Dim libPath2 As String
        Dim libPath3 As String
        ' Holds the result of getVisualCPPPaths. False skips compiling and shows a status message
        ' instead of building.
        Dim VisualCPPFoundFlag As Boolean

        Dim retCode As Integer

        ' Format flags for the extracted data files. They are chosen from the shell type and
        ' passed unchanged to both ExtractComponentDataToFile calls, so the input and
        ' desired-signal files always share one format.
        Dim commaDelimited As Boolean
        Dim columnHeadings As Boolean

        ' Full paths of the DLL and weights file that the build produces, in the folder the user
        ' chose.
        Dim fullDLLName As String
        Dim fullWeightsName As String
        Dim projectShellPath As String
        ' The three exists flags start False and are set only by the check that runs outside test
        ' mode, so in test mode nothing is reported and nothing is deleted.
        Dim projectShellExistsFlag As Boolean
        Dim dllExistsFlag As Boolean
        Dim weightsExistsFlag As Boolean
        ' Collects one line per file found, each starting with a line break and a tab, for the
        ' overwrite prompt.
        Dim existingFiles As String

        ' Where the input and desired exemplar data are written: the project folder, under the
        ' names held in g_InputExemplarsFileName and g_DesiredExemplarsFileName.
        Dim defaultInputExemplarsPathAndFileName As String
        Dim defaultDesiredExemplarsPathAndFileName As String

        ' Used only by the C++ shells, to write Globals.h into the project folder.
        Dim globalsHeaderFile As StreamWriter

        ' LCase on both sides makes the comparison case-insensitive, so the ProjectShells folder
        ' is refused under any casing before anything is written. If it were accepted, the
        ' template copies below would have the same file as source and destination, and the
        ' overwrite step could delete a template.
        If LCase(g_ProjectLocationPath) = LCase(g_CSWPath & "\ProjectShells") Then
            MsgBox("The Custom Solution Wizard's ProjectShells directory cannot be used for the project location.  Please choose another directory.", MsgBoxStyle.Exclamation, APPLICATION_NAME)
            Exit Sub
        End If

        ' Once the Finish button carries the text Launch or Close, a click ends the application
        ' instead of building again.
        If FinishButton.Text = "Launch" Or FinishButton.Text = "Close" Then
            System.Windows.Forms.Application.Exit()
            Exit Sub
        End If

        ' g_CUDAPro mirrors the GPU check box for this click. Every later branch that copies the
        ' GPU libraries tests it, and the C# shells pass it on through CopyCUDAFilesForCSharp.
        If EnableGPUCheckBox.Checked Then
            g_CUDAPro = True
        Else
            g_CUDAPro = False
        End If

        'Determine the project shell...
        If VisualBasicRadio.Checked Then
            ' Each version number maps to one template file in the ProjectShells folder. 71 is its
            ' own case next to 7 and selects the VB71 solution. An unlisted version falls back to
            ' the VB5 project shell, whose .vbp name later selects the Globals.bas and form file
            ' set.
            Select Case visualBasicVersion
                Case 5
                    g_ProjectShell = "VB5Shell.vbp"
                Case 6
                    g_ProjectShell = "VB6Shell.vbp"
                Case 7
                    g_ProjectShell = "VB7Shell.sln"
                Case 71
                    g_ProjectShell = "VB71Shell.sln"
                Case 8
                    g_ProjectShell = "VB8Shell.sln"
                Case 9
                    g_ProjectShell = "VB9Shell.sln"
                Case 10
                    g_ProjectShell = "VB10Shell.sln"
                Case 11
                    g_ProjectShell = "VB11Shell.sln"
                Case 12
                    g_ProjectShell = "VB12Shell.sln"
                Case 14
                    g_ProjectShell = "VB14Shell.sln"
                Case Else
                    g_ProjectShell = "VB5Shell.vbp"
            End Select
            ' g_ProjectTypePathName and g_ProjectVersion record the tool path and version for the
            ' chosen language. A non-empty path is what later lets the shell template itself be
            ' copied from ProjectShells.
            g_ProjectTypePathName = visualBasicPathName
            g_ProjectVersion = visualBasicVersion
        ElseIf CSharpRadio.Checked Then
            ' Unlisted C# versions fall back to the CSharp9 shell and so receive the CSharp9
            ' project and designer files.
            Select Case CSharpVersion
                Case 9
                    g_ProjectShell = "CSharp9Shell.sln"
                Case 10
                    g_ProjectShell = "CSharp10Shell.sln"
                Case 11
                    g_ProjectShell = "CSharp11Shell.sln"
                Case 12
                    g_ProjectShell = "CSharp12Shell.sln"
                Case 14
                    g_ProjectShell = "CSharp14Shell.sln"
                Case Else
                    g_ProjectShell = "CSharp9Shell.sln"
            End Select
            ' For C# the version matters here only for choosing the template name; the C# blocks
            ' further down branch on the shell name, not on g_ProjectVersion.
            g_ProjectTypePathName = CSharpPathName
            g_ProjectVersion = CSharpVersion
        ElseIf VisualCPPRadio.Checked Then
            ' Unlisted C++ versions fall back to the VCPP6 workspace. Its .dsw name later selects
            ' the .dsp and .clw file set rather than a .vcproj or .vcxproj.
            Select Case visualCPPVersion
                Case 6
                    g_ProjectShell = "VCPP6Shell.dsw"
                Case 7
                    g_ProjectShell = "VCPP7Shell.sln"
                Case 71
                    g_ProjectShell = "VCPP71Shell.sln"
                Case 8
                    g_ProjectShell = "VCPP8Shell.sln"
                Case 9
                    g_ProjectShell = "VCPP9Shell.sln"
                Case 10
                    g_ProjectShell = "VCPP10Shell.sln"
                Case 11
                    g_ProjectShell = "VCPP11Shell.sln"
                Case 12
                    g_ProjectShell = "VCPP12Shell.sln"
                Case 14
                    g_ProjectShell = "VCPP14Shell.sln"
                Case Else
                    g_ProjectShell = "VCPP6Shell.dsw"
            End Select
            g_ProjectTypePathName = visualCPPPathName
            g_ProjectVersion = visualCPPVersion
        Else
            ' The remaining types are tested with separate If blocks rather than ElseIf. The
            ' result relies on only one of these radio buttons being checked; otherwise a later
            ' block would overwrite the g_ProjectShell set by an earlier one.
            If ExcelRadio.Checked Then
                ' Excel versions map to .xls shells. g_ProjectVersion is handed to
                ' launchExcelAndLoadData later, together with the shell path.
                Select Case excelVersion
                    Case 8
                        g_ProjectShell = "MSExcel8Shell.xls"
                    Case 9
                        g_ProjectShell = "MSExcel9Shell.xls"
                    Case 10
                        g_ProjectShell = "MSExcel10Shell.xls"
                    Case 11
                        g_ProjectShell = "MSExcel11Shell.xls"
                    Case 12
                        g_ProjectShell = "MSExcel12Shell.xls"
                    Case 14
                        g_ProjectShell = "MSExcel14Shell.xls"
                    Case 15
                        g_ProjectShell = "MSExcel15Shell.xls"
                    Case 16
                        g_ProjectShell = "MSExcel16Shell.xls"
                End Select
                g_ProjectTypePathName = excelPathName
                g_ProjectVersion = excelVersion
            End If
            If AccessRadio.Checked Then
                ' Access versions map to .mdb shells. g_ProjectVersion is handed to
                ' launchAccessAndLoadData later.
                Select Case accessVersion
                    Case 8
                        g_ProjectShell = "MSAccess8Shell.mdb"
                    Case 9
                        g_ProjectShell = "MSAccess9Shell.mdb"
                    Case 10
                        g_ProjectShell = "MSAccess10Shell.mdb"
                    Case 11
                        g_ProjectShell = "MSAccess11Shell.mdb"
                    Case 12
                        g_ProjectShell = "MSAccess12Shell.mdb"
                    Case 14
                        g_ProjectShell = "MSAccess14Shell.mdb"
                End Select
                g_ProjectTypePathName = accessPathName
                g_ProjectVersion = accessVersion
            End If
            ' g_TSMode is cleared before the check, so a value left from an earlier click does not
            ' survive when another type in this group is chosen.
            g_TSMode = False
            If TradingSolutionsRadio.Checked Then
                ' TradingSolutions is a marker name, not a template file. Data extraction skips it
                ' and it takes the same branch as the DLL-only case. With g_ProjectTypePathName
                ' empty it never reaches the template copy, and g_ProjectVersion keeps whatever it
                ' held before.
                g_ProjectShell = "TradingSolutions"
                g_ProjectTypePathName = ""
                g_TSMode = True
            End If
            ' Same reset pattern as g_TSMode, applied to the NSForMatlab mode flag before its
            ' radio button is tested.
            g_NSForMatlabMode = False
            If NSForMatlabRadio.Checked Then
                g_ProjectShell = "NSForMatlabShell.m"
                ' NSForMatlab takes the Matlab path and version, so g_ProjectTypePathName is
                ' non-empty. Its shell is tested first in the later chain, though, so the
                ' template-copy branch is never reached for it.
                g_ProjectTypePathName = matlabPathName
                g_ProjectVersion = matlabVersion
                g_NSForMatlabMode = True
            End If
            If NoneProjectTypeRadio.Checked Then
                ' An empty shell name means DLL only. No template is copied, no data is extracted,
                ' and the existence check ignores the shell.
                g_ProjectShell = ""
                g_ProjectTypePathName = ""
            End If
        End If

        ' Both names put the extension straight after BBName with no separator added. A BBName of
        ' "Net." gives Net.dll and Net.nsw in the project folder, and a BBName without a trailing
        ' dot would give names such as Netdll.
        fullDLLName = g_ProjectLocationPath & "\" & BBName & "dll"
        fullWeightsName = g_ProjectLocationPath & "\" & BBName & "nsw"
        ' In the DLL-only case this is just the folder path with a trailing backslash. That is why
        ' the check below also requires a non-empty shell name.
        projectShellPath = g_ProjectLocationPath & "\" & g_ProjectShell
        projectShellExistsFlag = False

        ' Reset here because the assignments inside the check below happen only outside test mode.
        weightsExistsFlag = False
        dllExistsFlag = False

        'Warn the user about files that already exist in the project location...
        If g_TestMode = False Then
            existingFiles = ""
            ' Dir returns an empty string when no file matches the path, so a non-empty result
            ' means the weights file is already there.
            If Dir(fullWeightsName) = "" Then
                weightsExistsFlag = False
            Else
                weightsExistsFlag = True
                ' Names are listed without the folder, since the prompt already says they are in
                ' the selected project location.
                existingFiles = existingFiles & vbCrLf & vbTab & BBName & "nsw"
            End If
            ' Same test for the DLL. The earlier weights test has already added its line, so the
            ' DLL appears second in the prompt.
            If Dir(fullDLLName) = "" Then
                dllExistsFlag = False
            Else
                dllExistsFlag = True
                existingFiles = existingFiles & vbCrLf & vbTab & BBName & "dll"
            End If
            ' Dir on a folder path ending in a backslash can return the name of some file inside
            ' that folder. Without the non-empty shell test, the DLL-only case could report a
            ' shell file that was never chosen.
            If Not (Dir(projectShellPath) = "") And Not (g_ProjectShell = "") Then
                projectShellExistsFlag = True
                existingFiles = existingFiles & vbCrLf & vbTab & g_ProjectShell
            Else
                projectShellExistsFlag = False
            End If
            ' One prompt covers every file found. Answering No returns with everything untouched,
            ' because all deletions come after this point.
            If weightsExistsFlag Or dllExistsFlag Or projectShellExistsFlag Then
                ' With all three files present, existingFiles holds three indented lines: the
                ' weights file, the DLL, then the shell. They appear between the heading and the
                ' Overwrite question.
                If MsgBox("The following file(s) already exist within the selected project location directory:" & vbCrLf & existingFiles & vbCrLf & vbCrLf & "Overwrite and proceed?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, APPLICATION_NAME) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
        End If

        ' The outputs are deleted now, before any data or shell work, so a locked file stops the
        ' build before anything new is written. The existing shell file is not deleted here; that
        ' happens later, and only on the branch that copies a template.
        If weightsExistsFlag Then
            ' deleteFile reports failure as False. On that result the user is told to choose
            ' another folder, and nothing after this runs.
            If deleteFile(fullWeightsName) = False Then
                MsgBox("The pre-existing weights file could not be deleted.  It may be in use or you may not have permission to delete this file.  Please select another directory for the project location.", MsgBoxStyle.Exclamation, APPLICATION_NAME)
                Exit Sub
            End If
        End If
        ' Same rule for the DLL. If the weights file was deleted first and this step then fails,
        ' the build still stops with the weights already gone.
        If dllExistsFlag Then
            If deleteFile(fullDLLName) = False Then
                MsgBox("The pre-existing DLL could not be deleted.  It may be in use or you may not have permission to delete this file.  Please select another directory for the project location.", MsgBoxStyle.Exclamation, APPLICATION_NAME)
                Exit Sub
            End If
        End If

        ' Both data paths are deleted again further down for the Excel and Access shells once
        ' their contents are loaded. This method leaves them in place for every other shell.
        defaultInputExemplarsPathAndFileName = g_ProjectLocationPath & "\" & g_InputExemplarsFileName
        defaultDesiredExemplarsPathAndFileName = g_ProjectLocationPath & "\" & g_DesiredExemplarsFileName

        'Determine whether the network is capable of being built only as a recall network (default - not learning capable network)...
        If IsRecallNetwork() Then
            g_CapableNetworkType = NetworkTypeEnum.ntRecall
        Else
            g_CapableNetworkType = NetworkTypeEnum.ntLearning
        End If

        'Make sure we know the most restrictive type of network we should produce...
        If g_AllowedNetworkType = NetworkTypeEnum.ntLearning And g_CapableNetworkType = NetworkTypeEnum.ntLearning Then
            g_OverallNetworkType = NetworkTypeEnum.ntLearning
            ' g_ShellIsRecallOnly starts False for a learning build. It can still become True when
            ' the desired-signal extraction fails further down.
            g_ShellIsRecallOnly = False
        Else
            g_OverallNetworkType = NetworkTypeEnum.ntRecall
            ' A recall build marks the shell recall only and also clears g_NDMode, which a
            ' learning build leaves as it was.
            g_ShellIsRecallOnly = True
            g_NDMode = False
        End If

        ' Every Access shell name is listed here and again in the Access block further down. A new
        ' Access version has to be added in both places, or its data files are not comma delimited.
        If g_ProjectShell = "MSAccess14Shell.mdb" Or g_ProjectShell = "MSAccess12Shell.mdb" Or g_ProjectShell = "MSAccess11Shell.mdb" Or g_ProjectShell = "MSAccess10Shell.mdb" Or g_ProjectShell = "MSAccess9Shell.mdb" Or g_ProjectShell = "MSAccess8Shell.mdb" Or g_ProjectShell = "ASPShell.asp" Then
            ' Excel, the VB and C# shells, the C++ shells and the NSForMatlab shell all take the
            ' False case here.
            commaDelimited = True
        Else
            commaDelimited = False
        End If

        ' Only the C++ and MATLAB shells get data files without column headings; every other shell,
        ' Excel and Access included, gets column headings. The same pair of flags is also passed
        ' for the desired-signal file.
        If shellIsVCPP(g_ProjectShell) Or g_ProjectShell = "NSForMatlabShell.m" Then
            columnHeadings = False
        Else
            columnHeadings = True
        End If

        ' Extraction is skipped for the DLL-only and TradingSolutions cases. Every template-based
        ' shell, the NSForMatlab one included, gets the data files first because the later
        ' generation and loading steps refer to them.
        If Not (g_ProjectShell = "" Or g_ProjectShell = "TradingSolutions") Then
            'Extract a copy of the Input weights and the desired exemplars data to a temp file on disk for reloading the network back into memory...
            If Me.ExtractComponentDataToFile(NSBB, InputAxonName, "Pre-Activity", defaultInputExemplarsPathAndFileName, commaDelimited, columnHeadings) = False Then
                ' The message names the two causes that the wizard reports for a False return, and
                ' no file written so far is removed.
                MsgBox("Either an input component was not found on the input axon or the input component does not support multistream.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' Missing desired-signal data is not fatal. The shell is only marked recall only, and
            ' that flag reaches every generated globals file. g_OverallNetworkType is not changed
            ' by this step.
            If Me.ExtractComponentDataToFile(NSBB, CriterionName, "Desired Signal", defaultDesiredExemplarsPathAndFileName, commaDelimited, columnHeadings) = False Then g_ShellIsRecallOnly = True
        End If

        ' Names without the folder, as the NSForMatlab generator receives them. The Excel globals
        ' get the same bare form built inline, while the VB and Access globals get fullDLLName and
        ' fullWeightsName, and Globals.h builds its own full paths.
        Dim RelFullDLLName = BBName & "dll"
        Dim RelFullWeightsName = BBName & "nsw"

        Dim FullBestWeights As String
        ' BestWeights.nsw is a fixed name in the project folder. Every shell that refers to it
        ' gets this full path except the Excel globals, which get the bare name.
        FullBestWeights = g_ProjectLocationPath & "\BestWeights.nsw"

        ' The control is switched to the Training data set first, so the exemplar count read next
        ' refers to that set.
        Call NSBB.send(ControlName & ".setActiveDataSet(""Training"")")
        Dim NumExemplars As Long
        Dim NumEpochs As Long
        ' NSBB.send takes a command string and returns the reply, which is converted to Long when
        ' assigned. A reply that is not numeric raises a conversion error, and no error handler is
        ' active at this point.
        NumExemplars = NSBB.send(ControlName & ".exemplars ( )")

        If NSBB.send(ControlName & ".isKindOf(""DynamicControl"")") = True Then
            ' For a control that reports kind DynamicControl, the count becomes exemplars times
            ' samples. For example, 100 exemplars with 20 samples each gives 2000. That total is
            ' what the globals modules and Globals.h receive as the exemplar count.
            NumExemplars = NumExemplars * (NSBB.send(ControlName & ".samples ( )"))
        End If


        ' The epoch count goes into every generated globals file, the C# one included, although
        ' the C# file receives no exemplar count.
        NumEpochs = NSBB.send(ControlName & ".epochs ( )")

        'Build and compile the shell (the shell string may be empty in the case of a DLL only)...
        If g_ProjectShell = "NSForMatlabShell.m" Then
            'CaldeNex For Matlab mode
            If Not Me.generateNSForMatlabShell(g_ProjectLocationPath, projectShellPath, g_InputExemplarsFileName, g_DesiredExemplarsFileName, _
                                               RelFullDLLName, RelFullWeightsName, FullBestWeights, NumEpochs) Then

                ' A False return from generateNSForMatlabShell stops the build here. The data
                ' files already extracted stay in the project folder.
                MsgBox("CaldeNex For Matlab shell could not be created.", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                ' GPU files for the NSForMatlab shell go straight into the project folder. The x64
                ' test picks the 64-bit cublas, cudart and gpuapi builds; any other
                ' g_ProcessorType value takes the 32-bit set.
                If g_CUDAPro Then
                    If g_ProcessorType = "x64" Then

                        ' The two .clenc files are the same for both bitnesses. The destination
                        ' names drop the -64 suffix, so either bitness ends up as gpuapi.dll and
                        ' gpuapi_multigpucontrol.dll. No error handler is active here, so a
                        ' missing source file raises an exception that ends the click handler
                        ' before the compile.
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\cublas64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\cudart64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\gpuapi_multigpucontrol.dll")

                    Else

                        ' Same file set as the x64 branch, with the 32-bit cublas and cudart files
                        ' kept under their own names and the gpuapi DLLs renamed the same way.
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\cublas32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\cudart32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\gpuapi_multigpucontrol.dll")

                    End If
                End If
            End If

        ElseIf g_ProjectShell = "" Or g_ProjectShell = "TradingSolutions" Then
            'DLL Only or Trading Solutions mode
            If g_CUDAPro Then
                ' DLL-only and TradingSolutions builds get the same GPU files in the project
                ' folder as the NSForMatlab case. This branch writes nothing else, so these are
                ' the only shell-side files such a build receives.
                If g_ProcessorType = "x64" Then

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\cublas64_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\cudart64_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\gpuapi_multigpucontrol.dll")

                Else

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\cublas32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\cudart32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\gpuapi_multigpucontrol.dll")

                End If
            End If

        ElseIf g_ProjectTypePathName <> "" Then
            ' This branch takes every remaining shell with a tool path, so it copies the template
            ' for the VB, C# and C++ shells as well as Excel and Access. The language blocks below
            ' then add their own files. The old shell file flagged by the earlier check is removed
            ' first, and a failed deletion stops the build.
            If projectShellExistsFlag Then
                If deleteFile(projectShellPath) = False Then
                    MsgBox("The pre-existing project shell could not be deleted.  It may be in use or you may not have permission to delete this file.  Please select another directory for the project location.", MsgBoxStyle.Exclamation, APPLICATION_NAME)
                    Exit Sub
                End If
            End If
            'Copy the project shell files...
            On Error Resume Next
            ' From here until Err.Number is tested, a failing statement does not stop execution.
            ' That covers the template copy, the Excel and Access helpers and the cleanup Kill
            ' calls; the next statement runs, and a non-zero Err.Number is reported once at the
            ' end.
            FileCopy(g_CSWPath & "\ProjectShells\" & g_ProjectShell, g_ProjectLocationPath & "\" & g_ProjectShell)

            ' The Excel globals module receives the DLL, weights and best-weights names without
            ' the folder, together with the folder as a separate argument. The Access module below
            ' receives full paths instead.
            If g_ProjectShell = "MSExcel16Shell.xls" Or _
               g_ProjectShell = "MSExcel15Shell.xls" Or _
               g_ProjectShell = "MSExcel14Shell.xls" Or _
               g_ProjectShell = "MSExcel12Shell.xls" Or _
               g_ProjectShell = "MSExcel11Shell.xls" Or _
               g_ProjectShell = "MSExcel10Shell.xls" Or _
               g_ProjectShell = "MSExcel9Shell.xls" Or _
               g_ProjectShell = "MSExcel8Shell.xls" Then
                'If we are building an Excel project, then create the Globals module now...
                createExcelShellGlobalModule(g_ProjectLocationPath & "\Globals.bas", "Globals", BBName & "dll", BBName & "nsw", "BestWeights.nsw", _
                                     g_ProjectLocationPath, g_InputExemplarsFileName, g_DesiredExemplarsFileName, NumExemplars, NumEpochs, g_ShellIsRecallOnly)
                'Launch Excel, load the shell, and load the data...
                If launchExcelAndLoadData(projectShellPath, defaultInputExemplarsPathAndFileName, defaultDesiredExemplarsPathAndFileName, _
                                          g_ProjectLocationPath & "\Globals.bas", g_ShellIsRecallOnly, g_ProjectVersion) = False Then
                    ' When launchExcelAndLoadData returns False the build stops before the
                    ' cleanup, so Globals.bas and the data files stay in the project folder.
                    MsgBox("Excel project shell could not be created.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                'Now that the project shell is built delete the temporary input and desired exemplar tab delimited
                'files since all of its contents are loaded within the project shell...
                Kill(g_ProjectLocationPath & "\Globals.bas")
                ' The input file is always deleted, since its extraction was required. The
                ' desired-signal file is deleted only if it exists, because its extraction may
                ' have failed and left the shell recall only.
                Kill(defaultInputExemplarsPathAndFileName)
                If Dir(defaultDesiredExemplarsPathAndFileName) <> "" Then
                    Kill(defaultDesiredExemplarsPathAndFileName)
                End If
            End If
            ' Access follows the Excel pattern, but its globals module is written by
            ' createVBShellGlobalModule, the same generator the VB5 and VB6 shells use, with full
            ' paths.
            If g_ProjectShell = "MSAccess14Shell.mdb" Or _
               g_ProjectShell = "MSAccess12Shell.mdb" Or _
               g_ProjectShell = "MSAccess11Shell.mdb" Or _
               g_ProjectShell = "MSAccess10Shell.mdb" Or _
               g_ProjectShell = "MSAccess9Shell.mdb" Or _
               g_ProjectShell = "MSAccess8Shell.mdb" Then
                'If we are building an Access project, then create the Globals module now...
                createVBShellGlobalModule(g_ProjectLocationPath & "\Globals.bas", "Globals", fullDLLName, fullWeightsName, FullBestWeights, _
                                          g_ProjectLocationPath, g_InputExemplarsFileName, g_DesiredExemplarsFileName, NumExemplars, NumEpochs, g_ShellIsRecallOnly)
                'Launch Access and copy over the shell...
                If launchAccessAndLoadData(projectShellPath, defaultInputExemplarsPathAndFileName, defaultDesiredExemplarsPathAndFileName, _
                                           g_ProjectLocationPath & "\Globals.bas", g_ShellIsRecallOnly, g_ProjectVersion) = False Then
                    ' A False from launchAccessAndLoadData stops the build and leaves Globals.bas
                    ' and the data files in place.
                    MsgBox("Access project shell could not be created.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                'Now that the project shell is built delete the temporary input and desired exemplar tab delimited
                'files since all of its contents are loaded within the project shell...
                Kill(g_ProjectLocationPath & "\Globals.bas")
                Kill(defaultInputExemplarsPathAndFileName)
                ' Same conditional delete as in the Excel block, for the same reason.
                If Dir(defaultDesiredExemplarsPathAndFileName) <> "" Then
                    Kill(defaultDesiredExemplarsPathAndFileName)
                End If
            End If
            ' A non-zero Err.Number after the Excel and Access steps gives a single generic copy
            ' error and stops. No DLL is built and the language blocks below do not run.
            If Err.Number <> 0 Then
                MsgBox("Error copying project shell files.", MsgBoxStyle.Exclamation, APPLICATION_NAME)
                Exit Sub
            End If
            ' Normal error handling resumes here for the language blocks that follow. Those blocks
            ' run whichever branch of the chain above was taken.
            On Error GoTo 0
        End If
        ' These blocks are separate Ifs that run after the chain above, and each VB block matches
        ' one shell name, so at most one of them adds files. VB5 and VB6 share one file set: a
        ' generated Globals.bas with full paths and counts, the shared module, schema.ini, and the
        ' dialog form with its .frx.
        If g_ProjectShell = "VB5Shell.vbp" Or g_ProjectShell = "VB6Shell.vbp" Then
            createVBShellGlobalModule(g_ProjectLocationPath & "\Globals.bas", "Globals", fullDLLName, fullWeightsName, FullBestWeights, _
                                      g_ProjectLocationPath, g_InputExemplarsFileName, g_DesiredExemplarsFileName, NumExemplars, NumEpochs, g_ShellIsRecallOnly)
            ' VBShell.bas and the dialog files are copied unchanged; only Globals.bas carries the
            ' paths, counts and recall flag for this project.
            FileCopy(g_CSWPath & "\ProjectShells\VBShell.bas", g_ProjectLocationPath & "\VBShell.bas")
            ' schema.ini is copied for every VB shell from VB5 to VB14, next to the generated
            ' globals module.
            FileCopy(g_CSWPath & "\ProjectShells\schema.ini", g_ProjectLocationPath & "\schema.ini")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg.frm", g_ProjectLocationPath & "\VBShellDlg.frm")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg.frx", g_ProjectLocationPath & "\VBShellDlg.frx")
        End If
        ' VB7 and VB71 write Globals.vb through createVB7ShellGlobalModule. They differ only in
        ' the .vbproj copied, and the dialog comes as VBShellDlg.vb with a .resX file.
        If g_ProjectShell = "VB7Shell.sln" Then
            createVB7ShellGlobalModule(g_ProjectLocationPath & "\Globals.vb", "Globals", fullDLLName, fullWeightsName, FullBestWeights, _
                                       g_ProjectLocationPath, g_InputExemplarsFileName, g_DesiredExemplarsFileName, NumExemplars, NumEpochs, g_ShellIsRecallOnly)
            FileCopy(g_CSWPath & "\ProjectShells\VB7Shell.vbproj", g_ProjectLocationPath & "\VB7Shell.vbproj")
            FileCopy(g_CSWPath & "\ProjectShells\VBShell.vb", g_ProjectLocationPath & "\VBShell.vb")
            FileCopy(g_CSWPath & "\ProjectShells\schema.ini", g_ProjectLocationPath & "\schema.ini")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg.vb", g_ProjectLocationPath & "\VBShellDlg.vb")
            FileCopy(g_CSWPath & "\ProjectShells\AssemblyInfo.vb", g_ProjectLocationPath & "\AssemblyInfo.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg.resX", g_ProjectLocationPath & "\VBShellDlg.resX")
        End If
        ' Same steps as VB7, with the VB71 project file as the only difference.
        If g_ProjectShell = "VB71Shell.sln" Then
            createVB7ShellGlobalModule(g_ProjectLocationPath & "\Globals.vb", "Globals", fullDLLName, fullWeightsName, FullBestWeights, _
                                       g_ProjectLocationPath, g_InputExemplarsFileName, g_DesiredExemplarsFileName, NumExemplars, NumEpochs, g_ShellIsRecallOnly)
            FileCopy(g_CSWPath & "\ProjectShells\VB71Shell.vbproj", g_ProjectLocationPath & "\VB71Shell.vbproj")
            FileCopy(g_CSWPath & "\ProjectShells\VBShell.vb", g_ProjectLocationPath & "\VBShell.vb")
            FileCopy(g_CSWPath & "\ProjectShells\schema.ini", g_ProjectLocationPath & "\schema.ini")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg.vb", g_ProjectLocationPath & "\VBShellDlg.vb")
            FileCopy(g_CSWPath & "\ProjectShells\AssemblyInfo.vb", g_ProjectLocationPath & "\AssemblyInfo.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg.resX", g_ProjectLocationPath & "\VBShellDlg.resX")
        End If
        ' From VB8 on, the globals module is still written by createVB7ShellGlobalModule, with the
        ' same arguments as for VB7.
        If g_ProjectShell = "VB8Shell.sln" Then
            createVB7ShellGlobalModule(g_ProjectLocationPath & "\Globals.vb", "Globals", fullDLLName, fullWeightsName, FullBestWeights, _
                                       g_ProjectLocationPath, g_InputExemplarsFileName, g_DesiredExemplarsFileName, NumExemplars, NumEpochs, g_ShellIsRecallOnly)
            FileCopy(g_CSWPath & "\ProjectShells\VB8Shell.vbproj", g_ProjectLocationPath & "\VB8Shell.vbproj")
            FileCopy(g_CSWPath & "\ProjectShells\VBShell.vb", g_ProjectLocationPath & "\VBShell.vb")
            FileCopy(g_CSWPath & "\ProjectShells\schema.ini", g_ProjectLocationPath & "\schema.ini")
            ' The dialog comes as versioned code, designer and resource files. On copy they are
            ' renamed to the fixed names VBShellDlg.vb, VBShellDlg.Designer.vb and
            ' VBShellDlg.resx.
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg8.vb", g_ProjectLocationPath & "\VBShellDlg.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg8.Designer.vb", g_ProjectLocationPath & "\VBShellDlg.Designer.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg8.resx", g_ProjectLocationPath & "\VBShellDlg.resx")
            FileCopy(g_CSWPath & "\ProjectShells\AssemblyInfo.vb", g_ProjectLocationPath & "\AssemblyInfo.vb")
        End If
        ' VB9 repeats the VB8 file set with its own project and dialog files, and it is the first
        ' VB shell that also receives GPU files.
        If g_ProjectShell = "VB9Shell.sln" Then
            createVB7ShellGlobalModule(g_ProjectLocationPath & "\Globals.vb", "Globals", fullDLLName, fullWeightsName, FullBestWeights, _
                                       g_ProjectLocationPath, g_InputExemplarsFileName, g_DesiredExemplarsFileName, NumExemplars, NumEpochs, g_ShellIsRecallOnly)
            FileCopy(g_CSWPath & "\ProjectShells\VB9Shell.vbproj", g_ProjectLocationPath & "\VB9Shell.vbproj")
            FileCopy(g_CSWPath & "\ProjectShells\VBShell.vb", g_ProjectLocationPath & "\VBShell.vb")
            FileCopy(g_CSWPath & "\ProjectShells\schema.ini", g_ProjectLocationPath & "\schema.ini")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg9.vb", g_ProjectLocationPath & "\VBShellDlg.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg9.Designer.vb", g_ProjectLocationPath & "\VBShellDlg.Designer.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg9.resx", g_ProjectLocationPath & "\VBShellDlg.resx")
            FileCopy(g_CSWPath & "\ProjectShells\AssemblyInfo.vb", g_ProjectLocationPath & "\AssemblyInfo.vb")
            ' VB9 to VB14 copy the GPU files when g_CUDAPro is set, while VB8 and earlier never
            ' do. For x64 the files go into bin. Otherwise they go into both bin\x86\Debug and
            ' bin\x86\Release, so each of those folders holds its own copy.
            If g_CUDAPro Then
                If g_ProcessorType = "x64" Then

                    ' MkDir runs under On Error Resume Next, so a folder that already exists does
                    ' not raise. The handler is switched off straight after, so a failing file
                    ' copy below still raises.
                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin")
                        On Error GoTo 0
                    End If

                    ' x64 GPU files go directly into bin, with the gpuapi DLLs renamed the same
                    ' way as in the other branches.
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\bin\cublas64_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\bin\cudart64_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\bin\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\bin\gpuapi_multigpucontrol.dll")

                Else

                    ' The x86 branch creates bin\x86, then Debug and Release beneath it, one level
                    ' at a time with the parent first, each wrapped the same way.
                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86\Debug")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86\Release") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86\Release")
                        On Error GoTo 0
                    End If


                    ' Debug and Release receive identical copies of all six files.
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\x86\Debug\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\x86\Debug\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Debug\cublas32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Debug\cudart32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\bin\x86\Debug\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\bin\x86\Debug\gpuapi_multigpucontrol.dll")

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\x86\Release\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\x86\Release\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Release\cublas32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Release\cudart32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\bin\x86\Release\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\bin\x86\Release\gpuapi_multigpucontrol.dll")

                End If
            End If
        End If
        ' VB10 repeats the VB9 steps with its own .vbproj and VBShellDlg10 files. Its GPU copy,
        ' folder layout and renaming are identical.
        If g_ProjectShell = "VB10Shell.sln" Then
            createVB7ShellGlobalModule(g_ProjectLocationPath & "\Globals.vb", "Globals", fullDLLName, fullWeightsName, FullBestWeights, _
                                       g_ProjectLocationPath, g_InputExemplarsFileName, g_DesiredExemplarsFileName, NumExemplars, NumEpochs, g_ShellIsRecallOnly)
            FileCopy(g_CSWPath & "\ProjectShells\VB10Shell.vbproj", g_ProjectLocationPath & "\VB10Shell.vbproj")
            FileCopy(g_CSWPath & "\ProjectShells\VBShell.vb", g_ProjectLocationPath & "\VBShell.vb")
            FileCopy(g_CSWPath & "\ProjectShells\schema.ini", g_ProjectLocationPath & "\schema.ini")
            ' VB10 dialog files are renamed to the same unversioned names as the VB8 and VB9 ones.
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg10.vb", g_ProjectLocationPath & "\VBShellDlg.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg10.Designer.vb", g_ProjectLocationPath & "\VBShellDlg.Designer.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg10.resx", g_ProjectLocationPath & "\VBShellDlg.resx")
            FileCopy(g_CSWPath & "\ProjectShells\AssemblyInfo.vb", g_ProjectLocationPath & "\AssemblyInfo.vb")
            If g_CUDAPro Then
                If g_ProcessorType = "x64" Then

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin")
                        On Error GoTo 0
                    End If

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\bin\cublas64_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\bin\cudart64_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\bin\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\bin\gpuapi_multigpucontrol.dll")

                Else

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86\Debug")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86\Release") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86\Release")
                        On Error GoTo 0
                    End If

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\x86\Debug\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\x86\Debug\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Debug\cublas32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Debug\cudart32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\bin\x86\Debug\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\bin\x86\Debug\gpuapi_multigpucontrol.dll")

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\x86\Release\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\x86\Release\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Release\cublas32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Release\cudart32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\bin\x86\Release\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\bin\x86\Release\gpuapi_multigpucontrol.dll")

                End If
            End If
        End If
        ' VB11 repeats the VB9 steps with its own project and VBShellDlg11 files and the same GPU
        ' layout.
        If g_ProjectShell = "VB11Shell.sln" Then
            createVB7ShellGlobalModule(g_ProjectLocationPath & "\Globals.vb", "Globals", fullDLLName, fullWeightsName, FullBestWeights, _
                                       g_ProjectLocationPath, g_InputExemplarsFileName, g_DesiredExemplarsFileName, NumExemplars, NumEpochs, g_ShellIsRecallOnly)
            FileCopy(g_CSWPath & "\ProjectShells\VB11Shell.vbproj", g_ProjectLocationPath & "\VB11Shell.vbproj")
            FileCopy(g_CSWPath & "\ProjectShells\VBShell.vb", g_ProjectLocationPath & "\VBShell.vb")
            FileCopy(g_CSWPath & "\ProjectShells\schema.ini", g_ProjectLocationPath & "\schema.ini")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg11.vb", g_ProjectLocationPath & "\VBShellDlg.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg11.Designer.vb", g_ProjectLocationPath & "\VBShellDlg.Designer.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg11.resx", g_ProjectLocationPath & "\VBShellDlg.resx")
            FileCopy(g_CSWPath & "\ProjectShells\AssemblyInfo.vb", g_ProjectLocationPath & "\AssemblyInfo.vb")
            If g_CUDAPro Then
                If g_ProcessorType = "x64" Then

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin")
                        On Error GoTo 0
                    End If

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\bin\cublas64_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\bin\cudart64_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\bin\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\bin\gpuapi_multigpucontrol.dll")

                Else

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86\Debug")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86\Release") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86\Release")
                        On Error GoTo 0
                    End If

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\x86\Debug\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\x86\Debug\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Debug\cublas32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Debug\cudart32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\bin\x86\Debug\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\bin\x86\Debug\gpuapi_multigpucontrol.dll")

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\x86\Release\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\x86\Release\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Release\cublas32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Release\cudart32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\bin\x86\Release\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\bin\x86\Release\gpuapi_multigpucontrol.dll")

                End If
            End If
        End If
        ' VB12 repeats the VB9 steps with its own project and VBShellDlg12 files and the same GPU
        ' layout.
        If g_ProjectShell = "VB12Shell.sln" Then
            createVB7ShellGlobalModule(g_ProjectLocationPath & "\Globals.vb", "Globals", fullDLLName, fullWeightsName, FullBestWeights, _
                                       g_ProjectLocationPath, g_InputExemplarsFileName, g_DesiredExemplarsFileName, NumExemplars, NumEpochs, g_ShellIsRecallOnly)
            FileCopy(g_CSWPath & "\ProjectShells\VB12Shell.vbproj", g_ProjectLocationPath & "\VB12Shell.vbproj")
            FileCopy(g_CSWPath & "\ProjectShells\VBShell.vb", g_ProjectLocationPath & "\VBShell.vb")
            FileCopy(g_CSWPath & "\ProjectShells\schema.ini", g_ProjectLocationPath & "\schema.ini")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg12.vb", g_ProjectLocationPath & "\VBShellDlg.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg12.Designer.vb", g_ProjectLocationPath & "\VBShellDlg.Designer.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg12.resx", g_ProjectLocationPath & "\VBShellDlg.resx")
            FileCopy(g_CSWPath & "\ProjectShells\AssemblyInfo.vb", g_ProjectLocationPath & "\AssemblyInfo.vb")
            If g_CUDAPro Then
                If g_ProcessorType = "x64" Then

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin")
                        On Error GoTo 0
                    End If

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\bin\cublas64_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\bin\cudart64_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\bin\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\bin\gpuapi_multigpucontrol.dll")

                Else

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86\Debug")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86\Release") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86\Release")
                        On Error GoTo 0
                    End If

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\x86\Debug\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\x86\Debug\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Debug\cublas32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Debug\cudart32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\bin\x86\Debug\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\bin\x86\Debug\gpuapi_multigpucontrol.dll")

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\x86\Release\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\x86\Release\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Release\cublas32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Release\cudart32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\bin\x86\Release\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\bin\x86\Release\gpuapi_multigpucontrol.dll")

                End If
            End If
        End If
        ' VB14 repeats the VB9 steps with its own project and VBShellDlg14 files and the same GPU
        ' layout.
        If g_ProjectShell = "VB14Shell.sln" Then
            createVB7ShellGlobalModule(g_ProjectLocationPath & "\Globals.vb", "Globals", fullDLLName, fullWeightsName, FullBestWeights, _
                                       g_ProjectLocationPath, g_InputExemplarsFileName, g_DesiredExemplarsFileName, NumExemplars, NumEpochs, g_ShellIsRecallOnly)
            FileCopy(g_CSWPath & "\ProjectShells\VB14Shell.vbproj", g_ProjectLocationPath & "\VB14Shell.vbproj")
            FileCopy(g_CSWPath & "\ProjectShells\VBShell.vb", g_ProjectLocationPath & "\VBShell.vb")
            FileCopy(g_CSWPath & "\ProjectShells\schema.ini", g_ProjectLocationPath & "\schema.ini")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg14.vb", g_ProjectLocationPath & "\VBShellDlg.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg14.Designer.vb", g_ProjectLocationPath & "\VBShellDlg.Designer.vb")
            FileCopy(g_CSWPath & "\ProjectShells\VBShellDlg14.resx", g_ProjectLocationPath & "\VBShellDlg.resx")
            FileCopy(g_CSWPath & "\ProjectShells\AssemblyInfo.vb", g_ProjectLocationPath & "\AssemblyInfo.vb")
            If g_CUDAPro Then
                If g_ProcessorType = "x64" Then

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin")
                        On Error GoTo 0
                    End If

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\bin\cublas64_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\bin\cudart64_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\bin\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\bin\gpuapi_multigpucontrol.dll")

                Else

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86\Debug")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\bin\x86\Release") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\bin\x86\Release")
                        On Error GoTo 0
                    End If

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\x86\Debug\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\x86\Debug\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Debug\cublas32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Debug\cudart32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\bin\x86\Debug\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\bin\x86\Debug\gpuapi_multigpucontrol.dll")

                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\x86\Release\hessian_queued_nocache.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\x86\Release\hessian_queued_nocache_double.clenc")
                    FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Release\cublas32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\bin\x86\Release\cudart32_50_35.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\bin\x86\Release\gpuapi.dll")
                    FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\bin\x86\Release\gpuapi_multigpucontrol.dll")

                End If
            End If
        End If
        ' shellIsCSharp decides which shells count as C#. Each of them first gets the shared main
        ' form, program file and Properties folder, and then its versioned project files.
        If shellIsCSharp(g_ProjectShell) Then
            Dim extractClassName As String
            ' The class name is BBName without its last character, so "Net." becomes "Net". An
            ' empty BBName would make Substring throw, since the requested length would be -1.
            extractClassName = BBName.Substring(0, BBName.Length - 1)
            ' The C# globals file receives only the class name, the epoch count and the
            ' recall-only flag; no paths and no exemplar count are passed to it.
            createCSharpShellGlobalModule(g_ProjectLocationPath & "\CSharpGlobalConstants.cs", extractClassName, NumEpochs, g_ShellIsRecallOnly)
            ' The main form, its designer and resource files, and the program file are shared by
            ' every C# version.
            FileCopy(g_CSWPath & "\ProjectShells\CSharpMainForm.cs", g_ProjectLocationPath & "\CSharpMainForm.cs")
            FileCopy(g_CSWPath & "\ProjectShells\CSharpMainForm.Designer.cs", g_ProjectLocationPath & "\CSharpMainForm.Designer.cs")
            FileCopy(g_CSWPath & "\ProjectShells\CSharpMainForm.resx", g_ProjectLocationPath & "\CSharpMainForm.resx")
            FileCopy(g_CSWPath & "\ProjectShells\CSharpProgram.cs", g_ProjectLocationPath & "\CSharpProgram.cs")
            ' Properties has to exist before the three files copied into it next. MkDir is wrapped
            ' like the other folder creations, so an existing folder is not an error.
            If System.IO.File.Exists(g_ProjectLocationPath & "\Properties") = False Then
                On Error Resume Next
                MkDir(g_ProjectLocationPath & "\Properties")
                On Error GoTo 0
            End If
            ' These Properties files keep their CSharp-prefixed names. Only the designer files
            ' copied later are version specific.
            FileCopy(g_CSWPath & "\ProjectShells\CSharpAssemblyInfo.cs", g_ProjectLocationPath & "\Properties\CSharpAssemblyInfo.cs")
            FileCopy(g_CSWPath & "\ProjectShells\CSharpResources.resx", g_ProjectLocationPath & "\Properties\CSharpResources.resx")
            FileCopy(g_CSWPath & "\ProjectShells\CSharpSettings.settings", g_ProjectLocationPath & "\Properties\CSharpSettings.settings")

            ' For x64 the x64 project and .suo variants are copied, and obj, obj\x64 and
            ' obj\x64\Debug are created in turn. Any other processor type copies the x32 variants
            ' and creates no obj folders.
            If g_ProjectShell = "CSharp9Shell.sln" Then
                If g_ProcessorType = "x64" Then
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp9Shellx64.csproj", g_ProjectLocationPath & "\CSharp9Shell.csproj")
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp9Shellx64.suo", g_ProjectLocationPath & "\CSharp9Shell.suo")
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj")
                        On Error GoTo 0
                    End If
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj\x64") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj\x64")
                        On Error GoTo 0
                    End If
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj\x64\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj\x64\Debug")
                        On Error GoTo 0
                    End If
                    ' The 64-bit interop DLL is placed in obj\x64\Debug under a name without the
                    ' x64 suffix.
                    FileCopy(g_CSWPath & "\ProjectShells\Interop.CaldeNexx64.dll", g_ProjectLocationPath & "\obj\x64\Debug\Interop.CaldeNex.dll")
                Else
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp9Shellx32.csproj", g_ProjectLocationPath & "\CSharp9Shell.csproj")
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp9Shellx32.suo", g_ProjectLocationPath & "\CSharp9Shell.suo")
                End If
                ' The designer files are versioned by shell number and copied into Properties
                ' under fixed names.
                FileCopy(g_CSWPath & "\ProjectShells\CSharpResources.Designer9.cs", g_ProjectLocationPath & "\Properties\CSharpResources.Designer.cs")
                FileCopy(g_CSWPath & "\ProjectShells\CSharpSettings.Designer9.cs", g_ProjectLocationPath & "\Properties\CSharpSettings.Designer.cs")
                ' For C#, GPU files come from CopyCUDAFilesForCSharp rather than from the inline
                ' copies used by the VB and C++ blocks.
                If g_CUDAPro Then
                    CopyCUDAFilesForCSharp()
                End If
            End If

            ' CSharp10 repeats the CSharp9 steps with its own versioned project, .suo and designer
            ' files.
            If g_ProjectShell = "CSharp10Shell.sln" Then
                If g_ProcessorType = "x64" Then
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp10Shellx64.csproj", g_ProjectLocationPath & "\CSharp10Shell.csproj")
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp10Shellx64.suo", g_ProjectLocationPath & "\CSharp10Shell.suo")
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj")
                        On Error GoTo 0
                    End If
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj\x64") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj\x64")
                        On Error GoTo 0
                    End If
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj\x64\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj\x64\Debug")
                        On Error GoTo 0
                    End If
                    FileCopy(g_CSWPath & "\ProjectShells\Interop.CaldeNexx64.dll", g_ProjectLocationPath & "\obj\x64\Debug\Interop.CaldeNex.dll")
                Else
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp10Shellx32.csproj", g_ProjectLocationPath & "\CSharp10Shell.csproj")
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp10Shellx32.suo", g_ProjectLocationPath & "\CSharp10Shell.suo")
                End If
                FileCopy(g_CSWPath & "\ProjectShells\CSharpResources.Designer10.cs", g_ProjectLocationPath & "\Properties\CSharpResources.Designer.cs")
                FileCopy(g_CSWPath & "\ProjectShells\CSharpSettings.Designer10.cs", g_ProjectLocationPath & "\Properties\CSharpSettings.Designer.cs")
                If g_CUDAPro Then
                    CopyCUDAFilesForCSharp()
                End If
            End If

            ' From CSharp11 on, the .suo sources carry a .v11 infix in their names, but the
            ' destination is still named after the shell, here CSharp11Shell.suo.
            If g_ProjectShell = "CSharp11Shell.sln" Then
                If g_ProcessorType = "x64" Then
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp11Shellx64.csproj", g_ProjectLocationPath & "\CSharp11Shell.csproj")
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp11Shell.v11x64.suo", g_ProjectLocationPath & "\CSharp11Shell.suo")
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj")
                        On Error GoTo 0
                    End If
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj\x64") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj\x64")
                        On Error GoTo 0
                    End If
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj\x64\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj\x64\Debug")
                        On Error GoTo 0
                    End If
                    FileCopy(g_CSWPath & "\ProjectShells\Interop.CaldeNexx64.dll", g_ProjectLocationPath & "\obj\x64\Debug\Interop.CaldeNex.dll")
                Else
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp11Shellx32.csproj", g_ProjectLocationPath & "\CSharp11Shell.csproj")
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp11Shell.v11x32.suo", g_ProjectLocationPath & "\CSharp11Shell.suo")
                End If
                FileCopy(g_CSWPath & "\ProjectShells\CSharpResources.Designer11.cs", g_ProjectLocationPath & "\Properties\CSharpResources.Designer.cs")
                FileCopy(g_CSWPath & "\ProjectShells\CSharpSettings.Designer11.cs", g_ProjectLocationPath & "\Properties\CSharpSettings.Designer.cs")
                If g_CUDAPro Then
                    CopyCUDAFilesForCSharp()
                End If
            End If

            ' CSharp12 repeats the CSharp11 steps, including the .v11 .suo sources, with its own
            ' project and designer files.
            If g_ProjectShell = "CSharp12Shell.sln" Then
                If g_ProcessorType = "x64" Then
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp12Shellx64.csproj", g_ProjectLocationPath & "\CSharp12Shell.csproj")
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp12Shell.v11x64.suo", g_ProjectLocationPath & "\CSharp12Shell.suo")
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj")
                        On Error GoTo 0
                    End If
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj\x64") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj\x64")
                        On Error GoTo 0
                    End If
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj\x64\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj\x64\Debug")
                        On Error GoTo 0
                    End If
                    FileCopy(g_CSWPath & "\ProjectShells\Interop.CaldeNexx64.dll", g_ProjectLocationPath & "\obj\x64\Debug\Interop.CaldeNex.dll")
                Else
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp12Shellx32.csproj", g_ProjectLocationPath & "\CSharp12Shell.csproj")
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp12Shell.v11x32.suo", g_ProjectLocationPath & "\CSharp12Shell.suo")
                End If
                FileCopy(g_CSWPath & "\ProjectShells\CSharpResources.Designer12.cs", g_ProjectLocationPath & "\Properties\CSharpResources.Designer.cs")
                FileCopy(g_CSWPath & "\ProjectShells\CSharpSettings.Designer12.cs", g_ProjectLocationPath & "\Properties\CSharpSettings.Designer.cs")
                If g_CUDAPro Then
                    CopyCUDAFilesForCSharp()
                End If
            End If
            ' CSharp14 repeats the same steps with its own project and designer files and the same
            ' .v11 .suo naming.
            If g_ProjectShell = "CSharp14Shell.sln" Then
                If g_ProcessorType = "x64" Then
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp14Shellx64.csproj", g_ProjectLocationPath & "\CSharp14Shell.csproj")
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp14Shell.v11x64.suo", g_ProjectLocationPath & "\CSharp14Shell.suo")
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj")
                        On Error GoTo 0
                    End If
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj\x64") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj\x64")
                        On Error GoTo 0
                    End If
                    If System.IO.File.Exists(g_ProjectLocationPath & "\obj\x64\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\obj\x64\Debug")
                        On Error GoTo 0
                    End If
                    FileCopy(g_CSWPath & "\ProjectShells\Interop.CaldeNexx64.dll", g_ProjectLocationPath & "\obj\x64\Debug\Interop.CaldeNex.dll")
                Else
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp14Shellx32.csproj", g_ProjectLocationPath & "\CSharp14Shell.csproj")
                    FileCopy(g_CSWPath & "\ProjectShells\CSharp14Shell.v11x32.suo", g_ProjectLocationPath & "\CSharp14Shell.suo")
                End If
                FileCopy(g_CSWPath & "\ProjectShells\CSharpResources.Designer14.cs", g_ProjectLocationPath & "\Properties\CSharpResources.Designer.cs")
                FileCopy(g_CSWPath & "\ProjectShells\CSharpSettings.Designer14.cs", g_ProjectLocationPath & "\Properties\CSharpSettings.Designer.cs")
                If g_CUDAPro Then
                    CopyCUDAFilesForCSharp()
                End If
            End If
        End If
        ' Every C++ shell gets the StdAfx, icon and resource files first, then a generated
        ' Globals.h, then its version-specific project and source files.
        If shellIsVCPP(g_ProjectShell) Then
            FileCopy(g_CSWPath & "\ProjectShells\StdAfx.cpp", g_ProjectLocationPath & "\StdAfx.cpp")
            FileCopy(g_CSWPath & "\ProjectShells\StdAfx.h", g_ProjectLocationPath & "\StdAfx.h")
            FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.ico", g_ProjectLocationPath & "\VCPPShell.ico")
            FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.rc", g_ProjectLocationPath & "\VCPPShell.rc")
            FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.rc2", g_ProjectLocationPath & "\VCPPShell.rc2")
            FileCopy(g_CSWPath & "\ProjectShells\resource.h", g_ProjectLocationPath & "\resource.h")
            'Patch the global header...
            globalsHeaderFile = New StreamWriter(g_ProjectLocationPath & "\Globals.h", False)
            ' Each define is a C string literal, so the separators added here are written as \\,
            ' which C reads as one backslash. The folder part is passed through
            ' convertBackslashToDoubleBackslash first. For a BBName of "Net." the line ends in
            ' \\Net.dll followed by the closing quote.
            globalsHeaderFile.WriteLine("#define DLL_PATH_NAME " & """" & convertBackslashToDoubleBackslash(g_ProjectLocationPath) & "\\" & BBName & "dll" & """")
            globalsHeaderFile.WriteLine("#define WEIGHTS_PATH_NAME " & """" & convertBackslashToDoubleBackslash(g_ProjectLocationPath) & "\\" & BBName & "nsw" & """")
            ' The best-weights path is written in full here, unlike the bare name that the Excel
            ' globals receive.
            globalsHeaderFile.WriteLine("#define BEST_WEIGHTS_PATH_NAME " & """" & convertBackslashToDoubleBackslash(g_ProjectLocationPath) & "\\BestWeights.nsw" & """")
            ' The input and desired file names match those the data was extracted to earlier,
            ' because both come from the same globals.
            globalsHeaderFile.WriteLine("#define INPUT_FILE_PATH_NAME " & """" & convertBackslashToDoubleBackslash(g_ProjectLocationPath) & "\\" & g_InputExemplarsFileName & """")
            globalsHeaderFile.WriteLine("#define DESIRED_FILE_PATH_NAME " & """" & convertBackslashToDoubleBackslash(g_ProjectLocationPath) & "\\" & g_DesiredExemplarsFileName & """")
            ' This is the exemplar count already multiplied by samples when the control is a
            ' DynamicControl.
            globalsHeaderFile.WriteLine("#define NUMBER_OF_EXEMPLARS " & NumExemplars)
            globalsHeaderFile.WriteLine("#define NUMBER_OF_EPOCHS " & NumEpochs)
            ' The flag is written as 1 or 0 rather than as a VB Boolean, so the define holds a
            ' plain C integer.
            If g_ShellIsRecallOnly Then
                globalsHeaderFile.WriteLine("#define RECALL_ONLY_NETWORK 1")
            Else
                globalsHeaderFile.WriteLine("#define RECALL_ONLY_NETWORK 0")
            End If
            ' Closing flushes and releases Globals.h before any later step. The writer was opened
            ' with append set to False, so an earlier Globals.h in the folder is replaced.
            globalsHeaderFile.Close()
            ' The VCPP6 shell uses a .dsp project and a .clw file. The 7 to 9 shells use a .vcproj
            ' plus the .aps file, and 10 and later use a .vcxproj.
            If g_ProjectShell = "VCPP6Shell.dsw" Then
                FileCopy(g_CSWPath & "\ProjectShells\VCPP6Shell.dsp", g_ProjectLocationPath & "\VCPP6Shell.dsp")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.clw", g_ProjectLocationPath & "\VCPPShell.clw")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.cpp", g_ProjectLocationPath & "\VCPPShell.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.h", g_ProjectLocationPath & "\VCPPShell.h")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.cpp", g_ProjectLocationPath & "\NSNetwork.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.h", g_ProjectLocationPath & "\NSNetwork.h")
            End If
            If g_ProjectShell = "VCPP7Shell.sln" Then
                FileCopy(g_CSWPath & "\ProjectShells\VCPP7Shell.vcproj", g_ProjectLocationPath & "\VCPP7Shell.vcproj")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.aps", g_ProjectLocationPath & "\VCPPShell.aps")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.cpp", g_ProjectLocationPath & "\VCPPShell.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.h", g_ProjectLocationPath & "\VCPPShell.h")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.cpp", g_ProjectLocationPath & "\NSNetwork.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.h", g_ProjectLocationPath & "\NSNetwork.h")
            End If
            If g_ProjectShell = "VCPP71Shell.sln" Then
                FileCopy(g_CSWPath & "\ProjectShells\VCPP71Shell.vcproj", g_ProjectLocationPath & "\VCPP71Shell.vcproj")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.aps", g_ProjectLocationPath & "\VCPPShell.aps")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.cpp", g_ProjectLocationPath & "\VCPPShell.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.h", g_ProjectLocationPath & "\VCPPShell.h")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.cpp", g_ProjectLocationPath & "\NSNetwork.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.h", g_ProjectLocationPath & "\NSNetwork.h")
            End If
            If g_ProjectShell = "VCPP8Shell.sln" Then
                FileCopy(g_CSWPath & "\ProjectShells\VCPP8Shell.vcproj", g_ProjectLocationPath & "\VCPP8Shell.vcproj")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.aps", g_ProjectLocationPath & "\VCPPShell.aps")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.cpp", g_ProjectLocationPath & "\VCPPShell.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.h", g_ProjectLocationPath & "\VCPPShell.h")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.cpp", g_ProjectLocationPath & "\NSNetwork.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.h", g_ProjectLocationPath & "\NSNetwork.h")
            End If
            ' VCPP9 is the first C++ shell that also receives GPU files.
            If g_ProjectShell = "VCPP9Shell.sln" Then
                FileCopy(g_CSWPath & "\ProjectShells\VCPP9Shell.vcproj", g_ProjectLocationPath & "\VCPP9Shell.vcproj")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.aps", g_ProjectLocationPath & "\VCPPShell.aps")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.cpp", g_ProjectLocationPath & "\VCPPShell.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.h", g_ProjectLocationPath & "\VCPPShell.h")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.cpp", g_ProjectLocationPath & "\NSNetwork.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.h", g_ProjectLocationPath & "\NSNetwork.h")
                ' C++ GPU files go into Debug and Release folders at the project root. Unlike the
                ' VB shells, the x64 files also go into both folders.
                If g_CUDAPro Then
                    ' Both folders are created under On Error Resume Next, so an existing folder
                    ' is not an error, and handling is switched back on before the copies.
                    If System.IO.File.Exists(g_ProjectLocationPath & "\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\Debug")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\Release") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\Release")
                        On Error GoTo 0
                    End If
                    If g_ProcessorType = "x64" Then

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\Debug\cublas64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\Debug\cudart64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\Debug\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\Debug\gpuapi_multigpucontrol.dll")

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\Release\cublas64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\Release\cudart64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\Release\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\Release\gpuapi_multigpucontrol.dll")

                    Else

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\Debug\cublas32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\Debug\cudart32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\Debug\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\Debug\gpuapi_multigpucontrol.dll")

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\Release\cublas32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\Release\cudart32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\Release\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\Release\gpuapi_multigpucontrol.dll")

                    End If
                End If
            End If
            ' VCPP10 moves to a .vcxproj but otherwise repeats the VCPP9 sources and GPU layout.
            If g_ProjectShell = "VCPP10Shell.sln" Then
                FileCopy(g_CSWPath & "\ProjectShells\VCPP10Shell.vcxproj", g_ProjectLocationPath & "\VCPP10Shell.vcxproj")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.aps", g_ProjectLocationPath & "\VCPPShell.aps")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.cpp", g_ProjectLocationPath & "\VCPPShell.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.h", g_ProjectLocationPath & "\VCPPShell.h")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.cpp", g_ProjectLocationPath & "\NSNetwork.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.h", g_ProjectLocationPath & "\NSNetwork.h")
                If g_CUDAPro Then

                    If System.IO.File.Exists(g_ProjectLocationPath & "\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\Debug")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\Release") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\Release")
                        On Error GoTo 0
                    End If
                    If g_ProcessorType = "x64" Then

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\Debug\cublas64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\Debug\cudart64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\Debug\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\Debug\gpuapi_multigpucontrol.dll")

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\Release\cublas64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\Release\cudart64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\Release\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\Release\gpuapi_multigpucontrol.dll")

                    Else

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\Debug\cublas32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\Debug\cudart32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\Debug\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\Debug\gpuapi_multigpucontrol.dll")

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\Release\cublas32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\Release\cudart32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\Release\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\Release\gpuapi_multigpucontrol.dll")

                    End If

                End If
            End If
            ' VCPP11 repeats the VCPP10 steps with its own .vcxproj.
            If g_ProjectShell = "VCPP11Shell.sln" Then
                FileCopy(g_CSWPath & "\ProjectShells\VCPP11Shell.vcxproj", g_ProjectLocationPath & "\VCPP11Shell.vcxproj")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.aps", g_ProjectLocationPath & "\VCPPShell.aps")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.cpp", g_ProjectLocationPath & "\VCPPShell.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.h", g_ProjectLocationPath & "\VCPPShell.h")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.cpp", g_ProjectLocationPath & "\NSNetwork.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork.h", g_ProjectLocationPath & "\NSNetwork.h")
                If g_CUDAPro Then
                    If System.IO.File.Exists(g_ProjectLocationPath & "\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\Debug")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\Release") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\Release")
                        On Error GoTo 0
                    End If
                    If g_ProcessorType = "x64" Then

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\Debug\cublas64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\Debug\cudart64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\Debug\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\Debug\gpuapi_multigpucontrol.dll")

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\Release\cublas64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\Release\cudart64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\Release\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\Release\gpuapi_multigpucontrol.dll")

                    Else

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\Debug\cublas32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\Debug\cudart32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\Debug\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\Debug\gpuapi_multigpucontrol.dll")

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\Release\cublas32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\Release\cudart32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\Release\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\Release\gpuapi_multigpucontrol.dll")

                    End If

                End If
            End If
            ' VCPP12 and VCPP14 take versioned VCPPShell and NSNetwork sources and rename them to
            ' the unversioned names on copy. Their GPU steps match VCPP9.
            If g_ProjectShell = "VCPP12Shell.sln" Then
                FileCopy(g_CSWPath & "\ProjectShells\VCPP12Shell.vcxproj", g_ProjectLocationPath & "\VCPP12Shell.vcxproj")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.aps", g_ProjectLocationPath & "\VCPPShell.aps")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell12.cpp", g_ProjectLocationPath & "\VCPPShell.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell12.h", g_ProjectLocationPath & "\VCPPShell.h")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork12.cpp", g_ProjectLocationPath & "\NSNetwork.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork12.h", g_ProjectLocationPath & "\NSNetwork.h")
                If g_CUDAPro Then
                    If System.IO.File.Exists(g_ProjectLocationPath & "\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\Debug")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\Release") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\Release")
                        On Error GoTo 0
                    End If
                    If g_ProcessorType = "x64" Then

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\Debug\cublas64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\Debug\cudart64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\Debug\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\Debug\gpuapi_multigpucontrol.dll")

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\Release\cublas64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\Release\cudart64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\Release\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\Release\gpuapi_multigpucontrol.dll")

                    Else

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\Debug\cublas32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\Debug\cudart32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\Debug\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\Debug\gpuapi_multigpucontrol.dll")

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\Release\cublas32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\Release\cudart32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\Release\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\Release\gpuapi_multigpucontrol.dll")
                    End If
                End If
            End If
            ' VCPP14 repeats the VCPP12 steps with its own project file and the version-14
            ' sources.
            If g_ProjectShell = "VCPP14Shell.sln" Then
                FileCopy(g_CSWPath & "\ProjectShells\VCPP14Shell.vcxproj", g_ProjectLocationPath & "\VCPP14Shell.vcxproj")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell.aps", g_ProjectLocationPath & "\VCPPShell.aps")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell14.cpp", g_ProjectLocationPath & "\VCPPShell.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\VCPPShell14.h", g_ProjectLocationPath & "\VCPPShell.h")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork14.cpp", g_ProjectLocationPath & "\NSNetwork.cpp")
                FileCopy(g_CSWPath & "\ProjectShells\NSNetwork14.h", g_ProjectLocationPath & "\NSNetwork.h")
                If g_CUDAPro Then
                    If System.IO.File.Exists(g_ProjectLocationPath & "\Debug") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\Debug")
                        On Error GoTo 0
                    End If

                    If System.IO.File.Exists(g_ProjectLocationPath & "\Release") = False Then
                        On Error Resume Next
                        MkDir(g_ProjectLocationPath & "\Release")
                        On Error GoTo 0
                    End If
                    If g_ProcessorType = "x64" Then

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\Debug\cublas64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\Debug\cudart64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\Debug\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\Debug\gpuapi_multigpucontrol.dll")

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\Release\cublas64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\Release\cudart64_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\Release\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\Release\gpuapi_multigpucontrol.dll")

                    Else

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Debug\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\Debug\cublas32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\Debug\cudart32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\Debug\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\Debug\gpuapi_multigpucontrol.dll")

                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\Release\hessian_queued_nocache_double.clenc")
                        FileCopy(g_CSWPath & "\ProjectShells\cublas32_50_35.dll", g_ProjectLocationPath & "\Release\cublas32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\cudart32_50_35.dll", g_ProjectLocationPath & "\Release\cudart32_50_35.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-32.dll", g_ProjectLocationPath & "\Release\gpuapi.dll")
                        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-32.dll", g_ProjectLocationPath & "\Release\gpuapi_multigpucontrol.dll")

                    End If
                End If
            End If
        End If
        ' The tool lookup runs only after every project file is in place. If it fails, the project
        ' folder keeps the generated shell and data files but no DLL is built.
        VisualCPPFoundFlag = getVisualCPPPaths( _
            binPath1, _
            binPath2, _
            idePath, _
            compilerPathName, _
            includePath1, _
            includePath2, _
            includePath3, _
            linkerPathName, _
            libPath1, _
            libPath2, _
            libPath3, _
            retCode)
        ' A False result skips the compile entirely; the only signal is the status text, not a
        ' message box.
        If VisualCPPFoundFlag Then
            ' Test mode stops here without compiling, after the shell files have been prepared.
            If g_TestMode = False Then
                StatusText.Text = "Compiling DLL..."
                'Make the DLL...
                If MakeDLL() Then
                    ' A True return from MakeDLL is not taken as success on its own; the DLL also
                    ' has to exist in the project folder.
                    If Dir(g_ProjectLocationPath & "\" & BBName & "dll") <> "" Then
                        StatusText.Text = "DLL creation succeeded!"

                        ' After a successful build the project-type radios, the GPU and launch
                        ' options, and the Back and folder buttons are disabled. The selections
                        ' that produced the DLL can no longer be changed in this session.
                        VisualBasicRadio.Enabled = False
                        VisualCPPRadio.Enabled = False
                        CSharpRadio.Enabled = False
                        ExcelRadio.Enabled = False
                        TradingSolutionsRadio.Enabled = False
                        NSForMatlabRadio.Enabled = False
                        NoneProjectTypeRadio.Enabled = False
                        EnableGPUCheckBox.Enabled = False
                        LaunchProjectCheck.Enabled = False

                        BackButton.Enabled = False
                        ProjectDirectoryButton.Enabled = False

                        ' UpdateFinishButtonText runs last, after the controls are locked.
                        UpdateFinishButtonText()
                    Else
                        ' With no DLL in the folder, generated source files are removed unless
                        ' g_LeaveSourceCode keeps them, and the failure is then reported.
                        If g_TestMode = False And g_LeaveSourceCode = False Then
                            deleteSourceFiles()
                        End If
                        reportDLLCreationFailed()
                    End If
                Else
                    ' A False from MakeDLL sets a general status and reports failure without
                    ' deleting any source files.
                    StatusText.Text = "General Error"
                    reportDLLCreationFailed()
                End If
            End If
        Else
            ' The status text is the only report, and files written earlier in this click stay in
            ' the project folder.
            StatusText.Text = "Error compiling DLL -- Visual C++ not found."
            Exit Sub
        End If
    End Sub

#End Region

End Class
