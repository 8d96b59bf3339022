' Turns the open breadboard into C++ source for a DLL and builds that DLL with the installed
' Visual C++ toolchain. MakeDLL puts the application into the wizard's mode, sets the criterion
' options, saves weight files, prunes components that get no code, and sorts the remaining Engine
' components into a backprop list and a non-backprop list. Each list's components add C++
' fragments to string fields that are not locals, and all of them are filled before mainCode and
' the other source writers run. It then refreshes support files in the project folder, writes an
' MSBuild project or a build.bat, runs the build to completion and closes the breadboard.
Imports VB = Microsoft.VisualBasic
Imports System.IO

Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after the build command has run and the breadboard has been closed. Every
    ''' early exit returns False, through Return False, Exit Function (which leaves the Boolean
    ''' default) or errhand. The error trap is armed only when g_NDMode is False or g_DeveloperPro
    ''' is True. In that case any run-time error jumps to errhand, which returns False and deletes
    ''' the generated sources unless g_LeaveSourceCode is set. When the trap is not armed, run-time
    ''' errors go to the caller.
    ''' </summary>
    Public Function MakeDLL() As Boolean
        Dim BBCPPitem As String
        Dim bestWeightsPathName As String
        Dim weightsPathName As String
        Dim i As Integer
        Dim backpropCount As Integer
        Dim ListOfBackpropComponents() As String
        Dim ListOfNonBackpropComponents() As String
        Dim nonBackpropCount As Integer
        Dim outputAxonInterconnections As String
        Dim SetNextString As String
        Dim SetNextPosition As Integer
        Dim EndOfSetNext As Integer
        Dim binPath1, binPath2, idePath, CPlusPlusPath As String
        Dim IncludePath2, IncludePath3, IncludePath4 As String
        Dim LinkPath, LibPath, LibPath2, LibPath3 As String
        Dim LibFiles As String
        Dim gpuLibraries As String
        Dim RecallExists, resetNetworkFlash As String
        Dim DLLSourceFile, DLLObjFile, DLLExpFile, DLLLibFile As String
        Dim compileSwitches As String
        Dim myStream As System.IO.StreamWriter
        Dim buildCommand As String
        Dim DriveString As String
        Dim MSVCVersion As Integer
        Dim systemPathName As String
        ' These hold helper results that are either Nothing or an array. Every use tests Is
        ' Nothing first and treats Nothing as zero components, so UBound is never called on
        ' Nothing.
        Dim gradientComponents As Object
        Dim gradientComponentCount As Integer
        Dim stepSizeComponents As Object
        Dim HiddenAxons As Object
        Dim momentumComponents As Object
        Dim GradientInfo As Object
        Dim tdnnAxons As Object
        Dim CPPLibraryPathName As String

        'the following line must be the first line of the error handling
        If g_NDMode = False Or g_DeveloperPro = True Then On Error GoTo errhand

        ' On the MSBuild path the built DLL is read from <project>\x64\Release\Win32Project1.dll,
        ' so this value must match the output folder of the copied project files.
        x64String = "\x64"

        StatusText.Text = "Preparing Breadboard..."

        ' The success path turns this mode off again near the end, after the breadboard is closed.
        ' flashGetReady here is matched by the flashConclude sent after the weight files are
        ' saved.
        NSApp.setCswMode(True)
        NSBB.flashGetReady()

        '  Initialize variables for Flash statements to empty string
        FireStrings = ""
        ' Every fragment field is cleared because these fields are not locals: they keep their
        ' text between calls. The loops below only append with + or &, so without this reset a
        ' second run would repeat the fragments of the first run in the new source. Array fields
        ' and the fields set by a single assignment further down are not cleared here. They are
        ' given their values by ReDim or by direct assignment.
        BackpropFireStrings = ""
        NormalizationInitializationFlashes = ""
        BackInitFlashes = ""
        BackPreInterFlashes = ""
        BackInterFlashes = ""
        BackPostInterFlashes = ""
        BackComponentConstructionFlashes = ""
        BackComponentDestructionFlashes = ""
        BackComponentDeclarationFlashes = ""
        BackFlashFireConclude = ""
        BackFunctionPrototypes = ""
        BackFlashFunctions = ""
        BackLoadWeightsFlashes = ""
        BackLoadWeightsFromStringFlashes = ""
        BackSaveMemoryToWeightsFlashes = ""
        BackSaveMemoryToStringFlashes = ""
        BackSaveWeightsFlashes = ""
        BackSaveWeightsToMemoryFlashes = ""
        BackSaveWeightsToStringFlashes = ""
        BackResetNetworkFlashes = ""
        BackRandomizeWeightsFlashes = ""
        BackDLLInitializationFlashes = ""
        BackDLLFunctionPrototypesFlashes = ""
        BackDLLCSWFunctionPrototypesFlashes = ""
        BackDLLFunctionsFlashes = ""
        BackDLLFireConcludeFlashes = ""
        BackpropStartingFlashes = ""
        BackpropCompleteFlashes = ""
        InitFlashes = ""
        PreInterFlashes = ""
        InterFlashes = ""
        PostInterFlashes = ""
        ComponentConstructionFlashes = ""
        ComponentDestructionFlashes = ""
        ComponentDeclarationFlashes = ""
        ComponentFlashFireConclude = ""
        FunctionPrototypes = ""
        FlashFunctions = ""
        BackPreRunGetReadyFlashes = ""
        PreRunGetReadyFlashes = ""
        LoadWeightsFlashes = ""
        LoadWeightsFromStringFlashes = ""
        SaveMemoryToWeightsFlashes = ""
        SaveMemoryToStringFlashes = ""
        SaveWeightsFlashes = ""
        SaveWeightsToMemoryFlashes = ""
        SaveWeightsToStringFlashes = ""
        ResetNetworkFlashes = ""
        RandomizeWeightsFlashes = ""
        DLLInitializationFlashes = ""
        DLLFunctionPrototypesFlashes = ""
        DLLCSWFunctionPrototypesFlashes = ""
        DLLFunctionsFlashes = ""
        DLLFireConcludeFlashes = ""
        DLLEpochEndedFlashes = ""
        DLLExemplarEndedFlashes = ""
        DLLFireGetReadyFlashes = ""
        DLLFireIsReadyFlashes = ""
        BackSetDefaultStepSizeDivisorFlashes = ""
        StartTestingFlashes = ""
        EndTestingFlashes = ""
        SetTemporalDimensionFlashes = ""
        DLLGlobalVariablesFlashes = ""

        ' The names returned here are used further down. If ControlBackpropName comes back empty,
        ' a learning network is treated as having no backprop control: UpdateEvery becomes 1 and
        ' no backprop fire strings are read.
        InputAxonBackpropName = NSBB.send(InputAxonName & ".dualName()")
        ControlBackpropName = NSBB.send(ControlName & ".dualName()")
        FireStrings = NSBB.getFireStrings(ControlName, "")  'control has not sent fire message to its subordinates yet.
        ' StaticNetwork later decides whether temporal-dimension fragments are generated. Only a
        ' DynamicControl makes the network non-static, and only then is fixedPointMode() asked to
        ' set FixedPoint.
        If NSBB.send(ControlName & ".isKindOf(""DynamicControl"")") = True Then
            StaticNetwork = False
            If NSBB.send(ControlName & ".fixedPointMode()") = True Then
                FixedPoint = True
            Else
                FixedPoint = False
            End If
        Else
            StaticNetwork = True
        End If
        ' The update settings and the L2TemporalCriterion test matter only for learning networks,
        ' so they are read only when g_OverallNetworkType is ntLearning.
        If g_OverallNetworkType = NetworkTypeEnum.ntLearning Then
            If ControlBackpropName = "" Then
                UpdateEvery = 1
            Else
                BackpropFireStrings = NSBB.getFireStrings(ControlBackpropName, "")
                UpdateEvery = NSBB.send(ControlBackpropName & ".updateEvery()")
            End If
            UpdateMethod = getUpdateMethod(NSBB)
            CriterionIsL2Temporal = NSBB.send(CriterionName & ".isKindOf(""L2TemporalCriterion"")")
        End If
        '-- Write FLASH statements to build Normalization Instanization function 
        '-- This function is called when the breadboard is run to get all components created as input layer normalizations are legal components
        NormalizationInitializationFlashes = getNormalizationInitializationFlashes(NSBB, InputAxonName, CriterionName, 1)

        If g_OverallNetworkType = NetworkTypeEnum.ntLearning Then
            '  Add code for auto-set-eval
            NSBB.send(CriterionName & ".setAutoSaveEval(TRUE)")
            ' Learning networks get these criterion settings before the weights are saved below,
            ' so the saved state includes them: auto-save evaluation, train/test, the on-increase
            ' flag, a cost check every 1, and a starting best cost of 1.0e20.
            NSBB.send(CriterionName & ".setTrainTest(TRUE)")
            NSBB.send(CriterionName & ".setOnIncrease(TRUE)")
            NSBB.send(CriterionName & ".setCheckCostEvery(1)")
            NSBB.send(CriterionName & ".setBestCost(1.000000000000000e+20)")
        End If
        ' BBName is used with a trailing dot. For BBName "Breadboard1." this gives
        ' <project>\Breadboard1.nsw, and the same prefix later forms Breadboard1.cpp, .obj, .exp,
        ' .lib and .dll.
        weightsPathName = g_ProjectLocationPath & "\" & BBName & "nsw"
        bestWeightsPathName = g_ProjectLocationPath & "\BestWeights.nsw"

        ' The path goes into the message inside doubled quotes, so a path with spaces reaches
        ' saveWeightsEval as one string argument. BestWeights.nsw is also saved only when a
        ' project shell is named and it is not the one shell excluded by name.
        NSBB.send(ControlName & ". saveWeightsEval (""" & weightsPathName & """)")
        If g_ProjectShell <> "" And g_ProjectShell <> "TradingSolutions" Then
            NSBB.send(ControlName & ". saveWeightsEval (""" & bestWeightsPathName & """)")
        End If
        ' This ends the first flashGetReady phase before the breadboard is pruned and a second
        ' phase begins.
        NSBB.flashConclude()

        ' Access components are selected, these six kinds are deselected, and each remaining
        ' selected name that is still on the breadboard is taken off the stack. The listed kinds
        ' therefore stay and receive code, while other Access components get none.
        Dim ListOfbackpropPrunedComponents() As String = {"ThresholdTransmitter", "DeltaTransmitter", "LinearScheduler", "ExpScheduler", "LogScheduler", "DLLPostprocessor"}
        NSBB.selectkind("Access", False)
        For i = 0 To UBound(ListOfbackpropPrunedComponents)
            NSBB.deselectkind(ListOfbackpropPrunedComponents(i))
        Next i
        ' NCInfo is a two-dimensional array whose column 0 holds the component name, and every
        ' loop over it reads only NCInfo(i, 0).
        NCInfo = NSBB.getSelection()
        For i = 0 To UBound(NCInfo)
            If NSBB.onBreadboard(NCInfo(i, 0)) Then
                NSBB.removeComponentFromStack(NCInfo(i, 0))
            End If
        Next i
        ' MacroEngine components are deleted outright rather than taken off the stack. A new
        ' flashGetReady phase then starts the fragment gathering, and its flashConclude is sent
        ' only after the build has run.
        NSBB.selectkind("MacroEngine", False)
        NSBB.deleteselection()
        NSBB.flashGetReady()
        ' Only Engine components are sorted into the two lists. Any whose flashEnabled() is not
        ' True is left out of both lists and gets no generated code at all.
        NSBB.selectkind("Engine", False)
        NCInfo = NSBB.getSelection()
        backpropCount = 0
        nonBackpropCount = 0
        ' Both arrays are sized to the whole selection because any component can land in either
        ' list. backpropCount and nonBackpropCount hold the used lengths; slots past them stay Nothing and are never
        ' read.
        ReDim ListOfBackpropComponents(UBound(NCInfo))
        ReDim ListOfNonBackpropComponents(UBound(NCInfo))
        ' The first pass takes only Axons and the second takes everything else. In each list every
        ' Axon therefore comes before any other component, and because fragments are appended in
        ' list order, axon code comes first in every generated string.
        For i = 0 To UBound(NCInfo)
            If NSBB.send(NCInfo(i, 0) & ".flashEnabled()") = True Then
                If NSBB.send(NCInfo(i, 0) & ".isKindOf(""Axon"")") = True Then
                    If NSBB.send(NCInfo(i, 0) & ".isBackpropComponent()") = True Then
                        ListOfBackpropComponents(backpropCount) = NCInfo(i, 0)
                        backpropCount = backpropCount + 1
                    Else
                        ListOfNonBackpropComponents(nonBackpropCount) = NCInfo(i, 0)
                        nonBackpropCount = nonBackpropCount + 1
                    End If
                End If
            End If
        Next i
        For i = 0 To UBound(NCInfo)
            If NSBB.send(NCInfo(i, 0) & ".flashEnabled()") = True Then
                If NSBB.send(NCInfo(i, 0) & ".isKindOf(""Axon"")") = False Then
                    If NSBB.send(NCInfo(i, 0) & ".isBackpropComponent()") = True Then
                        ListOfBackpropComponents(backpropCount) = NCInfo(i, 0)
                        backpropCount = backpropCount + 1
                    Else
                        ListOfNonBackpropComponents(nonBackpropCount) = NCInfo(i, 0)
                        nonBackpropCount = nonBackpropCount + 1
                    End If
                End If
            End If
        Next i

        StatusText.Text = "Getting component info..."
        If g_OverallNetworkType = NetworkTypeEnum.ntLearning Then
            ' Backprop fragments are gathered only for learning networks. For other networks backpropCount may
            ' still be nonzero, and those components are ignored.
            For i = 0 To backpropCount - 1    'do backpropagation components
                ' Most fragments come from the breadboard for each component. The construction and
                ' destruction lines are built here as text. For a component Axon1 with flash class
                ' C they read "    Axon1 = new C;", then a tab plus "Axon1->freeObject();" and a
                ' tab plus "delete Axon1;".
                BackInitFlashes = BackInitFlashes + NSBB.getFlashInitialization(ListOfBackpropComponents(i), "")
                BackPreInterFlashes = BackPreInterFlashes + NSBB.getFlashPreInterconnection(ListOfBackpropComponents(i), "")
                BackInterFlashes = BackInterFlashes + NSBB.getFlashInterconnections(ListOfBackpropComponents(i), "")
                BackPostInterFlashes = BackPostInterFlashes + NSBB.getFlashPostInterconnection(ListOfBackpropComponents(i), "")
                BackComponentConstructionFlashes = BackComponentConstructionFlashes + "    " + ListOfBackpropComponents(i) + " = new " & NSBB.send(ListOfBackpropComponents(i) & ".flashClass()") & ";" & vbCr & vbLf
                BackComponentDestructionFlashes = BackComponentDestructionFlashes + vbTab + ListOfBackpropComponents(i) & "->freeObject();" & vbCr & vbLf
                BackComponentDestructionFlashes = BackComponentDestructionFlashes + vbTab + "delete " & ListOfBackpropComponents(i) & ";" & vbCr & vbLf
                BackFlashFireConclude = BackFlashFireConclude + NSBB.getFlashFireConclude(ListOfBackpropComponents(i))
                BackComponentDeclarationFlashes = BackComponentDeclarationFlashes + NSBB.getFlashConstruction(ListOfBackpropComponents(i), "")
                BackFunctionPrototypes = BackFunctionPrototypes + NSBB.getFunctionPrototypes(ListOfBackpropComponents(i))
                BackFlashFunctions = BackFlashFunctions + NSBB.getFlashFunctions(ListOfBackpropComponents(i))
                BackPreRunGetReadyFlashes = BackPreRunGetReadyFlashes + NSBB.getFlashPreRunGetReady(ListOfBackpropComponents(i))
                ' Weighted components and every Gradient get load and save fragments. A Gradient's
                ' fragments test isWeightedComponent() at run time and read the class name at run
                ' time through ->className(). Other weighted components have their class name
                ' asked of the breadboard now, and it is written in as a quoted literal.
                If NSBB.send(ListOfBackpropComponents(i) & ".isWeightedComponent()") = True Or NSBB.send(ListOfBackpropComponents(i) & ".isKindOf(""Gradient"")") = True Then
                    If NSBB.send(ListOfBackpropComponents(i) & ".isKindOf(""Gradient"")") = True Then
                        BackLoadWeightsFlashes = BackLoadWeightsFlashes & vbTab & "if (" & ListOfBackpropComponents(i) & "->isWeightedComponent())" + vbLf
                        BackLoadWeightsFlashes = BackLoadWeightsFlashes & vbTab & "{" + vbLf
                        ' In the emitted code the component name appears twice: once as the C++
                        ' variable and once as the quoted key sought in the weights file. A failed
                        ' seek sets lcw_errorcode (40 here, 41 for strings) instead of loading.
                        BackLoadWeightsFlashes = BackLoadWeightsFlashes + createTabString(2) + "if(!seekComponentReturnNull(weightsFile," + ListOfBackpropComponents(i) + "->className(), """ & ListOfBackpropComponents(i) & """))" & vbCr & vbLf
                        BackLoadWeightsFlashes = BackLoadWeightsFlashes + createTabString(3) + "lcw_errorcode = 40;" + vbLf
                        BackLoadWeightsFlashes = BackLoadWeightsFlashes + createTabString(2) + "else" + vbLf
                        BackLoadWeightsFlashes = BackLoadWeightsFlashes + createTabString(3) + ListOfBackpropComponents(i) & "->loadWeights(weightsFile, m_usiWeightFileVersion);" & vbLf
                        BackLoadWeightsFlashes = BackLoadWeightsFlashes & vbTab & "}" + vbLf + vbLf
                        ' Before each string load, beginningOfString is reset to *aStringPtr, so
                        ' every component's seek starts at the start of the weights string rather
                        ' than where the previous component stopped.
                        BackLoadWeightsFromStringFlashes = BackLoadWeightsFromStringFlashes & vbTab & "beginningOfString = *aStringPtr;" + vbLf
                        BackLoadWeightsFromStringFlashes = BackLoadWeightsFromStringFlashes & vbTab & "if (" & ListOfBackpropComponents(i) & "->isWeightedComponent())" + vbLf
                        BackLoadWeightsFromStringFlashes = BackLoadWeightsFromStringFlashes & vbTab & "{" + vbLf
                        BackLoadWeightsFromStringFlashes = BackLoadWeightsFromStringFlashes + createTabString(2) + "if(!seekComponentFromStringReturnNull(&beginningOfString," + ListOfBackpropComponents(i) + "->className(), """ & ListOfBackpropComponents(i) & """))" & vbCr & vbLf
                        BackLoadWeightsFromStringFlashes = BackLoadWeightsFromStringFlashes + createTabString(3) + "lcw_errorcode = 41;" + vbLf
                        BackLoadWeightsFromStringFlashes = BackLoadWeightsFromStringFlashes + createTabString(2) + "else" + vbLf
                        BackLoadWeightsFromStringFlashes = BackLoadWeightsFromStringFlashes + createTabString(3) + ListOfBackpropComponents(i) & "->loadWeightsFromString(&beginningOfString, m_usiWeightFileVersion);" & vbLf
                        BackLoadWeightsFromStringFlashes = BackLoadWeightsFromStringFlashes & vbTab & "}" + vbLf + vbLf
                        BackSaveMemoryToWeightsFlashes = BackSaveMemoryToWeightsFlashes & vbTab & ListOfBackpropComponents(i) & "->saveMemoryToWeightsFile(putComponent(weightsFile," & ListOfBackpropComponents(i) & "->className(), """ & ListOfBackpropComponents(i) & """));" + vbLf
                        BackSaveMemoryToStringFlashes = BackSaveMemoryToStringFlashes & vbTab & ListOfBackpropComponents(i) & "->saveMemoryToString(putComponentToString(weightsString," & ListOfBackpropComponents(i) & "->className(), """ & ListOfBackpropComponents(i) & """));" + vbLf
                        BackSaveWeightsFlashes = BackSaveWeightsFlashes & vbTab & ListOfBackpropComponents(i) & "->saveWeights(putComponent(weightsFile," & ListOfBackpropComponents(i) & "->className(), """ & ListOfBackpropComponents(i) & """));" + vbLf
                        BackSaveWeightsToMemoryFlashes = BackSaveWeightsToMemoryFlashes & vbTab & ListOfBackpropComponents(i) & "->saveWeightsToMemory();" + vbLf
                        BackSaveWeightsToStringFlashes = BackSaveWeightsToStringFlashes & vbTab & ListOfBackpropComponents(i) & "->saveWeightsToString(putComponentToString(weightsString," & ListOfBackpropComponents(i) & "->className(), """ & ListOfBackpropComponents(i) & """));" + vbLf
                    Else
                        ' Non-Gradient weighted components use the same seek-then-load pattern
                        ' without the run-time isWeightedComponent() guard. Their failed seeks set
                        ' 42 for the file and 43 for the string.
                        BackLoadWeightsFlashes = BackLoadWeightsFlashes & vbTab & "if(!seekComponentReturnNull(weightsFile, """ & NSBB.send(ListOfBackpropComponents(i) & ".className()") & """, """ & ListOfBackpropComponents(i) & """))" + vbCr + vbLf
                        BackLoadWeightsFlashes = BackLoadWeightsFlashes & vbTab & vbTab & "lcw_errorcode = 42;" + vbLf
                        BackLoadWeightsFlashes = BackLoadWeightsFlashes & vbTab & "else" + vbLf
                        BackLoadWeightsFlashes = BackLoadWeightsFlashes & vbTab & vbTab & ListOfBackpropComponents(i) & "->loadWeights(weightsFile, m_usiWeightFileVersion);" & vbCr & vbLf & vbCr & vbLf
                        BackLoadWeightsFromStringFlashes = BackLoadWeightsFromStringFlashes & vbTab & "beginningOfString = *aStringPtr;" + vbLf
                        BackLoadWeightsFromStringFlashes = BackLoadWeightsFromStringFlashes & vbTab & "if(!seekComponentFromStringReturnNull(&beginningOfString, """ & NSBB.send(ListOfBackpropComponents(i) & ".className()") & """, """ & ListOfBackpropComponents(i) & """))" + vbCr + vbLf
                        BackLoadWeightsFromStringFlashes = BackLoadWeightsFromStringFlashes & vbTab & vbTab & "lcw_errorcode = 43;" + vbLf
                        BackLoadWeightsFromStringFlashes = BackLoadWeightsFromStringFlashes & vbTab & "else" + vbLf
                        BackLoadWeightsFromStringFlashes = BackLoadWeightsFromStringFlashes & vbTab & vbTab & ListOfBackpropComponents(i) & "->loadWeightsFromString(&beginningOfString, m_usiWeightFileVersion);" & vbCr & vbLf & vbCr & vbLf
                        BackSaveMemoryToWeightsFlashes = BackSaveMemoryToWeightsFlashes & vbTab & ListOfBackpropComponents(i) & "->saveMemoryToWeightsFile(putComponent(weightsFile, """ & NSBB.send(ListOfBackpropComponents(i) & ".className()") & """, """ & ListOfBackpropComponents(i) & """));" & vbCr & vbLf
                        BackSaveMemoryToStringFlashes = BackSaveMemoryToStringFlashes & vbTab & ListOfBackpropComponents(i) & "->saveMemoryToString(putComponentToString(weightsString, """ & NSBB.send(ListOfBackpropComponents(i) & ".className()") & """, """ & ListOfBackpropComponents(i) & """));" & vbCr & vbLf
                        BackSaveWeightsFlashes = BackSaveWeightsFlashes & vbTab & ListOfBackpropComponents(i) & "->saveWeights(putComponent(weightsFile, """ & NSBB.send(ListOfBackpropComponents(i) & ".className()") & """, """ & ListOfBackpropComponents(i) & """));" & vbCr & vbLf
                        BackSaveWeightsToMemoryFlashes = BackSaveWeightsToMemoryFlashes & vbTab & ListOfBackpropComponents(i) & "->saveWeightsToMemory();" + vbCr + vbLf
                        BackSaveWeightsToStringFlashes = BackSaveWeightsToStringFlashes & vbTab & ListOfBackpropComponents(i) & "->saveWeightsToString(putComponentToString(weightsString, """ & NSBB.send(ListOfBackpropComponents(i) & ".className()") & """, """ & ListOfBackpropComponents(i) & """));" & vbCr & vbLf
                    End If
                End If
                ' Soma, Gradient and ThresholdTransmitter components get a networkReset() call.
                ' Any component can also add its own reset fragment through getFlashResetNetwork,
                ' and an empty reply adds nothing.
                If NSBB.send(ListOfBackpropComponents(i) & ".isKindOf(""Soma"")") = True Or NSBB.send(ListOfBackpropComponents(i) & ".isKindOf(""Gradient"")") = True Or NSBB.send(ListOfBackpropComponents(i) & ".isKindOf(""ThresholdTransmitter"")") = True Then
                    BackResetNetworkFlashes = BackResetNetworkFlashes & vbTab & ListOfBackpropComponents(i) & "->networkReset();" + vbCr + vbLf
                End If
                resetNetworkFlash = NSBB.getFlashResetNetwork(ListOfBackpropComponents(i))
                If resetNetworkFlash <> "" Then
                    BackResetNetworkFlashes = BackResetNetworkFlashes & vbTab & resetNetworkFlash + vbCr + vbLf
                End If
                ' Randomize calls go to Soma and Gradient components, but an L2TemporalCriterion
                ' is left out even when it matches one of those kinds.
                If (NSBB.send(ListOfBackpropComponents(i) & ".isKindOf(""Soma"")") = True Or NSBB.send(ListOfBackpropComponents(i) & ".isKindOf(""Gradient"")") = True) And NSBB.send(ListOfBackpropComponents(i) & ".isKindOf(""L2TemporalCriterion"")") = False Then
                    BackRandomizeWeightsFlashes = BackRandomizeWeightsFlashes & vbTab & ListOfBackpropComponents(i) & "->networkRandomize();" + vbCr + vbLf
                End If
                ' DLL fragments come only from components whose dllActive() is True, and each
                ' fragment is put on its own tab-indented line. Backprop components are generated
                ' against NSLearningNetwork; the non-backprop loop below uses NSRecallNetwork.
                If NSBB.send(ListOfBackpropComponents(i) & ".dllActive()") = True Then
                    BackDLLInitializationFlashes = BackDLLInitializationFlashes + vbTab + NSBB.getFlashDLLInitialization(ListOfBackpropComponents(i)) & vbCr & vbLf
                    BackDLLFunctionPrototypesFlashes = BackDLLFunctionPrototypesFlashes + vbTab + NSBB.getFlashDLLFunctionPrototypes(ListOfBackpropComponents(i)) & vbCr & vbLf
                    BackDLLCSWFunctionPrototypesFlashes = BackDLLCSWFunctionPrototypesFlashes + vbTab + NSBB.getFlashDLLCSWPrototypes(ListOfBackpropComponents(i)) & vbCr & vbLf
                    BackDLLFunctionsFlashes = BackDLLFunctionsFlashes + vbTab + NSBB.getFlashDLLFunctions(ListOfBackpropComponents(i), "NSLearningNetwork") & vbCr & vbLf
                    BackDLLFireConcludeFlashes = BackDLLFireConcludeFlashes + vbTab + NSBB.getFlashDLLFireConclude(ListOfBackpropComponents(i)) & vbCr & vbLf
                End If
                ' Only components at the Backprop level get the backpropStarting and
                ' backpropComplete hooks, and both hooks list those components in the same order.
                If NSBB.send(ListOfBackpropComponents(i) & ".isOfLevel(""Backprop"")") = True Then
                    BackpropStartingFlashes = BackpropStartingFlashes & vbTab & ListOfBackpropComponents(i) & "->backpropStarting();" + vbCr + vbLf
                    BackpropCompleteFlashes = BackpropCompleteFlashes & vbTab & ListOfBackpropComponents(i) & "->backpropComplete();" + vbCr + vbLf
                End If
            Next i
        End If
        ' Unlike the backprop loop, this loop runs for every network type, so recall fragments are
        ' always produced.
        For i = 0 To nonBackpropCount - 1    ' do non-backpropagation components
            InitFlashes = InitFlashes + NSBB.getFlashInitialization(ListOfNonBackpropComponents(i), "")
            PreInterFlashes = PreInterFlashes + NSBB.getFlashPreInterconnection(ListOfNonBackpropComponents(i), "")
            ' The output axon's call that links it to the criterion is moved out of the forward
            ' interconnections and into BackInterFlashes. The forward fragment therefore no longer
            ' contains it, and the backprop fragment does. The search ignores case and cuts only
            ' the first match. If no such call is found, the fragment is kept whole.
            If CriterionName <> "" And ListOfNonBackpropComponents(i) = OutputAxonName Then
                outputAxonInterconnections = NSBB.getFlashInterconnections(OutputAxonName, "")
                SetNextString = OutputAxonName & "->setNext(" & CriterionName & ");"
                SetNextPosition = InStr(1, outputAxonInterconnections, SetNextString, vbTextCompare)
                If SetNextPosition > 0 Then
                    EndOfSetNext = SetNextPosition + Len(SetNextString) - 1
                    ' InStr is 1-based and Substring is 0-based. Example: outputAxonInterconnections is "xy" &
                    ' "Out->setNext(Crit);" & "z" (22 chars). That gives SetNextPosition 3 and
                    ' EndOfSetNext 3 + 19 - 1 = 21. Substring(0, 2) keeps "xy" and Substring(21,
                    ' 1) keeps "z", so exactly the 19-character call is cut out.
                    InterFlashes = InterFlashes & outputAxonInterconnections.Substring(0, SetNextPosition - 1) & outputAxonInterconnections.Substring(EndOfSetNext, Len(outputAxonInterconnections) - EndOfSetNext)
                    BackInterFlashes = BackInterFlashes & SetNextString
                Else
                    InterFlashes = InterFlashes & outputAxonInterconnections
                End If
            Else
                InterFlashes = InterFlashes + NSBB.getFlashInterconnections(ListOfNonBackpropComponents(i), "")
            End If
            PostInterFlashes = PostInterFlashes + NSBB.getFlashPostInterconnection(ListOfNonBackpropComponents(i), "")
            ComponentConstructionFlashes = ComponentConstructionFlashes + "    " + ListOfNonBackpropComponents(i) + " = new " & NSBB.send(ListOfNonBackpropComponents(i) & ".flashClass()") & ";" & vbCr & vbLf
            ' Unlike the backprop lines, these use vbCrLf. That produces the same CR LF pair as
            ' vbCr & vbLf.
            ComponentDestructionFlashes = ComponentDestructionFlashes + vbTab + ListOfNonBackpropComponents(i) & "->freeObject();" & vbCrLf
            ComponentDestructionFlashes = ComponentDestructionFlashes + vbTab + "delete " & ListOfNonBackpropComponents(i) & ";" & vbCrLf
            ComponentFlashFireConclude = ComponentFlashFireConclude + NSBB.getFlashFireConclude(ListOfNonBackpropComponents(i))
            ComponentDeclarationFlashes = ComponentDeclarationFlashes + NSBB.getFlashConstruction(ListOfNonBackpropComponents(i), "")
            ' The control's prototypes are kept out of FunctionPrototypes here and added to
            ' BackFunctionPrototypes once both loops have finished. The control's pre-run fragment
            ' is left out entirely.
            If ListOfNonBackpropComponents(i) <> ControlName Then
                FunctionPrototypes = FunctionPrototypes + NSBB.getFunctionPrototypes(ListOfNonBackpropComponents(i))
            End If
            FlashFunctions = FlashFunctions + NSBB.getFlashFunctions(ListOfNonBackpropComponents(i))
            If ListOfNonBackpropComponents(i) <> ControlName Then
                PreRunGetReadyFlashes = PreRunGetReadyFlashes + NSBB.getFlashPreRunGetReady(ListOfNonBackpropComponents(i))
            End If
            ' The control and each weighted Axon read their class name at run time through
            ' ->className(). The emitted code sets lcw_errorcode before each step, so after a
            ' failure it holds the last step reached: 21 before the seek, 22 if the seek fails and
            ' 23 before loading.
            If ListOfNonBackpropComponents(i) = ControlName Or (NSBB.send(ListOfNonBackpropComponents(i) & ".isWeightedComponent()") = True And NSBB.send(ListOfNonBackpropComponents(i) & ".isKindOf(""Axon"")") = True) Then
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + vbTab + "lcw_errorcode = 21;" + vbCrLf
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + "if (!seekComponentReturnNull(weightsFile, " & ListOfNonBackpropComponents(i) & "->className(), """ & ListOfNonBackpropComponents(i) & """))" + vbCrLf
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + vbTab + "lcw_errorcode = 22;" + vbCrLf
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + "else {" + vbLf
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + vbTab + "lcw_errorcode = 23;" + vbCrLf
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + vbTab + ListOfNonBackpropComponents(i) & "->loadWeights(weightsFile, m_usiWeightFileVersion);" + vbCrLf + vbCrLf
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + "}" + vbLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + "beginningOfString = *aStringPtr;" + vbLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + vbTab + "lcw_errorcode = 21;" + vbCrLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + "if (!seekComponentFromStringReturnNull(&beginningOfString, " & ListOfNonBackpropComponents(i) & "->className(), """ & ListOfNonBackpropComponents(i) & """))" + vbCrLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + vbTab + "lcw_errorcode = 22;" + vbCrLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + "else {" + vbLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + vbTab + "lcw_errorcode = 23;" + vbCrLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + vbTab + ListOfNonBackpropComponents(i) & "->loadWeightsFromString(&beginningOfString, m_usiWeightFileVersion);" + vbCrLf + vbCrLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + "}" + vbLf
                SaveMemoryToWeightsFlashes = SaveMemoryToWeightsFlashes + vbTab + ListOfNonBackpropComponents(i) & "->saveMemoryToWeightsFile(putComponent(weightsFile, " & ListOfNonBackpropComponents(i) & "->className(), """ & ListOfNonBackpropComponents(i) & """));" + vbCrLf
                SaveMemoryToStringFlashes = SaveMemoryToStringFlashes + vbTab + ListOfNonBackpropComponents(i) & "->saveMemoryToString(putComponentToString(weightsString, " & ListOfNonBackpropComponents(i) & "->className(), """ & ListOfNonBackpropComponents(i) & """));" + vbCrLf
                SaveWeightsFlashes = SaveWeightsFlashes + vbTab + ListOfNonBackpropComponents(i) & "->saveWeights(putComponent(weightsFile, " & ListOfNonBackpropComponents(i) & "->className(), """ & ListOfNonBackpropComponents(i) & """));" + vbCrLf
                SaveWeightsToMemoryFlashes = SaveWeightsToMemoryFlashes + vbTab + ListOfNonBackpropComponents(i) & "->saveWeightsToMemory();" + vbCrLf
                SaveWeightsToStringFlashes = SaveWeightsToStringFlashes + vbTab + ListOfNonBackpropComponents(i) & "->saveWeightsToString(putComponentToString(weightsString, " & ListOfNonBackpropComponents(i) & "->className(), """ & ListOfNonBackpropComponents(i) & """));" + vbCrLf
            End If
            ' In the emitted code a weighted Synapse first calls retryConnections(), then follows
            ' the same pattern with codes 24, 25 and 26. Its class name is a literal obtained now
            ' from the breadboard.
            If NSBB.send(ListOfNonBackpropComponents(i) & ".isWeightedComponent()") = True And NSBB.send(ListOfNonBackpropComponents(i) & ".isKindOf(""Synapse"")") = True Then
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + vbTab + "lcw_errorcode = 24;" + vbCrLf
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + ListOfNonBackpropComponents(i) & "->retryConnections();" + vbCrLf
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + "if (!seekComponentReturnNull(weightsFile, """ & NSBB.send(ListOfNonBackpropComponents(i) & ".className()") & """, """ & ListOfNonBackpropComponents(i) & """))" & vbCr & vbLf
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + vbTab + "lcw_errorcode = 25;" + vbCrLf
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + "else {" + vbLf
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + vbTab + "lcw_errorcode = 26;" + vbCrLf
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + vbTab + ListOfNonBackpropComponents(i) & "->loadWeights(weightsFile, m_usiWeightFileVersion);" + vbCrLf + vbCrLf
                LoadWeightsFlashes = LoadWeightsFlashes + vbTab + "}" + vbLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + "beginningOfString = *aStringPtr;" + vbLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + vbTab + "lcw_errorcode = 24;" + vbCrLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + ListOfNonBackpropComponents(i) & "->retryConnections();" + vbCrLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + "if (!seekComponentFromStringReturnNull(&beginningOfString, """ & NSBB.send(ListOfNonBackpropComponents(i) & ".className()") & """, """ & ListOfNonBackpropComponents(i) & """))" & vbCr & vbLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + vbTab + "lcw_errorcode = 25;" + vbCrLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + "else {" + vbLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + vbTab + "lcw_errorcode = 26;" + vbCrLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + vbTab + ListOfNonBackpropComponents(i) & "->loadWeightsFromString(&beginningOfString, m_usiWeightFileVersion);" + vbCrLf + vbCrLf
                LoadWeightsFromStringFlashes = LoadWeightsFromStringFlashes + vbTab + "}" + vbLf
                SaveMemoryToWeightsFlashes = SaveMemoryToWeightsFlashes + vbTab + ListOfNonBackpropComponents(i) & "->saveMemoryToWeightsFile(putComponent(weightsFile, """ & NSBB.send(ListOfNonBackpropComponents(i) & ".className()") & """, """ & ListOfNonBackpropComponents(i) & """));" & vbCr & vbLf
                SaveMemoryToStringFlashes = SaveMemoryToStringFlashes + vbTab + ListOfNonBackpropComponents(i) & "->saveMemoryToString(putComponentToString(weightsString, """ & NSBB.send(ListOfNonBackpropComponents(i) & ".className()") & """, """ & ListOfNonBackpropComponents(i) & """));" & vbCr & vbLf
                SaveWeightsFlashes = SaveWeightsFlashes + vbTab + ListOfNonBackpropComponents(i) & "->saveWeights(putComponent(weightsFile, """ & NSBB.send(ListOfNonBackpropComponents(i) & ".className()") & """, """ & ListOfNonBackpropComponents(i) & """));" & vbCr & vbLf
                SaveWeightsToMemoryFlashes = SaveWeightsToMemoryFlashes + vbTab + ListOfNonBackpropComponents(i) & "->saveWeightsToMemory();" + vbCrLf
                SaveWeightsToStringFlashes = SaveWeightsToStringFlashes + vbTab + ListOfNonBackpropComponents(i) & "->saveWeightsToString(putComponentToString(weightsString, """ & NSBB.send(ListOfNonBackpropComponents(i) & ".className()") & """, """ & ListOfNonBackpropComponents(i) & """));" & vbCr & vbLf
            End If
            ' Soma and StaticControl components get both reset and randomize calls. The extra
            ' reset fragment from getFlashResetNetwork is added for any component whose reply is
            ' not empty.
            If NSBB.send(ListOfNonBackpropComponents(i) & ".isKindOf(""Soma"")") = True Or NSBB.send(ListOfNonBackpropComponents(i) & ".isKindOf(""StaticControl"")") = True Then
                ResetNetworkFlashes = ResetNetworkFlashes + vbTab + ListOfNonBackpropComponents(i) & "->networkReset();" + vbCrLf
                RandomizeWeightsFlashes = RandomizeWeightsFlashes + vbTab + ListOfNonBackpropComponents(i) & "->networkRandomize();" + vbCrLf
            End If
            RecallExists = NSBB.getFlashResetNetwork(ListOfNonBackpropComponents(i))
            If RecallExists <> "" Then ResetNetworkFlashes = ResetNetworkFlashes + vbTab + RecallExists + vbCrLf
            ' On the recall side, epoch-ended, exemplar-ended and fire get-ready and is-ready
            ' fragments are also gathered. The backprop loop does not gather these.
            If NSBB.send(ListOfNonBackpropComponents(i) & ".dllActive()") = True Then
                DLLInitializationFlashes = DLLInitializationFlashes + vbTab + NSBB.getFlashDLLInitialization(ListOfNonBackpropComponents(i)) & vbCr & vbLf
                DLLFunctionPrototypesFlashes = DLLFunctionPrototypesFlashes + vbTab + NSBB.getFlashDLLFunctionPrototypes(ListOfNonBackpropComponents(i)) & vbCr & vbLf
                DLLCSWFunctionPrototypesFlashes = DLLCSWFunctionPrototypesFlashes + vbTab + NSBB.getFlashDLLCSWPrototypes(ListOfNonBackpropComponents(i)) & vbCr & vbLf
                DLLFunctionsFlashes = DLLFunctionsFlashes + vbTab + NSBB.getFlashDLLFunctions(ListOfNonBackpropComponents(i), "NSRecallNetwork") & vbCr & vbLf
                DLLFireConcludeFlashes = DLLFireConcludeFlashes + vbTab + NSBB.getFlashDLLFireConclude(ListOfNonBackpropComponents(i)) & vbCr & vbLf
                DLLEpochEndedFlashes = DLLEpochEndedFlashes + vbTab + NSBB.getFlashDLLEpochEnded(ListOfNonBackpropComponents(i)) & vbCr & vbLf
                DLLExemplarEndedFlashes = DLLExemplarEndedFlashes + vbTab + NSBB.getFlashDLLExemplarEnded(ListOfNonBackpropComponents(i)) & vbCr & vbLf
                DLLFireGetReadyFlashes = DLLFireGetReadyFlashes + vbTab + NSBB.getFlashDLLFireGetReady(ListOfNonBackpropComponents(i)) & vbCr & vbLf
                DLLFireIsReadyFlashes = DLLFireIsReadyFlashes + vbTab + NSBB.getFlashDLLFireIsReady(ListOfNonBackpropComponents(i)) & vbCr & vbLf
            End If
        Next i
        ' After the setNext call has been moved, any remaining mention of the criterion name in
        ' InterFlashes is taken as a connection to or from the criterion other than the one from
        ' the output axon. Generation stops, and the function returns False.
        If CriterionName <> "" AndAlso InStr(1, InterFlashes, CriterionName, vbTextCompare) > 0 Then
            MsgBox("The Custom Solution Wizard only supports one incoming connection into the criterion component and zero outgoing connections from the criterion component.  Furthermore the one incoming connection must come from the output axon.  Note: If you have multiple incoming connections, it is usually possible modify your breadboard to create an equivalent breadboard with only one incoming connection.", VB.MsgBoxStyle.Information)
            Exit Function
        End If

        '-- Get global variable flashes and check them for problems
        DLLGlobalVariablesFlashes = NSBB.getFlashDLLGlobalVariables()
        'check DLL global variable to make sure, only a few of them are supported. Don't add another unless you verify your changes don't break code.
        If Not checkDLLGlobalVariablesFlashes(DLLGlobalVariablesFlashes) Then
            Exit Function
        End If

        BackFunctionPrototypes = BackFunctionPrototypes + NSBB.getFunctionPrototypes(ControlName)
        ' Step-size fragments for all gradient components use the order given by
        ' getGradientComponentArrayOrderedByPosition, so index i in both arrays refers to the same
        ' component.
        gradientComponents = getGradientComponentArrayOrderedByPosition(NSBB)
        If gradientComponents Is Nothing Then
            gradientComponentCount = 0
        Else
            ' The count uses both bounds. For an array with bounds 0 to 2 it is 2 - 0 + 1 = 3.
            gradientComponentCount = UBound(gradientComponents) - LBound(gradientComponents) + 1
        End If
        ' ReDim with gradientComponentCount gives gradientComponentCount + 1 slots, indexes 0 to gradientComponentCount, and only 0 to gradientComponentCount - 1 are filled.
        ' With no gradient components both arrays hold one empty slot.
        ReDim BackSetStepSizeForAllComponentsFlashes(gradientComponentCount)
        ReDim BackGetStepSizeForAllComponentsFlashes(gradientComponentCount)
        For i = 0 To gradientComponentCount - 1
            If Not NSBB.send(gradientComponents(i) & ".className()") = "ConjugateGradient" Then
                BackSetDefaultStepSizeDivisorFlashes = BackSetDefaultStepSizeDivisorFlashes & vbCr & vbLf & vbTab & gradientComponents(i) & "->setStepDivisor(exemplars);"
            Else
                If NSBB.send(gradientComponents(i) & ".className()") = "ConjugateGradient" Then
                    BackSetDefaultStepSizeDivisorFlashes = BackSetDefaultStepSizeDivisorFlashes & vbCr & vbLf & vbTab & gradientComponents(i) & "->setStepDivisor(exemplars);"
                Else
                    BackSetDefaultStepSizeDivisorFlashes = BackSetDefaultStepSizeDivisorFlashes & vbCr & vbLf & vbTab & gradientComponents(i) & "->setStepDivisor(1);"
                End If
            End If
            ' These lines refer to newVal and val, which the generated C++ around them must
            ' declare. The four-tab prefix indents them inside that generated body.
            BackSetStepSizeForAllComponentsFlashes(i) = createTabString(4) & gradientComponents(i) & "->setDefaultStepSize(newVal);"
            BackGetStepSizeForAllComponentsFlashes(i) = createTabString(4) & "val = " & gradientComponents(i) & "->defaultStepSize();"
        Next i
        ' Unlike the gradient arrays above, these are sized to exactly NumberOfStepSizes and are
        ' given new bounds only when there is at least one component. With three components,
        ' UBound is 2, so the count is 3 and the indexes run from 0 to 2.
        stepSizeComponents = getStepSizeComponentArrayOrderedByPosition(NSBB)
        If stepSizeComponents Is Nothing Then
            NumberOfStepSizes = 0
        Else
            NumberOfStepSizes = UBound(stepSizeComponents) + 1
            ReDim BackSetStepSizeFlashes(NumberOfStepSizes - 1)
            ReDim BackGetStepSizeFlashes(NumberOfStepSizes - 1)
            For i = 0 To UBound(stepSizeComponents)
                BackSetStepSizeFlashes(i) = createTabString(4) & stepSizeComponents(i) & "->setDefaultStepSize(newVal);"
                BackGetStepSizeFlashes(i) = createTabString(4) & "val = " & stepSizeComponents(i) & "->defaultStepSize();"
            Next i
        End If

        'temporal networks
        NSBB.selectkind("Access", False)
        ' For each selected name, one setTesting(TRUE) line goes to StartTestingFlashes and one
        ' setTesting(FALSE) line goes to EndTestingFlashes, so both fragments list the same
        ' components in the same order.
        NSBB.selectkind("Criterion", True)
        NCInfo = NSBB.getSelection()
        For i = 0 To UBound(NCInfo)
            StartTestingFlashes = StartTestingFlashes + vbTab & NCInfo(i, 0) & "->setTesting(TRUE);" & vbCr & vbLf
            EndTestingFlashes = EndTestingFlashes + vbTab & NCInfo(i, 0) & "->setTesting(FALSE);" & vbCr & vbLf
        Next i

        '-- for axons that are dual names get the set and get rows flashes
        If g_NDMode Or g_TSMode Or g_NSForMatlabMode Then
            ' The parameter fragments below are built only in the g_NDMode, g_TSMode or
            ' g_NSForMatlabMode modes. These same modes later write network.cpp and network.h. The
            ' output row count is taken from the criterion when there is one, and otherwise from
            ' the output axon.
            Call getSetRowsFlashes(SetNumberOfInputsFlashes, BackSetNumberOfInputsFlashes, InputAxonName, 0, 1, "newVal")
            If CriterionName = "" Then
                Call getSetRowsFlashes(SetNumberOfOutputsFlashes, BackSetNumberOfOutputsFlashes, OutputAxonName, 0, 1, "newVal")
            Else
                Call getSetRowsFlashes(SetNumberOfOutputsFlashes, BackSetNumberOfOutputsFlashes, CriterionName, 2, 1, "newVal")
            End If
            ' Hidden layers are indexed by position. Index i of every hidden-layer array refers to
            ' HiddenAxons(i), and NumberOfHiddenLayers is UBound + 1.
            HiddenAxons = getHiddenAxonArrayOrderedByPosition(NSBB)
            If HiddenAxons Is Nothing Then
                NumberOfHiddenLayers = 0
            Else   'need bias variance, beta and rows flashes
                NumberOfHiddenLayers = UBound(HiddenAxons) + 1
                ReDim SetNumberOfHiddenLayerPEsFlashes(NumberOfHiddenLayers - 1)
                ReDim BackSetNumberOfHiddenLayerPEsFlashes(NumberOfHiddenLayers - 1)
                ReDim GetNumberOfHiddenLayerPEsFlashes(NumberOfHiddenLayers - 1)
                ReDim SetHiddenLayerBetaFlashes(NumberOfHiddenLayers - 1)
                ReDim GetHiddenLayerBetaFlashes(NumberOfHiddenLayers - 1)
                ReDim SetHiddenLayerBiasVarianceFlashes(NumberOfHiddenLayers - 1)
                ReDim GetHiddenLayerBiasVarianceFlashes(NumberOfHiddenLayers - 1)
                For i = 0 To UBound(HiddenAxons)
                    ' A hidden axon connected directly to the input, output or criterion axon gets
                    ' no settable PE count. Its forward fragment is empty, and its backprop
                    ' fragment emits "return 6;".
                    If isHiddenAxonConnectedToInputOutputOrCriterionAxon(NSBB, HiddenAxons(i), InputAxonName, OutputAxonName, CriterionName) Then
                        SetNumberOfHiddenLayerPEsFlashes(i) = ""
                        BackSetNumberOfHiddenLayerPEsFlashes(i) = createTabString(2) & "return 6;"
                    Else
                        Call getSetRowsFlashes(SetNumberOfHiddenLayerPEsFlashes(i), BackSetNumberOfHiddenLayerPEsFlashes(i), HiddenAxons(i), 0, 2, "newVal")
                    End If
                    GetNumberOfHiddenLayerPEsFlashes(i) = createTabString(2) & "val = " & CStr(HiddenAxons(i)) & "->rows();"
                    ' Beta can be set and read only on a LinearAxon. For any other hidden axon,
                    ' both the get and the set fragment emit "return 5;". Bias variance is always
                    ' read and written through weightVariance.
                    If NSBB.send(CStr(HiddenAxons(i)) & ".isKindOf(""LinearAxon"")") = True Then
                        SetHiddenLayerBetaFlashes(i) = createTabString(2) & CStr(HiddenAxons(i)) & "->setBeta(newVal);"
                        GetHiddenLayerBetaFlashes(i) = createTabString(2) & "val = " & CStr(HiddenAxons(i)) & "->beta();"
                    Else
                        SetHiddenLayerBetaFlashes(i) = createTabString(2) & "return 5;"
                        GetHiddenLayerBetaFlashes(i) = createTabString(2) & "return 5;"
                    End If
                    SetHiddenLayerBiasVarianceFlashes(i) = createTabString(2) & CStr(HiddenAxons(i)) & "->setWeightVariance(newVal);"
                    GetHiddenLayerBiasVarianceFlashes(i) = createTabString(2) & "val = " & CStr(HiddenAxons(i)) & "->weightVariance();"
                Next i
            End If
            'special flashes for output layer beta
            If NSBB.send(OutputAxonName & ".isKindOf(""LinearAxon"")") = True Then
                ' The output layer follows the same LinearAxon rule as hidden layers, with one tab
                ' of indent instead of two. Its bias variance is always handled through
                ' setWeightVariance and weightVariance on the output axon.
                SetOutpuLayerBetaFlashes = createTabString(1) & OutputAxonName & "->setBeta(newVal);"
                GetOutpuLayerBetaFlashes = createTabString(1) & "val = " & OutputAxonName & "->beta();"
            Else
                SetOutpuLayerBetaFlashes = createTabString(1) & "return 5;"
                GetOutpuLayerBetaFlashes = createTabString(1) & "return 5;"
            End If
            'special flashes for output layer bias variance
            SetOutpuLayerBiasVarianceFlashes = createTabString(1) & OutputAxonName & "->setWeightVariance(newVal);"
            GetOutpuLayerBiasVarianceFlashes = createTabString(1) & "val = " & OutputAxonName & "->weightVariance();"

            'momentums
            momentumComponents = getMomentumArrayOrderedByPosition(NSBB)
            ' Per-component momentum lines follow the order from
            ' getMomentumArrayOrderedByPosition. The ForAllGradientComponents arrays below instead
            ' get one line for each Gradient in the current selection.
            If momentumComponents Is Nothing Then
                NumberOfMomentums = 0
            Else
                NumberOfMomentums = UBound(momentumComponents) + 1
                ReDim BackSetMomentumFlashes(NumberOfMomentums - 1)
                ReDim BackGetMomentumFlashes(NumberOfMomentums - 1)
                For i = 0 To NumberOfMomentums - 1
                    BackSetMomentumFlashes(i) = createTabString(2) & momentumComponents(i) & "->setDefaultMomentum(newVal);"
                    BackGetMomentumFlashes(i) = createTabString(2) & "val = " & momentumComponents(i) & "->getDefaultMomentum();"
                Next i
            End If

            ' The ForAllGradientComponents arrays are given new bounds and filled only when
            ' selectkind reports that Gradients were selected.
            gradientsSelected = NSBB.selectkind("Gradient", False)
            If gradientsSelected Then
                GradientInfo = NSBB.getSelection()
                ReDim BackSetMomentumForAllGradientComponentsFlashes(UBound(GradientInfo))
                ReDim BackGetMomentumForAllGradientComponentsFlashes(UBound(GradientInfo))
                For i = 0 To UBound(GradientInfo)
                    BackSetMomentumForAllGradientComponentsFlashes(i) = createTabString(2) & GradientInfo(i, 0) & "->setDefaultMomentum(newVal);"
                    BackGetMomentumForAllGradientComponentsFlashes(i) = createTabString(2) & "val = " & GradientInfo(i, 0) & "->getDefaultMomentum();"
                Next i
            End If

            ' Temporal-dimension fragments are produced only for a network with a DynamicControl,
            ' that is, when StaticNetwork is False.
            If StaticNetwork = False Then
                SetTemporalDimensionFlashes = getSetTemporalDimensionFlashes(NSBB, 1)
            End If

            tdnnAxons = getTDNNAxonArrayOrderedByPosition(NSBB)
            If tdnnAxons Is Nothing Then
                NumberOfTDNNAxons = 0
            Else
                NumberOfTDNNAxons = UBound(tdnnAxons) + 1
                ReDim SetNumberOfTDNNTapsFlashes(NumberOfTDNNAxons - 1)
                ReDim BackSetNumberOfTDNNTapsFlashes(NumberOfTDNNAxons - 1)
                ReDim GetNumberOfTDNNTapsFlashes(NumberOfTDNNAxons - 1)
                For i = 0 To UBound(tdnnAxons)
                    ' If getSetTapsFlashes fails for any memory axon, the user is told and MakeDLL
                    ' returns False at once. This happens before any support file is deleted or
                    ' any source file is written.
                    If Not getSetTapsFlashes(SetNumberOfTDNNTapsFlashes(i), BackSetNumberOfTDNNTapsFlashes(i), tdnnAxons(i), 2) Then
                        MsgBox("DLLs cannot be generated for networks in which the output of a Memory Axon is not connected to a Synapse.", MsgBoxStyle.Exclamation, APPLICATION_NAME)
                        Return False
                    End If
                    GetNumberOfTDNNTapsFlashes(i) = createTabString(2) & "val = " & CStr(tdnnAxons(i)) & "->taps();"
                Next i
            End If

            'set gradient descent method
            getSetGradientDescentMethodFlashes(NSBB, BackSetGradientDescentMethodFlashes, PreSetGradientDescentMethodFlashes, PostSetGradientDescentMethodFlashes)

            'set output layer transfer function
            GetSetOutputLayerTransferFunctionFlashes()
            ' The transfer-function fragments for the output and hidden layers are generated last
            ' in this mode block, after every layer array above has been sized.
            GetSetHiddenLayerTransferFunctionFlashes()
        End If
        '-- Remove old msvc headers and libraries from the project path
        If Dir(g_ProjectLocationPath & "\msvc60.h") <> "" Then
            ' Support files left in the project folder by an earlier build are deleted first. A
            ' file that the current options do not copy, such as gpuapi.lib in a build without
            ' g_CUDAPro, is therefore not left behind. Dir returns "" when the file is absent.
            Kill(g_ProjectLocationPath & "\msvc60.h")
        End If
        If Dir(g_ProjectLocationPath & "\msvc60.lib") <> "" Then
            Kill(g_ProjectLocationPath & "\msvc60.lib")
        End If
        If Dir(g_ProjectLocationPath & "\msvc.h") <> "" Then
            Kill(g_ProjectLocationPath & "\msvc.h")
        End If
        If Dir(g_ProjectLocationPath & "\msvc.lib") <> "" Then
            Kill(g_ProjectLocationPath & "\msvc.lib")
        End If
        If Dir(g_ProjectLocationPath & "\uuid.lib") <> "" Then
            Kill(g_ProjectLocationPath & "\uuid.lib")
        End If
        If Dir(g_ProjectLocationPath & "\gpuapi.lib") <> "" Then
            Kill(g_ProjectLocationPath & "\gpuapi.lib")
        End If
        If Dir(g_ProjectLocationPath & "\gpuapi_multigpucontrol.lib") <> "" Then
            Kill(g_ProjectLocationPath & "\gpuapi_multigpucontrol.lib")
        End If
        If Dir(g_ProjectLocationPath & "\gpuapi_dll.h") <> "" Then
            Kill(g_ProjectLocationPath & "\gpuapi_dll.h")
        End If
        If Dir(g_ProjectLocationPath & "\prec.h") <> "" Then
            Kill(g_ProjectLocationPath & "\prec.h")
        End If
        If Dir(g_ProjectLocationPath & "\precision_specific_prototypes.h") <> "" Then
            Kill(g_ProjectLocationPath & "\precision_specific_prototypes.h")
        End If
        ' All path arguments and MSVCVersion are filled by getVisualCPPPaths. MSVCVersion alone
        ' then chooses which support files are checked, copied and built against.
        getVisualCPPPaths(binPath1, binPath2, idePath, CPlusPlusPath, IncludePath2, IncludePath3, IncludePath4, LinkPath, LibPath, LibPath2, LibPath3, MSVCVersion)
        CPPLibraryPathName = NSApp.pathFromNS("CodeGen")

        ' The header and library pair for the detected version is checked before anything is
        ' copied, so a missing file stops generation with False rather than part-way through the
        ' copies. Version 71 uses the same 70 files as version 7.
        If MSVCVersion = 6 Then
            If Dir(CPPLibraryPathName & "\msvc60.h") = "" Or Dir(CPPLibraryPathName & "\msvc60.lib") = "" Then
                MsgBox("The msvc60.lib and msvc60.h files could not be found in the directory: " + CPPLibraryPathName + "." + vbCrLf + "These files are necessary for DLL compilation.", vbExclamation, APPLICATION_NAME)
                Return False
            End If
        ElseIf MSVCVersion = 7 Then
            If Dir(CPPLibraryPathName & "\msvc70.h") = "" Or Dir(CPPLibraryPathName & "\msvc70.lib") = "" Then
                MsgBox("The msvc70.lib and msvc70.h files could not be found in the directory: " + CPPLibraryPathName + "." + vbCrLf + "These files are necessary for DLL compilation.", vbExclamation, APPLICATION_NAME)
                Return False
            End If
        ElseIf MSVCVersion = 71 Then
            If Dir(CPPLibraryPathName & "\msvc70.h") = "" Or Dir(CPPLibraryPathName & "\msvc70.lib") = "" Then
                MsgBox("The msvc70.lib and msvc70.h files could not be found in the directory: " + CPPLibraryPathName + "." + vbCrLf + "These files are necessary for DLL compilation.", vbExclamation, APPLICATION_NAME)
                Return False
            End If
        ElseIf MSVCVersion = 8 Then
            If Dir(CPPLibraryPathName & "\msvc80.h") = "" Or Dir(CPPLibraryPathName & "\msvc80.lib") = "" Then
                MsgBox("The msvc80.lib and msvc80.h files could not be found in the directory: " + CPPLibraryPathName + "." + vbCrLf + "These files are necessary for DLL compilation.", vbExclamation, APPLICATION_NAME)
                Return False
            End If
        ElseIf MSVCVersion = 9 Then
            If Dir(CPPLibraryPathName & "\msvc90.h") = "" Or Dir(CPPLibraryPathName & "\msvc90.lib") = "" Then
                MsgBox("The msvc90.lib and msvc90.h files could not be found in the directory: " + CPPLibraryPathName + "." + vbCrLf + "These files are necessary for DLL compilation.", vbExclamation, APPLICATION_NAME)
                Return False
            End If
        ElseIf MSVCVersion = 10 Then
            If Dir(CPPLibraryPathName & "\msvc100.h") = "" Or Dir(CPPLibraryPathName & "\msvc100.lib") = "" Then
                MsgBox("The msvc100.lib and msvc100.h files could not be found in the directory: " + CPPLibraryPathName + "." + vbCrLf + "These files are necessary for DLL compilation.", vbExclamation, APPLICATION_NAME)
                Return False
            End If
        ElseIf MSVCVersion = 11 Then
            If Dir(CPPLibraryPathName & "\msvc110.h") = "" Or Dir(CPPLibraryPathName & "\msvc110.lib") = "" Then
                MsgBox("The msvc110.lib and msvc110.h files could not be found in the directory: " + CPPLibraryPathName + "." + vbCrLf + "These files are necessary for DLL compilation.", vbExclamation, APPLICATION_NAME)
                Return False
            End If
        ElseIf MSVCVersion = 12 Then
            If Dir(CPPLibraryPathName & "\msvc120.h") = "" Or Dir(CPPLibraryPathName & "\msvc120.lib") = "" Then
                MsgBox("The msvc120.lib and msvc120.h files could not be found in the directory: " + CPPLibraryPathName + "." + vbCrLf + "These files are necessary for DLL compilation.", vbExclamation, APPLICATION_NAME)
                Return False
            End If
        ElseIf MSVCVersion = 14 Then
            If Dir(CPPLibraryPathName & "\msvc140.h") = "" Or Dir(CPPLibraryPathName & "\msvc140.lib") = "" Then
                MsgBox("The msvc140.lib and msvc140.h files could not be found in the directory: " + CPPLibraryPathName + "." + vbCrLf + "These files are necessary for DLL compilation.", vbExclamation, APPLICATION_NAME)
                Return False
            End If
        Else
            ' An MSVCVersion outside the listed values stops generation with False.
            MsgBox("Need to add code to check for and copy new versions of the lib and h for the new compiler.", vbExclamation, APPLICATION_NAME)
            Return False
        End If

        ' Each version's files are copied under the fixed names msvc.h and msvc.lib, so the build
        ' steps below name one file pair for every version. From version 9 on, g_CUDAPro picks the
        ' .ch and .clib variants. Versions 11 and later also copy uuid.lib.
        If MSVCVersion = 6 Then
            FileCopy(CPPLibraryPathName & "\msvc60.h", g_ProjectLocationPath & "\msvc.h")
            FileCopy(CPPLibraryPathName & "\msvc60.lib", g_ProjectLocationPath & "\msvc.lib")
        ElseIf MSVCVersion = 7 Then
            FileCopy(CPPLibraryPathName & "\msvc70.h", g_ProjectLocationPath & "\msvc.h")
            FileCopy(CPPLibraryPathName & "\msvc70.lib", g_ProjectLocationPath & "\msvc.lib")
        ElseIf MSVCVersion = 71 Then
            FileCopy(CPPLibraryPathName & "\msvc70.h", g_ProjectLocationPath & "\msvc.h")
            FileCopy(CPPLibraryPathName & "\msvc70.lib", g_ProjectLocationPath & "\msvc.lib")
        ElseIf MSVCVersion = 8 Then
            FileCopy(CPPLibraryPathName & "\msvc80.h", g_ProjectLocationPath & "\msvc.h")
            FileCopy(CPPLibraryPathName & "\msvc80.lib", g_ProjectLocationPath & "\msvc.lib")
        ElseIf MSVCVersion = 9 Then
            If g_CUDAPro Then
                FileCopy(CPPLibraryPathName & "\msvc90.ch", g_ProjectLocationPath & "\msvc.h")
                FileCopy(CPPLibraryPathName & "\msvc90.clib", g_ProjectLocationPath & "\msvc.lib")
            Else
                FileCopy(CPPLibraryPathName & "\msvc90.h", g_ProjectLocationPath & "\msvc.h")
                FileCopy(CPPLibraryPathName & "\msvc90.lib", g_ProjectLocationPath & "\msvc.lib")
            End If
        ElseIf MSVCVersion = 10 Then
            If g_CUDAPro Then
                FileCopy(CPPLibraryPathName & "\msvc100.ch", g_ProjectLocationPath & "\msvc.h")
                FileCopy(CPPLibraryPathName & "\msvc100.clib", g_ProjectLocationPath & "\msvc.lib")
            Else
                FileCopy(CPPLibraryPathName & "\msvc100.h", g_ProjectLocationPath & "\msvc.h")
                FileCopy(CPPLibraryPathName & "\msvc100.lib", g_ProjectLocationPath & "\msvc.lib")
            End If
        ElseIf MSVCVersion = 11 Then
            If g_CUDAPro Then
                FileCopy(CPPLibraryPathName & "\msvc110.ch", g_ProjectLocationPath & "\msvc.h")
                FileCopy(CPPLibraryPathName & "\msvc110.clib", g_ProjectLocationPath & "\msvc.lib")
            Else
                FileCopy(CPPLibraryPathName & "\msvc110.h", g_ProjectLocationPath & "\msvc.h")
                FileCopy(CPPLibraryPathName & "\msvc110.lib", g_ProjectLocationPath & "\msvc.lib")
            End If
            FileCopy(CPPLibraryPathName & "\uuid.lib", g_ProjectLocationPath & "\uuid.lib")
        ElseIf MSVCVersion = 12 Then
            If g_CUDAPro Then
                FileCopy(CPPLibraryPathName & "\msvc120.ch", g_ProjectLocationPath & "\msvc.h")
                FileCopy(CPPLibraryPathName & "\msvc120.clib", g_ProjectLocationPath & "\msvc.lib")
            Else
                FileCopy(CPPLibraryPathName & "\msvc120.h", g_ProjectLocationPath & "\msvc.h")
                FileCopy(CPPLibraryPathName & "\msvc120.lib", g_ProjectLocationPath & "\msvc.lib")
            End If
            FileCopy(CPPLibraryPathName & "\uuid.lib", g_ProjectLocationPath & "\uuid.lib")
        ElseIf MSVCVersion = 14 Then
            If g_CUDAPro Then
                FileCopy(CPPLibraryPathName & "\msvc140.ch", g_ProjectLocationPath & "\msvc.h")
                FileCopy(CPPLibraryPathName & "\msvc140.clib", g_ProjectLocationPath & "\msvc.lib")
            Else
                FileCopy(CPPLibraryPathName & "\msvc140.h", g_ProjectLocationPath & "\msvc.h")
                FileCopy(CPPLibraryPathName & "\msvc140.lib", g_ProjectLocationPath & "\msvc.lib")
            End If
            FileCopy(CPPLibraryPathName & "\uuid.lib", g_ProjectLocationPath & "\uuid.lib")
        End If
        ' For g_CUDAPro builds with versions 9 and 10, uuid.lib is copied here, because the
        ' version branches above copy it only for 11 and later.
        If g_CUDAPro And g_VisualCPPVersion >= 9 Then
            If MSVCVersion < 11 Then
                FileCopy(CPPLibraryPathName & "\uuid.lib", g_ProjectLocationPath & "\uuid.lib")
            End If
            ' gpuLibraries below adds these two libraries to the batch link line.
            FileCopy(CPPLibraryPathName & "\gpuapi.lib", g_ProjectLocationPath & "\gpuapi.lib")
            FileCopy(CPPLibraryPathName & "\gpuapi_multigpucontrol.lib", g_ProjectLocationPath & "\gpuapi_multigpucontrol.lib")
            FileCopy(CPPLibraryPathName & "\gpuapi_dll.h", g_ProjectLocationPath & "\gpuapi_dll.h")
            FileCopy(CPPLibraryPathName & "\prec.h", g_ProjectLocationPath & "\prec.h")
            FileCopy(CPPLibraryPathName & "\precision_specific_prototypes.h", g_ProjectLocationPath & "\precision_specific_prototypes.h")
        End If
        ' spromeps.lib is handled only when both g_NDMode and g_DeveloperPro are set. Any old copy
        ' is deleted first, and a missing source file stops generation with False.
        If g_NDMode And g_DeveloperPro Then
            If Dir(g_ProjectLocationPath & "\spromeps.lib") <> "" Then
                Kill(g_ProjectLocationPath & "\spromeps.lib")
            End If
            If Dir(CPPLibraryPathName & "\spromeps.lib") = "" Then
                MsgBox("The spromeps.lib file could not be found in the directory: " + CPPLibraryPathName + "." + vbCrLf + "This file is necessary for DLL compilation.", vbExclamation, APPLICATION_NAME)
                Return False
            End If
            FileCopy(CPPLibraryPathName & "\spromeps.lib", g_ProjectLocationPath & "\spromeps.lib")
        End If

        'save code to disk
        mainCode()
        ' Source files are written only now, after every fragment field has been filled and the
        ' support files are in place. The learning, network and NDCP/NDRK writers run under the
        ' same conditions that add learn.cpp, network.cpp and NDCP/NDRK compile lines to the batch
        ' file below.
        RecallCode()
        RecallHCode()
        If g_OverallNetworkType = NetworkTypeEnum.ntLearning Then
            LearnCode()
            LearnHCode()
        End If
        If g_NDMode Or g_TSMode Or g_NSForMatlabMode Then
            NetworkCode()
            NetworkHCode()
        End If
        If g_NDMode And g_DeveloperPro Then
            NDCopyProtectionCode()
            NDCopyProtectionhCode()
            SpromepshCode()
            NDRegistryKeyCode()
            NDRegistryKeyhCode()
        End If
        StatusText.Text = "Building DLL..."
        ' Make compile line from compile line template.
        If g_DemoMode Then      'Demo, MLP or MLPTD
            ' Demo mode uses fixed DemoMLP names. Otherwise each name is BBName plus an extension
            ' inside double quotes, so that a name with spaces stays one argument on the command
            ' lines. For example, the source file becomes "Breadboard1.cpp" with the quotes
            ' included.
            DLLSourceFile = "DemoMLP.cpp"
            DLLObjFile = "DemoMLP.obj"
            DLLExpFile = "DemoMLP.exp"
            DLLLibFile = "DemoMLP.lib"
        Else
            DLLSourceFile = """" & BBName & "cpp" & """"
            DLLObjFile = """" & BBName & "obj" & """"
            DLLExpFile = """" & BBName & "exp" & """"
            DLLLibFile = """" & BBName & "lib" & """"
        End If
        If MSVCVersion >= 14 Then
            ' Version 14 and later build through MSBuild. The executable, its config, a project
            ' chosen by g_CUDAPro or network type, and a solution are copied in under the fixed
            ' name Win32Project1. The source is also copied to Breadboard1.cpp when BBName differs
            ' from "Breadboard1.".
            FileCopy(g_CSWPath & "\ProjectShells\MSBuild.exe", g_ProjectLocationPath & "\MSBuild.exe")
            FileCopy(g_CSWPath & "\ProjectShells\MSBuild.exe.config", g_ProjectLocationPath & "\MSBuild.exe.config")
            If g_CUDAPro Then
                FileCopy(g_CSWPath & "\ProjectShells\VCPP14Project1-CUDA.vcxproj", g_ProjectLocationPath & "\Win32Project1.vcxproj")
            ElseIf g_OverallNetworkType = NetworkTypeEnum.ntLearning Then
                FileCopy(g_CSWPath & "\ProjectShells\VCPP14Project1.vcxproj", g_ProjectLocationPath & "\Win32Project1.vcxproj")
            Else
                FileCopy(g_CSWPath & "\ProjectShells\VCPP14Project1-Recall.vcxproj", g_ProjectLocationPath & "\Win32Project1.vcxproj")
            End If
            FileCopy(g_CSWPath & "\ProjectShells\VCPP14Project1.sln", g_ProjectLocationPath & "\Win32Project1.sln")
            If BBName <> "Breadboard1." Then
                FileCopy(g_ProjectLocationPath & "\" & BBName & "cpp", g_ProjectLocationPath & "\Breadboard1.cpp")
            End If
        Else 'earlier compilers build with a batch file
            ' Older compilers build through build.bat, which is overwritten on each run. The batch
            ' file first switches to the project drive using the first two characters of the path,
            ' for example "C:". This is needed because cd alone does not change the drive in cmd.
            myStream = New System.IO.StreamWriter(g_ProjectLocationPath & "\build.bat", False)
            DriveString = g_ProjectLocationPath.Substring(0, 2)
            myStream.WriteLine(DriveString)
            myStream.WriteLine("cd """ & g_ProjectLocationPath & "\""")
            ' IIf keeps a leading ";" out of PATH when binPath1 is empty. This PATH applies
            ' only for the run of the batch file.
            myStream.WriteLine("set path=" + binPath1 + IIf(binPath1 = "", "", ";") + binPath2 + ";" + idePath + ";")
            ' /c compiles each source to its own .obj without linking, so that a single link line
            ' can combine them. /MD is added when g_LinkRuntimeDynamically is set.
            If g_LinkRuntimeDynamically Then
                compileSwitches = " /MD /c "
            Else
                compileSwitches = " /c "
            End If
            ' Only the main source and the NDCP and NDRK sources get IncludePath3 and
            ' IncludePath4, and only when g_NDMode and g_DeveloperPro are both set.
            If g_NDMode And g_DeveloperPro Then
                myStream.WriteLine(CPlusPlusPath & compileSwitches & DLLSourceFile & " /I " & IncludePath2 & " /I " & IncludePath3 & " /I " & IncludePath4)
            Else
                myStream.WriteLine(CPlusPlusPath & compileSwitches & DLLSourceFile & " /I " & IncludePath2)
            End If
            myStream.WriteLine(CPlusPlusPath & compileSwitches & "recall.cpp /I " & IncludePath2)
            If g_OverallNetworkType = NetworkTypeEnum.ntLearning Then
                myStream.WriteLine(CPlusPlusPath & compileSwitches & "learn.cpp /I " & IncludePath2)
            End If
            If g_NDMode Or g_TSMode Or g_NSForMatlabMode Then
                myStream.WriteLine(CPlusPlusPath & compileSwitches & "network.cpp /I " & IncludePath2)
            End If
            If g_NDMode And g_DeveloperPro Then
                myStream.WriteLine(CPlusPlusPath & compileSwitches & "NDCP.cpp /I " & IncludePath2 & " /I " & IncludePath3 & " /I " & IncludePath4)
                myStream.WriteLine(CPlusPlusPath & compileSwitches & "NDRK.cpp /I " & IncludePath2 & " /I " & IncludePath3 & " /I " & IncludePath4)
            End If
            ' LibFiles is the quoted Lib folder under g_CSWPath, and it is the last /LIBPATH on
            ' every link line below.
            LibFiles = """" & g_CSWPath & "\Lib" & """"
            If g_CUDAPro And g_VisualCPPVersion >= 9 Then
                gpuLibraries = "gpuapi.lib gpuapi_multigpucontrol.lib "
            Else
                gpuLibraries = ""
            End If
            ' Only learning networks choose the link line by mode. A network that is not a
            ' learning network links just the main object, recall.obj, msvc.lib and any GPU
            ' libraries.
            If g_OverallNetworkType = NetworkTypeEnum.ntLearning Then
                If g_NDMode And g_DeveloperPro Then
                    ' When gpuLibraries is set it ends with a space, so "/LIBPATH" still starts a new
                    ' argument whether gpuLibraries is empty or not. LIBC.lib is kept out of this
                    ' link.
                    myStream.WriteLine(LinkPath & " /dll " + DLLObjFile + " recall.obj learn.obj network.obj NDCP.obj NDRK.obj msvc.lib " + gpuLibraries + "spromeps.lib wsock32.lib /LIBPATH:" & LibPath & " /LIBPATH:" & LibPath2 & " /LIBPATH:" & LibPath3 & " /LIBPATH:" & LibFiles & " /NODEFAULTLIB:LIBC.lib")
                ElseIf g_NDMode Or g_TSMode Or g_NSForMatlabMode Then
                    myStream.WriteLine(LinkPath & " /dll " + DLLObjFile + " recall.obj learn.obj network.obj msvc.lib " + gpuLibraries + "/LIBPATH:" & LibPath & " /LIBPATH:" & LibFiles)
                Else
                    myStream.WriteLine(LinkPath & " /dll " + DLLObjFile + " recall.obj learn.obj msvc.lib " + gpuLibraries + "/LIBPATH:" & LibPath & " /LIBPATH:" & LibFiles)
                End If
            Else
                myStream.WriteLine(LinkPath & " /dll " + DLLObjFile + " recall.obj msvc.lib " + gpuLibraries + "/LIBPATH:" & LibPath & " /LIBPATH:" & LibFiles)
            End If
            ' @echo off comes after the compile and link lines, so those commands are echoed and
            ' the clean-up deletes are not. Object, .exp and .lib intermediates are always
            ' deleted.
            myStream.WriteLine("@echo off")
            myStream.WriteLine("del " + DLLExpFile)
            myStream.WriteLine("del " + DLLObjFile)
            myStream.WriteLine("del " + DLLLibFile)
            myStream.WriteLine("del recall.obj")
            If g_OverallNetworkType = NetworkTypeEnum.ntLearning Then
                myStream.WriteLine("del learn.obj")
            End If
            If g_NDMode Or g_TSMode Or g_NSForMatlabMode Then
                myStream.WriteLine("del network.obj")
            End If
            If g_NDMode And g_DeveloperPro Then
                myStream.WriteLine("del NDCP.obj")
                myStream.WriteLine("del NDRK.obj")
            End If
            ' The batch file deletes sources, headers and copied libraries only when neither
            ' g_TestMode nor g_LeaveSourceCode is set. uuid.lib is deleted for g_CUDAPro builds
            ' with g_VisualCPPVersion 9 or later, and for other builds with 11 or later.
            If Not g_TestMode And Not g_LeaveSourceCode Then
                myStream.WriteLine("del msvc.h")
                myStream.WriteLine("del msvc.lib")
                If g_CUDAPro And g_VisualCPPVersion >= 9 Then
                    myStream.WriteLine("del gpuapi_multigpucontrol.lib")
                    myStream.WriteLine("del gpuapi_dll.h")
                    myStream.WriteLine("del prec.h")
                    myStream.WriteLine("del precision_specific_prototypes.h")
                    myStream.WriteLine("del gpuapi.lib")
                    myStream.WriteLine("del uuid.lib")
                End If
                If Not g_CUDAPro And g_VisualCPPVersion >= 11 Then
                    myStream.WriteLine("del uuid.lib")
                End If
                myStream.WriteLine("del " + DLLSourceFile)
                myStream.WriteLine("del recall.cpp")
                myStream.WriteLine("del recall.h")
                If g_OverallNetworkType = NetworkTypeEnum.ntLearning Then
                    myStream.WriteLine("del learn.cpp")
                    myStream.WriteLine("del learn.h")
                End If
                If g_NDMode Or g_TSMode Or g_NSForMatlabMode Then
                    myStream.WriteLine("del network.cpp")
                    myStream.WriteLine("del network.h")
                End If
                If g_NDMode And g_DeveloperPro Then
                    myStream.WriteLine("del NDCP.cpp")
                    myStream.WriteLine("del NDCP.h")
                    myStream.WriteLine("del Spromeps.h")
                    myStream.WriteLine("del spromeps.lib")
                    myStream.WriteLine("del NDRK.cpp")
                    myStream.WriteLine("del NDRK.h")
                End If
            End If
            ' Close flushes build.bat to disk before Shell runs it below.
            myStream.Close()
        End If

        'build DLL (with MSBuild for version 14 or later, otherwise with the batch file)
        If getSystemPath(systemPathName) Then
            ' If the System directory cannot be found, the user is told and control jumps to
            ' errhand. That returns False and deletes the generated sources unless
            ' g_LeaveSourceCode is set.
            BBCPPitem = systemPathName & "\cmd.exe"
        Else
            MsgBox("Error finding path to the System directory.", vbExclamation)
            GoTo errhand
        End If
        ' Both commands are fully quoted paths, for example "<project>\MSBuild.exe"
        ' "<project>\Win32Project1.sln", so spaces in the project path do not split the arguments.
        If MSVCVersion >= 14 Then
            buildCommand = """" + g_ProjectLocationPath + "\MSBuild.exe"" """ + g_ProjectLocationPath + "\Win32Project1.sln"""
        Else
            buildCommand = """" + g_ProjectLocationPath + "\build.bat"""
        End If
        If buildCommand = "" Then
            MsgBox("Path too long.", vbExclamation, APPLICATION_NAME)
        Else
            If Not g_DebugMode Then
                ' The third argument, True, makes Shell wait until the build process exits. The
                ' DLL copy and the deletions below therefore act on the finished build output.
                ' MinimizedNoFocus keeps the console window from taking focus.
                Shell(buildCommand, VB.AppWinStyle.MinimizedNoFocus, True)
            Else
                Shell(buildCommand, VB.AppWinStyle.MinimizedNoFocus, True)
            End If
            If MSVCVersion >= 14 Then
                ' The MSBuild output is always Win32Project1.dll under x64\Release, and it is
                ' copied to <project>\<BBName>dll, for example Breadboard1.dll. If the build
                ' produced no DLL, FileCopy raises an error, and that error goes to errhand when
                ' the trap is armed.
                FileCopy(g_ProjectLocationPath + x64String + "\Release\Win32Project1.dll", g_ProjectLocationPath & "\" & BBName & "dll")
                If Not g_TestMode And Not g_DebugMode And Not g_LeaveSourceCode Then
                    deleteSourceFiles()
                End If
            Else
                ' On the batch path the batch file has already deleted its own intermediates and
                ' sources, so only build.bat is removed here.
                If Not g_TestMode And Not g_DebugMode And Not g_LeaveSourceCode Then
                    deleteFile(g_ProjectLocationPath + "\build.bat")
                End If
            End If

            'close cloned BB
            NSBB.flashConclude()
            ' The breadboard is closed, and g_BBClosed records that. The user's breadboard is
            ' reopened from BBPathName only outside demo mode, when a path is known and the wizard
            ' did not start from a breadboard that was already open.
            NSApp.closeBreadboard()
            g_BBClosed = True
            NSApp.setCswMode(False)
            If Not g_DemoMode AndAlso (BBPathName <> "" And g_ExistingBreadboardOpened = False) Then
                NSApp.restore()
                NSApp.openBreadboard(BBPathName)
                ActivateApplication(APPLICATION_NAME)
            End If

            'return True with a successful compile
            Return True
        End If

        'return False if there were any errors
errhand:
        ' Reached through the error trap, through the GoTo after a failed system-path lookup, and
        ' by falling through the empty-command branch. The result is set by assignment to the
        ' function name because execution continues to End Function.
        MakeDLL = False
        ' Unlike the success path, this deletion ignores g_TestMode and g_DebugMode. Only
        ' g_LeaveSourceCode keeps the generated sources here.
        If g_LeaveSourceCode = False Then deleteSourceFiles()

        'the following line must be the last line of the error handling
        On Error GoTo 0

    End Function


End Class
