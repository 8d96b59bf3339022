Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The kind of network the DLL is built as: recall only, or recall and learning.
    ''' </summary>
    Public Enum NetworkTypeEnum
        ntRecall
        ntLearning
    End Enum

    ''' <summary>
    ''' The build is 64-bit (MODE64), so the 64-bit libraries are the ones copied.
    ''' </summary>
    Public g_ProcessorType As String = "x64"

    Public Function getMomentumArrayOrderedByPosition(ByRef BB As Object)
        getMomentumArrayOrderedByPosition = getKindArrayOrderedByPosition(BB, "Momentum")
    End Function

    Public Function getTDNNAxonArrayOrderedByPosition(ByRef BB As Object)
        getTDNNAxonArrayOrderedByPosition = getKindArrayOrderedByPosition(BB, "TDNNAxon")
    End Function

    ''' <summary>
    ''' The names of the components of one kind, ordered by position as in
    ''' getStepSizeComponentArrayOrderedByPosition; Nothing when there are none.
    ''' </summary>
    Private Function getKindArrayOrderedByPosition(ByRef BB As Object, ByVal kindName As String)
        BB.selectkind(kindName, False)
        Dim SelArray As Object = BB.getSelection
        Dim returnArray As Object
        If UBound(SelArray) >= 0 Then
            Dim KindArray As Object = getComponentArrayOrderedByPosition(BB, SelArray)
            Dim stringArray(UBound(KindArray)) As String
            Dim N As Integer
            For N = 0 To UBound(KindArray)
                stringArray(N) = KindArray(N, LBound(KindArray, 2))
            Next N
            returnArray = stringArray
        Else
            returnArray = Nothing
        End If
        getKindArrayOrderedByPosition = returnArray
    End Function

    ''' <summary>
    ''' True when the hidden axon reaches the input, output or criterion axon through axons linked
    ''' directly to each other (no synapse between). Such a layer must keep its PE count.
    ''' </summary>
    Public Function isHiddenAxonConnectedToInputOutputOrCriterionAxon(ByRef BB As Object, ByVal hiddenAxonName As String, ByVal inputAxonName As String, ByVal outputAxonName As String, ByVal criterionAxonName As String) As Boolean
        Dim visited As New List(Of String)
        Dim toVisit As New Stack(Of String)
        Dim names As Object
        Dim componentName, nextComponentName As String
        Dim N As Integer
        toVisit.Push(hiddenAxonName)
        visited.Add(hiddenAxonName)
        While toVisit.Count > 0
            componentName = toVisit.Pop()
            ' Both directions are walked from every axon reached, as the second pass of
            ' setRowsFlashesRecursion does; synapses end the walk.
            For Each direction As String In {".nextName()", ".lastName()"}
                names = BB.send(componentName & direction)
                If names Is Nothing Then Continue For
                For N = 0 To UBound(names)
                    nextComponentName = names(N)
                    If nextComponentName = "" Or visited.Contains(nextComponentName) Then Continue For
                    If nextComponentName = inputAxonName Or nextComponentName = outputAxonName Or nextComponentName = criterionAxonName Then
                        Return True
                    End If
                    visited.Add(nextComponentName)
                    If BB.send(nextComponentName & ".isKindOf(""Axon"")") = True Then
                        toVisit.Push(nextComponentName)
                    End If
                Next N
            Next
        End While
        Return False
    End Function

    ''' <summary>
    ''' C++ lines that set the temporal dimension of every axon, back axons included, to newVal.
    ''' </summary>
    Public Function getSetTemporalDimensionFlashes(ByRef BB As Object, ByRef numberOfTabs As Integer) As String
        Dim tabString As String = createTabString(numberOfTabs)
        Dim flashes As String = ""
        Dim N As Integer
        If BB.selectkind("Axon", False) = False Then Return flashes
        Dim SelArray As Object = BB.getSelection
        For N = 0 To UBound(SelArray)
            flashes = flashes & vbCrLf & tabString & SelArray(N, 0) & "->setTemporalDimension(newVal);"
        Next N
        Return flashes
    End Function

    ''' <summary>
    ''' Like getSetRowsFlashes for the taps of a TDNN axon: the axon's output grows with its taps,
    ''' so every synapse it feeds reconnects, and the backprop duals follow. Returns False when
    ''' the axon's output does not feed synapses only.
    ''' </summary>
    Public Function getSetTapsFlashes(ByRef setTapsFlashes As String, ByRef backSetTapsFlashes As String, ByRef componentName As String, ByRef numberOfTabs As Integer) As Boolean
        Dim tabString As String = createTabString(numberOfTabs)
        Dim nextNames As Object
        Dim dualName, gradientName, synapseName As String
        Dim N As Integer
        setTapsFlashes = ""
        backSetTapsFlashes = ""
        nextNames = NSBB.send(componentName & ".nextName()")
        If nextNames Is Nothing OrElse UBound(nextNames) < 0 Then Return False
        setTapsFlashes = setTapsFlashes & vbCrLf & tabString & componentName & "->setTaps(newVal);"
        dualName = NSBB.send(componentName & ".dualName()")
        If dualName <> "" Then
            backSetTapsFlashes = backSetTapsFlashes & vbCrLf & tabString & dualName & "->setDual(" & componentName & ");"
            gradientName = NSBB.send(dualName & ".gradientName()")
            If gradientName <> "" Then
                backSetTapsFlashes = backSetTapsFlashes & vbCrLf & tabString & gradientName & "->setErrorSoma(" & dualName & ");"
            End If
        End If
        For N = 0 To UBound(nextNames)
            synapseName = nextNames(N)
            If NSBB.send(synapseName & ".isKindOf(""Synapse"")") = False Then
                setTapsFlashes = ""
                backSetTapsFlashes = ""
                Return False
            End If
            setTapsFlashes = setTapsFlashes & vbCrLf & tabString & synapseName & "->retryConnections();"
            dualName = NSBB.send(synapseName & ".dualName()")
            If dualName <> "" Then
                backSetTapsFlashes = backSetTapsFlashes & vbCrLf & tabString & dualName & "->retryConnections();"
                gradientName = NSBB.send(dualName & ".gradientName()")
                If gradientName <> "" Then
                    backSetTapsFlashes = backSetTapsFlashes & vbCrLf & tabString & gradientName & "->setErrorSoma(" & dualName & ");"
                End If
            End If
        Next N
        Return True
    End Function

    ''' <summary>
    ''' Gradient search classes by method number; the number is the index + 1.
    ''' </summary>
    Public ReadOnly gradientDescentClassNames As String() = {"Step", "Momentum", "Quickprop", "DeltaBarDelta", "ConjugateGradient", "LevenbergMarquardt"}

    ''' <summary>
    ''' C++ for NSNetwork::setGradientDescentMethod: preSet deletes every gradient component,
    ''' backSet(method - 1) creates each again as that method's class, and postSet links each new
    ''' one to its error soma. Also sets gradientDescentMethod (the current class's number, 0 for
    ''' none or another class) and the gradient component counts.
    ''' </summary>
    Public Sub getSetGradientDescentMethodFlashes(ByRef BB As Object, ByRef backSetFlashes As String(), ByRef preSetFlashes As String, ByRef postSetFlashes As String)
        Dim gradients As Object = getGradientComponentArrayOrderedByPosition(BB)
        Dim N, M As Integer
        Dim className, dualName, gradientName As String
        ReDim backSetFlashes(UBound(gradientDescentClassNames))
        For M = 0 To UBound(backSetFlashes)
            backSetFlashes(M) = ""
        Next M
        preSetFlashes = ""
        postSetFlashes = ""
        gradientDescentMethod = 0
        numberOfGradientComponents = 0
        numberOfConjugateGradientComponents = 0
        If gradients Is Nothing Then Exit Sub
        numberOfGradientComponents = UBound(gradients) + 1
        For N = 0 To UBound(gradients)
            className = BB.send(gradients(N) & ".className()")
            If className = "ConjugateGradient" Then numberOfConjugateGradientComponents = numberOfConjugateGradientComponents + 1
            If N = 0 Then gradientDescentMethod = Array.IndexOf(gradientDescentClassNames, className) + 1
            preSetFlashes = preSetFlashes & vbCrLf & createTabString(1) & gradients(N) & "->freeObject();"
            preSetFlashes = preSetFlashes & vbCrLf & createTabString(1) & "delete " & gradients(N) & ";"
            For M = 0 To UBound(gradientDescentClassNames)
                backSetFlashes(M) = backSetFlashes(M) & vbCrLf & createTabString(3) & gradients(N) & " = new " & gradientDescentClassNames(M) & ";"
            Next M
        Next N
        ' The error soma of a gradient component is the backprop dual whose gradientName it is.
        BB.selectkind("Engine", False)
        Dim components As Object = BB.getSelection
        For N = 0 To UBound(components)
            dualName = BB.send(components(N, 0) & ".dualName()")
            If dualName <> "" Then
                gradientName = BB.send(dualName & ".gradientName()")
                If gradientName <> "" AndAlso Array.IndexOf(CType(gradients, String()), gradientName) >= 0 Then
                    postSetFlashes = postSetFlashes & vbCrLf & createTabString(1) & gradientName & "->setErrorSoma(" & dualName & ");"
                End If
            End If
        Next N
    End Sub

    ''' <summary>
    ''' The per-hidden-layer sibling of GetSetOutputLayerTransferFunctionFlashes: for each hidden
    ''' axon, C++ that replaces it (and its dual) with the transfer function newVal (1 to 7) and
    ''' restores its sizes and links. Fills SetHiddenLayerTransferFunctionFlashes and
    ''' hiddenLayerTransferFunction, one entry per hidden layer.
    ''' </summary>
    Public Sub GetSetHiddenLayerTransferFunctionFlashes()
        Dim hiddenAxons As String() = getHiddenAxonArrayOrderedByPosition(NSBB)
        Dim layer, i As Integer
        Dim axonName, backName, gradientName, flashes As String
        Dim lastNames, nextNames, backLastNames, backNextNames As Object
        Dim nl As String = vbLf + vbTab + vbTab
        If hiddenAxons Is Nothing Then
            ReDim SetHiddenLayerTransferFunctionFlashes(-1)
            ReDim hiddenLayerTransferFunction(-1)
            Exit Sub
        End If
        ReDim SetHiddenLayerTransferFunctionFlashes(UBound(hiddenAxons))
        ReDim hiddenLayerTransferFunction(UBound(hiddenAxons))
        For layer = 0 To UBound(hiddenAxons)
            axonName = hiddenAxons(layer)
            hiddenLayerTransferFunction(layer) = tellMeAxonType(axonName)
            lastNames = NSBB.send(axonName + ".lastName()")
            nextNames = NSBB.send(axonName + ".nextName()")
            backName = NSBB.send(axonName + ".dualName()")
            gradientName = ""
            backLastNames = New String() {}
            backNextNames = New String() {}
            If backName <> "" Then
                gradientName = NSBB.send(backName + ".gradientName()")
                backLastNames = NSBB.send(backName + ".lastName()")
                backNextNames = NSBB.send(backName + ".nextName()")
            End If

            ' The lines sit in a case of the layer switch: two tabs deep.
            flashes = vbTab + vbTab + "//Copy all the parameters before deleting" + nl
            flashes = flashes + "int m_iRows, m_iCols, m_iTemporalDimension, m_iTemporalDimensionBackprop;" + nl
            flashes = flashes + "m_iRows = " + axonName + "->rows();" + nl
            flashes = flashes + "m_iCols = " + axonName + "->cols();" + nl
            flashes = flashes + "m_iTemporalDimension = " + axonName + "->temporalDimension();" + nl
            If backName <> "" Then flashes = flashes + "m_iTemporalDimensionBackprop = " + backName + "->temporalDimension();" + nl
            flashes = flashes + "BOOL fireNext, fireNextOnReset;" + nl
            flashes = flashes + "fireNext = " + axonName + "->fireNext();" + nl
            flashes = flashes + "fireNextOnReset = " + axonName + "->fireNextOnReset();" + nl + nl
            flashes = flashes + "//Disconnect the axons and back axons linked to the layer" + nl
            For i = 0 To UBound(nextNames)
                If NSBB.send(nextNames(i) & ".isKindOf(""Synapse"")") = False Then flashes = flashes + nextNames(i) + "->removeLast(" + axonName + ");" + nl
            Next i
            For i = 0 To UBound(lastNames)
                If NSBB.send(lastNames(i) & ".isKindOf(""Synapse"")") = False Then flashes = flashes + lastNames(i) + "->removeNext(" + axonName + ", TRUE);" + nl
            Next i
            For i = 0 To UBound(backLastNames)
                If NSBB.send(backLastNames(i) & ".isKindOf(""Synapse"")") = False Then flashes = flashes + backLastNames(i) + "->removeNext(" + backName + ", TRUE);" + nl
            Next i
            For i = 0 To UBound(backNextNames)
                If NSBB.send(backNextNames(i) & ".isKindOf(""Synapse"")") = False Then flashes = flashes + backNextNames(i) + "->removeLast(" + backName + ");" + nl
            Next i
            flashes = flashes + "delete " + axonName + ";" + nl
            If backName <> "" Then flashes = flashes + "delete " + backName + ";" + nl

            flashes = flashes + "switch (newVal)" + nl + "{" + vbLf
            For i = 1 To 7
                flashes = flashes + vbTab + vbTab + "case " & i & ":" + vbLf
                flashes = flashes + initializeHiddenAxonFlashes(layer, i, backName <> "")
                flashes = flashes + vbTab + vbTab + vbTab + "break;" + vbLf
            Next i
            flashes = flashes + vbTab + vbTab + "default:" + vbLf + vbTab + vbTab + vbTab + "return 3;" + nl + "}" + nl

            flashes = flashes + axonName + "->setRows(m_iRows);" + nl
            flashes = flashes + axonName + "->setCols(m_iCols);" + nl
            flashes = flashes + "if (m_iTemporalDimension != 1)" + nl + vbTab + axonName + "->setTemporalDimension(m_iTemporalDimension);" + nl
            If backName <> "" Then
                flashes = flashes + "if (m_iTemporalDimensionBackprop != 1)" + nl + vbTab + backName + "->setTemporalDimension(m_iTemporalDimensionBackprop);" + nl
                flashes = flashes + backName + "->setRows(m_iRows);" + nl
                flashes = flashes + backName + "->setDual(" + axonName + ");" + nl
                If gradientName <> "" Then flashes = flashes + gradientName + "->setErrorSoma(" + backName + ");" + nl
            End If
            flashes = flashes + "//Reconnect all components that were previously connected" + nl
            For i = 0 To UBound(lastNames)
                flashes = flashes + axonName + "->setLast(" + lastNames(i) + ");" + nl
                flashes = flashes + lastNames(i) + "->setNext(" + axonName + ");" + nl
            Next i
            For i = 0 To UBound(nextNames)
                flashes = flashes + axonName + "->setNext(" + nextNames(i) + ");" + nl
                flashes = flashes + nextNames(i) + "->setLast(" + axonName + ");" + nl
            Next i
            For i = 0 To UBound(backLastNames)
                flashes = flashes + backName + "->setLast(" + backLastNames(i) + ");" + nl
                flashes = flashes + backLastNames(i) + "->setNext(" + backName + ");" + nl
            Next i
            For i = 0 To UBound(backNextNames)
                flashes = flashes + backName + "->setNext(" + backNextNames(i) + ");" + nl
                flashes = flashes + backNextNames(i) + "->setLast(" + backName + ");" + nl
            Next i
            flashes = flashes + axonName + "->setWeightMean(0);" + nl
            flashes = flashes + axonName + "->setWeightVariance(0.5);" + nl
            flashes = flashes + axonName + "->setFireNext(fireNext);" + nl
            flashes = flashes + axonName + "->setFireNextOnReset(fireNextOnReset);" + vbLf
            SetHiddenLayerTransferFunctionFlashes(layer) = flashes
        Next layer
    End Sub

End Class
