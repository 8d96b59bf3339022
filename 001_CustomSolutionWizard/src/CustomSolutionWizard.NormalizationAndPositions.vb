' Builds generated source-text fragments and ordered component lists by making late-bound calls
' such as selectkind, getSelection and send on the object passed as BB, and on NSBB. The
' update-method and normalization helpers turn settings into a numeric code or into tab-indented
' assignment lines. Each position getter changes the current selection, then hands it to
' getComponentArrayOrderedByPosition, which orders rows with sortArrayRowsGivenSortColumn and
' findEndingCommonRowInArray. getSetRowsFlashes starts setRowsFlashesRecursion, which walks
' connected components and appends lines to a forward string and a backward string that the caller
' owns.
Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 0, 1 or 2. Selecting any ConjugateGradient component, or having an empty
    ''' ControlBackpropName, gives 1. Otherwise a nonzero custom() reply gives 2 whatever batch()
    ''' says, a nonzero batch() reply gives 1, and two zero replies give 0.
    ''' </summary>
    Public Function getUpdateMethod(ByRef BB As Object) As Integer
        'GET UPDATE METHOD
        If BB.selectkind("ConjugateGradient", False) = True Then
            getUpdateMethod = 1
        ElseIf ControlBackpropName = "" Then
            getUpdateMethod = 1
        Else
            Dim isBatchMode As Integer
            Dim isCustomMode As Integer
            ' Both replies are read before testing, so custom() decides first and batch() only
            ' matters when custom() is 0.
            isBatchMode = BB.send(ControlBackpropName + ".batch()")
            isCustomMode = BB.send(ControlBackpropName + ".custom()")
            If isCustomMode = 0 Then
                If isBatchMode = 0 Then
                    getUpdateMethod = 0
                Else
                    getUpdateMethod = 1
                End If
            Else
                getUpdateMethod = 2
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads the input settings from nameOfInputAxon under "Pre-Activity" and the output settings
    ''' from nameOfCriterionAxon under "Desired Signal", then writes eight assignment lines in a
    ''' fixed order. Lines are joined by vbCrLf, and the result has no leading or trailing line
    ''' break.
    ''' </summary>
    Public Function getNormalizationInitializationFlashes(ByRef BB As Object, ByRef nameOfInputAxon As String, ByRef nameOfCriterionAxon As String, ByRef numberOfTabs As Integer) As String
        Dim inputNormMin As Double
        Dim inputNormMax As Double
        Dim autoComputeInputNormCoeff As Boolean
        Dim normalizeInputByChannel As Boolean
        ' getNormalizationSettings fills the four locals through ByRef, so they must be declared
        ' before this call.
        getNormalizationSettings(inputNormMin, inputNormMax, autoComputeInputNormCoeff, normalizeInputByChannel, BB, nameOfInputAxon, "Pre-Activity")
        Dim outputNormMin As Double
        Dim outputNormMax As Double
        Dim autoComputeOutputNormCoeff As Boolean
        Dim normalizeOutputByChannel As Boolean
        getNormalizationSettings(outputNormMin, outputNormMax, autoComputeOutputNormCoeff, normalizeOutputByChannel, BB, nameOfCriterionAxon, "Desired Signal")
        ' Every line gets numberOfTabs leading tabs.
        Dim tabString As String = createTabString(numberOfTabs)
        Dim initializationFlashes As String = ""
        ' An input minimum of -1 formats as -1.000000000000000E+00, giving the line
        ' m_fInputNormMin = -1.000000000000000E+00;. Format follows the current culture's decimal
        ' separator, so the text passes through ConvertCommaToDecimal before it is written.
        initializationFlashes = initializationFlashes & tabString & "m_fInputNormMin = " & ConvertCommaToDecimal(Format(inputNormMin, "0.000000000000000E+00")) & ";"
        initializationFlashes = initializationFlashes & vbCrLf & tabString & "m_fInputNormMax = " & ConvertCommaToDecimal(Format(inputNormMax, "0.000000000000000E+00")) & ";"
        ' Booleans are written as the lowercase literals true and false rather than through VB's
        ' True/False text.
        If autoComputeInputNormCoeff = True Then
            initializationFlashes = initializationFlashes & vbCrLf & tabString & "m_bAutoComputeInputNormCoeff = true;"
        Else
            initializationFlashes = initializationFlashes & vbCrLf & tabString & "m_bAutoComputeInputNormCoeff = false;"
        End If
        If normalizeInputByChannel = True Then
            initializationFlashes = initializationFlashes & vbCrLf & tabString & "m_bNormalizeInputByChannel = true;"
        Else
            initializationFlashes = initializationFlashes & vbCrLf & tabString & "m_bNormalizeInputByChannel = false;"
        End If
        initializationFlashes = initializationFlashes & vbCrLf & tabString & "m_fOutputNormMin = " & ConvertCommaToDecimal(Format(outputNormMin, "0.000000000000000E+00")) & ";"
        initializationFlashes = initializationFlashes & vbCrLf & tabString & "m_fOutputNormMax = " & ConvertCommaToDecimal(Format(outputNormMax, "0.000000000000000E+00")) & ";"
        If autoComputeOutputNormCoeff = True Then
            initializationFlashes = initializationFlashes & vbCrLf & tabString & "m_bAutoComputeOutputNormCoeff = true;"
        Else
            initializationFlashes = initializationFlashes & vbCrLf & tabString & "m_bAutoComputeOutputNormCoeff = false;"
        End If
        If normalizeOutputByChannel = True Then
            initializationFlashes = initializationFlashes & vbCrLf & tabString & "m_bNormalizeOutputByChannel = true;"
        Else
            initializationFlashes = initializationFlashes & vbCrLf & tabString & "m_bNormalizeOutputByChannel = false;"
        End If
        getNormalizationInitializationFlashes = initializationFlashes
    End Function

    ''' <summary>
    ''' Has no declared return type, so it returns Object. A count of 3 gives three Chr(9)
    ''' characters, and a count of 0 or less skips the loop and returns an empty string.
    ''' </summary>
    Public Function createTabString(ByRef numberOfTabs As Integer)
        'CREATES N TAB CHARACTERS
        Dim N As Integer
        Dim tabString As Object = ""
        For N = 1 To numberOfTabs
            tabString = tabString & Chr(9)
        Next N
        createTabString = tabString
    End Function

    ''' <summary>
    ''' Returns False and shows the message once, at the first "=" found anywhere in flashString. An
    ''' empty string or one with no "=" returns True and shows nothing.
    ''' </summary>
    Public Function checkDLLGlobalVariablesFlashes(ByRef flashString As String) As Boolean
        Dim continueCreatingDLL As Boolean = True
        Dim N As Integer
        For N = 1 To Len(flashString)
            If Mid(flashString, N, 1) = "=" Then
                'THERE ARE GLOBAL VARIABLE INITIALIZATIONS WITHIN THE DLL (OUTSIDE OF ALLOC)
                'TELL THE USER THAT THIS IS WHAT IS CAUSING THE COMPILER ERRORS
                'AND THAT ITS NOT AN EASY FIX
                continueCreatingDLL = False
                MsgBox("The chosen CaldeNex breadboard contains DLLs used to override one or more CaldeNex components. Global variables declared in these DLLs can only be initialized within the alloc function of the corresponding DLL.  Please edit the DLL source code to correct this problem then try running the Custom Solution Wizard again.", MsgBoxStyle.Information)
                ' Stops after the first match, so several "=" characters still produce only one
                ' message box.
                Exit For
            End If
        Next N
        checkDLLGlobalVariablesFlashes = continueCreatingDLL
    End Function

    ''' <summary>
    ''' Selecting the Gradient kind replaces the current selection, which later selection-based
    ''' calls will see. Returns a one-dimensional String array of names in position order, or
    ''' Nothing when nothing is selected, so callers must test for Nothing.
    ''' </summary>
    Public Function getGradientComponentArrayOrderedByPosition(ByRef BB As Object)
        BB.selectkind("Gradient", False)
        Dim SelArray As Object = BB.getSelection
        Dim returnArray As Object
        If UBound(SelArray) >= 0 Then
            Dim GradientArray As Object = getComponentArrayOrderedByPosition(BB, SelArray)
            Dim stringArray(UBound(GradientArray)) As String
            Dim N As Integer
            For N = 0 To UBound(GradientArray)
                ' Column LBound(...,2), which is 0 here, holds the component name. The bottom and
                ' left columns are dropped.
                stringArray(N) = GradientArray(N, LBound(GradientArray, 2))
            Next N
            returnArray = stringArray
        Else
            returnArray = Nothing
        End If
        getGradientComponentArrayOrderedByPosition = returnArray
    End Function

    ''' <summary>
    ''' Starts from every Axon-kind component and removes Criterion and BackAxon kinds and the two
    ''' named input and output axons, leaving only axons between them. It returns Nothing when none
    ''' remain.
    ''' </summary>
    Public Function getHiddenAxonArrayOrderedByPosition(ByRef BB As Object)
        'GETS HIDDEN AXONS ON A PER LAYER BASIS (THAT IS WHY THE INPUT GETS DESELECTED)
        BB.selectkind("Axon", False)
        BB.deselectkind("Criterion")
        BB.deselectkind("BackAxon")
        BB.Deselect(InputAxonName)
        BB.Deselect(OutputAxonName)
        Dim SelArray As Object = BB.getSelection
        Dim returnArray As Object
        If UBound(SelArray) >= 0 Then
            Dim AxonArray As Object = getComponentArrayOrderedByPosition(BB, SelArray)
            Dim stringArray(UBound(AxonArray)) As String
            Dim N As Integer
            For N = 0 To UBound(AxonArray)
                stringArray(N) = AxonArray(N, LBound(AxonArray, 2))
            Next N
            returnArray = stringArray
        Else
            returnArray = Nothing
        End If
        getHiddenAxonArrayOrderedByPosition = returnArray
    End Function

    ''' <summary>
    ''' Builds rows of (name, bottom, left), sorts all rows by bottom, then re-sorts each run of
    ''' equal bottoms by left. Both orders ascend. For example, A(50,30), B(50,10) and C(20,5)
    ''' become C, A, B after the first sort and C, B, A after the second. componentArray is read as
    ''' two-dimensional, with the name in column 0.
    ''' </summary>
    Public Function getComponentArrayOrderedByPosition(ByRef BB As Object, ByRef componentArray As Object)
        'THIS FUNCTION RETURNS THE COMPONENT ARRAY PASSED TO IT SORTED FIRST BY
        'BOTTOM POSITION THEN BY LEFT POSITION.

        'DETERMINE THE POSITION OF EACH COMPONENT
        Dim N As Integer
        Dim positionArray(UBound(componentArray), 2) As String
        For N = 0 To UBound(componentArray)
            positionArray(N, 0) = componentArray(N, 0)
            ' The position replies are stored as strings and converted back with CDbl during
            ' sorting, so each must be numeric text.
            positionArray(N, 1) = BB.send(componentArray(N, 0) & ".bottom()")
            positionArray(N, 2) = BB.send(componentArray(N, 0) & ".left()")
        Next N
        Call sortArrayRowsGivenSortColumn(positionArray, 1)
        Dim startingRow As Integer
        Dim endingRow As Integer
        startingRow = LBound(positionArray)
        ' Each pass sorts one run of rows that share the same bottom. When a run ends at the last
        ' row, startingRow passes UBound and the loop stops. A lone final row needs no sorting.
        Do
            endingRow = findEndingCommonRowInArray(positionArray, startingRow, 1)
            ' A run of one row has endingRow equal to startingRow, so it is not sorted.
            If endingRow - startingRow > 0 Then 'IF SORTING IS REQUIRED
                Call sortArrayRowsGivenSortColumn(positionArray, 2, startingRow, endingRow)
            End If
            startingRow = endingRow + 1
        Loop Until startingRow >= UBound(positionArray)
        getComponentArrayOrderedByPosition = positionArray
    End Function

    ''' <summary>
    ''' Returns the last index of the run of equal values in aColumn that begins at startingRow.
    ''' With values 10, 10, 20 and startingRow 0 it returns 1. The cells are compared as Double.
    ''' </summary>
    Public Function findEndingCommonRowInArray(ByRef anArray As Object, ByRef startingRow As Integer, ByRef aColumn As Integer) As Integer
        Dim commonColumnVal As Double
        Dim N As Integer

        ' This early exit keeps the loop from starting past the end and returns UBound for the
        ' final row.
        If startingRow >= UBound(anArray) Then
            findEndingCommonRowInArray = UBound(anArray)
            Exit Function
        End If
        commonColumnVal = anArray(startingRow, aColumn)
        For N = startingRow + 1 To UBound(anArray)
            If anArray(N, aColumn) <> commonColumnVal Then
                Exit For
            End If
        Next N
        ' If no differing value is found, the For loop leaves N at UBound+1, so N-1 still gives
        ' UBound.
        findEndingCommonRowInArray = N - 1
    End Function

    ''' <summary>
    ''' Performs an in-place bubble sort over rows startingRow to endingRow, comparing CDbl values
    ''' of sortColumn and swapping whole rows. Values of -1 mean the whole first dimension. Only
    ''' strictly greater values swap, so rows with equal keys keep their order, and the second pass
    ''' in getComponentArrayOrderedByPosition relies on this.
    ''' </summary>
    Public Sub sortArrayRowsGivenSortColumn(ByRef anArray(,) As String, ByVal sortColumn As Integer, Optional ByVal startingRow As Integer = -1, Optional ByVal endingRow As Integer = -1)
        'THE 2 DIMENSIONAL ARRAY PASSED IT IS SORTED BY ROW ACCORDING TO THE NUMERIC
        'VALUES IN A SPECIFIED COLUMN
        If startingRow < 0 Then
            startingRow = LBound(anArray)
        End If
        If endingRow < 0 Then
            endingRow = UBound(anArray)
        End If
        Dim N As Integer
        Dim M As Integer
        ' After each outer pass the largest remaining key has bubbled to index N, so the inner
        ' loop shrinks by one each time.
        For N = endingRow To startingRow Step -1
            For M = startingRow + 1 To N
                If CDbl(anArray(M - 1, sortColumn)) > CDbl(anArray(M, sortColumn)) Then
                    Dim Q As Integer
                    Dim tempVariable As Object
                    ' Every column is swapped, so the name and its position values stay together
                    ' in one row.
                    For Q = LBound(anArray, 2) To UBound(anArray, 2)
                        tempVariable = anArray(M - 1, Q)
                        anArray(M - 1, Q) = anArray(M, Q)
                        anArray(M, Q) = tempVariable
                    Next Q
                End If
            Next M
        Next N
    End Sub

    ''' <summary>
    ''' Uses the same select, order and name-extraction steps as the Gradient getter, but for the
    ''' Step kind, and it also replaces the current selection.
    ''' </summary>
    Public Function getStepSizeComponentArrayOrderedByPosition(ByRef BB As Object)
        BB.selectkind("Step", False)
        Dim SelArray As Object = BB.getSelection
        Dim returnArray As Object
        If UBound(SelArray) >= 0 Then
            Dim MasterStepSizeArray As Object = getComponentArrayOrderedByPosition(BB, SelArray)
            Dim stringArray(UBound(MasterStepSizeArray)) As String
            Dim N As Integer
            For N = 0 To UBound(MasterStepSizeArray)
                stringArray(N) = MasterStepSizeArray(N, LBound(MasterStepSizeArray, 2))
            Next N
            returnArray = stringArray
        Else
            returnArray = Nothing
        End If
        getStepSizeComponentArrayOrderedByPosition = returnArray
    End Function

    ''' <summary>
    ''' Both output strings are reset here, so results from earlier calls are discarded. A mode
    ''' other than 0, 1 or 2 matches no case and returns two empty strings.
    ''' </summary>
    Public Sub getSetRowsFlashes(ByRef setRowsFlashes As String, ByRef backSetRowsFlashes As String, ByRef componentName As String, ByRef mode As Integer, ByRef numberOfTabs As Integer, ByRef newValVariableName As String)
        'THIS FUNCTION RECURSIVELY STEPS THROUGH THE SPECIFIED COMPONENT AND ALL CONNECTED COMPONENTS GENERATING SETROWS
        'FLASHES FOR EACH COMPONENT

        Dim tabString As String = createTabString(numberOfTabs)
        setRowsFlashes = ""
        backSetRowsFlashes = ""
        Dim previousComponentName As String
        Dim nextModeSetting As Boolean
        Dim bypassComponentNameFlashesFlag As Boolean
        Select Case mode
            Case 0 'PASSES GOING IN THE FORWARD DIRECTION THEN IN THE BACKWARD DIRECTION
                previousComponentName = ""
                nextModeSetting = True
                bypassComponentNameFlashesFlag = False
                Call setRowsFlashesRecursion(setRowsFlashes, backSetRowsFlashes, componentName, previousComponentName, nextModeSetting, bypassComponentNameFlashesFlag, tabString, newValVariableName)
                previousComponentName = ""
                ' The second pass starts from the same component with bypass set, so that
                ' component's own lines, already added by the forward pass, are not added again.
                ' Components reached later are called with bypass False.
                bypassComponentNameFlashesFlag = True
                nextModeSetting = False
                Call setRowsFlashesRecursion(setRowsFlashes, backSetRowsFlashes, componentName, previousComponentName, nextModeSetting, bypassComponentNameFlashesFlag, tabString, newValVariableName)
            Case 1 'PASSES GOING IN THE FORWARD DIRECTION ONLY
                previousComponentName = ""
                nextModeSetting = True
                bypassComponentNameFlashesFlag = False
                setRowsFlashesRecursion(setRowsFlashes, backSetRowsFlashes, componentName, previousComponentName, nextModeSetting, bypassComponentNameFlashesFlag, tabString, newValVariableName)
            Case 2 'PASSES GOING IN THE BACKWARD DIRECTION ONLY
                previousComponentName = ""
                nextModeSetting = False
                bypassComponentNameFlashesFlag = False
                setRowsFlashesRecursion(setRowsFlashes, backSetRowsFlashes, componentName, previousComponentName, nextModeSetting, bypassComponentNameFlashesFlag, tabString, newValVariableName)
        End Select
    End Sub

    ''' <summary>
    ''' Adds this component's lines unless bypassComponentNameFlashes is set. The forward string
    ''' gets setRows for non-Criterion axons and retryConnections for synapses, and the backward
    ''' string gets Criterion setRows plus lines for the dual and its gradient. Recursion continues
    ''' only from components that report being an Axon, and other components end their branch.
    ''' Output order follows depth-first visiting order.
    ''' </summary>
    Public Sub setRowsFlashesRecursion(ByRef setRowsFlashes As String, ByRef backSetRowsFlashes As String, ByRef componentName As String, ByRef previousComponentName As String, ByRef nextMode As Boolean, ByRef bypassComponentNameFlashes As Boolean, ByRef tabString As String, ByRef newValVariableName As String)
        Dim dualName As String
        Dim gradientName As String
        If bypassComponentNameFlashes = False Then
            If NSBB.send(componentName + ".isKindOf(""Axon"")") = True Then 'ARE WE DEALING WITH AN AXON?
                If NSBB.send(componentName + ".isKindOf(""Criterion"")") = False Then 'MAKE SURE THAT THE AXON ISNT A CRITERION AXON
                    setRowsFlashes = setRowsFlashes + vbCrLf + tabString + componentName + "->setRows(" + newValVariableName + ");"
                End If
            ElseIf NSBB.send(componentName + ".isKindOf(""Synapse"")") = True Then 'ARE WE DEALING WITH A SYNAPSE?
                setRowsFlashes = setRowsFlashes + vbCrLf + tabString + componentName + "->retryConnections();"
            End If

            ' A Criterion axon adds nothing to the forward string, because of the check above, and
            ' gets its setRows here instead.
            If NSBB.send(componentName + ".isKindOf(""Criterion"")") = True Then 'ONLY CRITERION AXONS GET A BACKWARD SETROWS CALL
                backSetRowsFlashes = backSetRowsFlashes + vbCrLf + tabString + componentName + "->setRows(" + newValVariableName + ");"
            End If

            'SET DUAL & ERROR SOMA IN BACKPROP FLASHES OF COMPONENT AND CONNECTED COMPONENTS IF CURRENT COMPONENT IS A BACKCOMPONENT
            dualName = NSBB.send(componentName + ".dualName()")
            ' An empty dualName skips all dual and gradient lines for this component.
            If dualName <> "" Then
                If NSBB.send(componentName + ".isKindOf(""Axon"")") = True Then
                    backSetRowsFlashes = backSetRowsFlashes + vbCrLf + tabString + dualName + "->setDual(" + componentName + ");"
                ElseIf NSBB.send(componentName + ".isKindOf(""Synapse"")") = True Then
                    backSetRowsFlashes = backSetRowsFlashes + vbCrLf + tabString + dualName + "->retryConnections();"
                End If
                gradientName = NSBB.send(dualName + ".gradientName()")
                ' setErrorSoma is added only when the dual reports a non-empty gradientName.
                If gradientName <> "" Then
                    backSetRowsFlashes = backSetRowsFlashes + vbCrLf + tabString + gradientName + "->setErrorSoma(" + dualName + ");"
                End If
            Else
                gradientName = ""
            End If
        End If

        'CONTINUE THE RECURSION TO CONNECTED AXONS AND SYNAPSES
        If NSBB.send(componentName + ".isKindOf(""Axon"")") = True Then
            Dim synapseNamesArray As Object
            If nextMode = True Then
                ' For example, an axon whose nextName() returns {S1, S2} recurses into S1 and then
                ' S2, passing itself as previousComponentName. The reply is indexed with UBound,
                ' so it must be an array.
                synapseNamesArray = NSBB.send(componentName + ".nextName()")
            Else
                synapseNamesArray = NSBB.send(componentName + ".lastName()")
            End If
            Dim N As Integer
            Dim nextComponentName As String
            For N = 0 To UBound(synapseNamesArray)
                ' The check excludes only the component that made this call, which stops a child
                ' from walking straight back to its parent.
                If synapseNamesArray(N) <> previousComponentName Then 'THIS CONDITIONAL MAKES SURE THAT YOU DONT LOOP IN CIRCLES
                    nextComponentName = synapseNamesArray(N)
                    setRowsFlashesRecursion(setRowsFlashes, backSetRowsFlashes, nextComponentName, componentName, nextMode, False, tabString, newValVariableName)
                End If
            Next N

            ' The root call, whose previousComponentName is empty, walks only in its chosen
            ' direction. Components reached later also walk the opposite direction, still skipping
            ' the caller, which reaches branches that join the path from the other side.
            If previousComponentName <> "" Then
                'continue recursion in other direction
                If nextMode = True Then
                    synapseNamesArray = NSBB.send(componentName + ".lastName()")
                Else
                    synapseNamesArray = NSBB.send(componentName + ".nextName()")
                End If
                For N = 0 To UBound(synapseNamesArray)
                    If synapseNamesArray(N) <> previousComponentName Then 'THIS CONDITIONAL MAKES SURE THAT YOU DONT LOOP IN CIRCLES
                        nextComponentName = synapseNamesArray(N)
                        setRowsFlashesRecursion(setRowsFlashes, backSetRowsFlashes, nextComponentName, componentName, nextMode, False, tabString, newValVariableName)
                    End If
                Next N
            End If
        End If
    End Sub

End Class
