' Generates C-style source text that replaces the output axon named OutputAxonName on the
' breadboard reached through NSBB with a new axon chosen at run time by a newVal switch.
' GetSetOutputLayerTransferFunctionFlashes first reads from NSBB the axon, its optional backprop
' dual and the names of their neighbours. It then appends statements to
' SetOutputLayerTransferFunctionFlashes in this order: save sizes and firing flags, detach
' neighbours, delete the old objects, emit per-case code from initializeOutputAxonFlashes for
' cases 1 to 7, restore the saved settings and reconnect every neighbour. The emitted order
' matters, because values are copied before the delete and links are rebuilt only after the new
' axon exists. The axon type found by tellMeAxonType is also stored in the shared
' outputLayerTransferFunction field.
Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

    Public Function GetSetOutputLayerTransferFunctionFlashes() As String
        ' Reset first, so a failed lookup below leaves the text empty rather than holding output
        ' from an earlier call.
        SetOutputLayerTransferFunctionFlashes = ""

        ' Existence is checked by selecting the axon by name and reading the selection back.
        ' Nothing means there is no such component, and the function stops with the text still
        ' empty.
        NSBB.Select(OutputAxonName, False)

        Dim tempAxonInLayer As Object
        tempAxonInLayer = NSBB.getSelection

        If tempAxonInLayer Is Nothing Then
            MsgBox("Cannot find outputAxon on the breadboard")
            Exit Function
        End If

        ' Records the current axon type in outputLayerTransferFunction before the selection is
        ' cleared.
        outputLayerTransferFunction = tellMeAxonType(OutputAxonName)
        NSBB.Deselect(OutputAxonName)

        Dim lastNames As Object
        Dim tempGradientSoma As String
        Dim backNextNames As Object
        Dim backLastNames As Object
        Dim nextNames As Object
        ' The neighbour lists are later walked with LBound and UBound, so each send result must be
        ' an array. The back lists stay Nothing and are only walked when a dual exists.
        lastNames = NSBB.send(OutputAxonName + ".lastName()")
        nextNames = NSBB.send(OutputAxonName + ".nextName()")

        ' An empty dual name means there is no backprop axon. Every block guarded by
        ' OutputAxonBackpropName <> "" is then skipped, so the emitted code handles only the
        ' forward axon.
        OutputAxonBackpropName = NSBB.send(OutputAxonName + ".dualName()")
        If OutputAxonBackpropName <> "" Then
            ' This gradient name is handed to every generated case below. It stays unassigned when
            ' there is no dual.
            tempGradientSoma = NSBB.send(OutputAxonBackpropName + ".gradientName()")
        End If

        backLastNames = Nothing
        backNextNames = Nothing

        If OutputAxonBackpropName <> "" Then
            backLastNames = NSBB.send(OutputAxonBackpropName + ".lastName()")
            backNextNames = NSBB.send(OutputAxonBackpropName + ".nextName()")
        End If

        ' Rows, columns, temporal dimensions and fire flags are copied into local variables of the
        ' generated code, because the objects holding them are deleted further down.
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + vbLf + vbTab + "//Copy all the parameters before deleting" + vbLf + vbTab
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "int m_iRows, m_iCols, m_iTemporalDimension, m_iTemporalDimensionBackprop;" + vbLf + vbTab
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "m_iRows = " + OutputAxonName + "->rows();" + vbLf + vbTab
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "m_iCols = " + OutputAxonName + "->cols();" + vbLf + vbLf + vbTab
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "m_iTemporalDimension = " + OutputAxonName + "->temporalDimension();" + vbLf + vbTab

        If OutputAxonBackpropName <> "" Then
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "m_iTemporalDimensionBackprop = " + OutputAxonBackpropName + "->temporalDimension();" + vbLf + vbLf + vbTab
        End If
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "BOOL fireNext, fireNextOnReset, fireNextBackAxon, fireNextOnResetBackAxon;" + vbLf + vbTab
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "fireNext = " + OutputAxonName + "->fireNext();" + vbLf + vbTab
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "fireNextOnReset = " + OutputAxonName + "->fireNextOnReset();" + vbLf + vbTab
        If OutputAxonBackpropName <> "" Then
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "fireNextBackAxon = " + OutputAxonBackpropName + "->fireNext();" + vbLf + vbTab
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "fireNextOnResetBackAxon = " + OutputAxonBackpropName + "->fireNextOnReset();" + vbLf + vbTab
        End If
        ' Only neighbours that are not Synapse kinds get a remove statement, while the reconnect
        ' loops later emit links for every neighbour. With nextNames holding one synapse and one
        ' axon, only the axon gets removeLast here, but both are relinked.
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + vbLf + vbTab + "//Disconnect all the components (axons and backaxons only) connected to outputAxon and outputAxonBackprop" + vbLf + vbTab
        ' Components fed by the axon hold it as their last link, so they get removeLast. The
        ' dual's backLastNames are mirrored with removeNext.
        For i = LBound(nextNames) To UBound(nextNames)
            If NSBB.send(nextNames(i) & ".isKindOf(""Synapse"")") = False Then
                'Selective removeLast
                SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + nextNames(i) + "->removeLast(" + OutputAxonName + ");" + vbLf + vbTab
            End If
        Next i
        If OutputAxonBackpropName <> "" Then
            For i = LBound(backLastNames) To UBound(backLastNames)
                If NSBB.send(backLastNames(i) & ".isKindOf(""Synapse"")") = False Then
                    'Selective removeNext
                    SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + backLastNames(i) + "->removeNext(" + OutputAxonBackpropName + ", TRUE);" + vbLf + vbTab
                End If
            Next i
        End If

        ' Components feeding the axon hold it as their next link, hence removeNext with TRUE. The
        ' dual's backNextNames get removeLast.
        For i = LBound(lastNames) To UBound(lastNames)
            If NSBB.send(lastNames(i) & ".isKindOf(""Synapse"")") = False Then
                'Selective removeNext
                SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + lastNames(i) + "->removeNext(" + OutputAxonName + ", TRUE);" + vbLf + vbTab
            End If
        Next i
        If OutputAxonBackpropName <> "" Then
            For i = LBound(backNextNames) To UBound(backNextNames)
                If NSBB.send(backNextNames(i) & ".isKindOf(""Synapse"")") = False Then
                    'Selective removeLast
                    SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + backNextNames(i) + "->removeLast(" + OutputAxonBackpropName + ");" + vbLf + vbTab
                End If
            Next i
        End If

        ' Deletion is emitted only after all detach statements, so the neighbours' links to the
        ' old objects are removed first.
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + vbLf + vbTab + "delete " + OutputAxonName + ";" + vbLf + vbTab
        If OutputAxonBackpropName <> "" Then
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "delete " + OutputAxonBackpropName + ";" + vbLf + vbLf + vbTab
        End If

        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "int norm_errorcode;" + vbLf + vbTab

        ' newVal selects the replacement. Cases 1 to 7 each hold the code from
        ' initializeOutputAxonFlashes, which is told whether a dual exists and given the gradient
        ' name.
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "switch (newVal)" + vbLf + vbTab + "{" + vbLf

        For i = 1 To 7
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + vbTab + vbTab + "case " & i & ":" + vbLf
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + Me.initializeOutputAxonFlashes(i, OutputAxonBackpropName <> "", tempGradientSoma)
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + vbTab + vbTab + vbTab + "break;" + vbLf + vbLf
        Next i

        ' Any newVal outside 1 to 7 makes the generated code return 3 here, after the old axon was
        ' deleted and before any resizing or reconnection. For example, newVal = 8 ends at this
        ' point.
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + vbTab + vbTab + "default:" + vbLf
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + vbTab + vbTab + vbTab + "return 3;" + vbLf
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + vbTab + "}" + vbLf + vbLf + vbTab

        ' The new axon takes the saved rows and columns. The temporal dimension is reapplied only
        ' when the saved value differs from 1.
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "//Set size for outputAxon. Rows and Cols" + vbLf + vbTab
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonName + "->setRows(m_iRows);" + vbLf + vbTab
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonName + "->setCols(m_iCols);" + vbLf + vbTab
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "if (m_iTemporalDimension != 1)" + vbLf + vbTab + vbTab
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonName + "->setTemporalDimension(m_iTemporalDimension);" + vbLf + vbTab

        If OutputAxonBackpropName <> "" Then
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "if (m_iTemporalDimensionBackprop != 1)" + vbLf + vbTab + vbTab
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonBackpropName + "->setTemporalDimension(m_iTemporalDimensionBackprop);" + vbLf + vbTab
        End If

        ' The dual gets the forward axon's row count and is paired with it through setDual. Its
        ' column count is not set here.
        If OutputAxonBackpropName <> "" Then
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonBackpropName + "->setRows(m_iRows);" + vbLf + vbLf + vbTab
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonBackpropName + "->setDual(" + OutputAxonName + ");" + vbLf + vbLf + vbTab
            ' The gradient name is queried again, and setErrorSoma is emitted only when that name
            ' is non-empty.
            tempGradientSoma = NSBB.send(OutputAxonBackpropName + ".gradientName()")
            If tempGradientSoma <> "" Then
                SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + tempGradientSoma + "->setErrorSoma(" + OutputAxonBackpropName + ");" + vbLf + vbLf + vbTab
            End If
        End If

        ' Each link is rebuilt from both ends, with one setLast and one setNext per neighbour and
        ' the dual's links mirrored. A neighbour that had the old axon as its next now gets the
        ' new one.
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "//Reconnect all components that were previously connected" + vbLf + vbTab
        For i = LBound(lastNames) To UBound(lastNames)
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonName + "->setLast(" + lastNames(i) + ");" + vbLf + vbTab
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + lastNames(i) + "->setNext(" + OutputAxonName + ");" + vbLf + vbTab
        Next i
        If OutputAxonBackpropName <> "" Then
            For i = LBound(backNextNames) To UBound(backNextNames)
                SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonBackpropName + "->setNext(" + backNextNames(i) + ");" + vbLf + vbTab
                SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + backNextNames(i) + "->setLast(" + OutputAxonBackpropName + ");" + vbLf + vbTab
            Next i
        End If

        For i = LBound(nextNames) To UBound(nextNames)
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonName + "->setNext(" + nextNames(i) + ");" + vbLf + vbTab
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + nextNames(i) + "->setLast(" + OutputAxonName + ");" + vbLf + vbTab
        Next i
        If OutputAxonBackpropName <> "" Then
            For i = LBound(backLastNames) To UBound(backLastNames)
                SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonBackpropName + "->setLast(" + backLastNames(i) + ");" + vbLf + vbTab
                SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + backLastNames(i) + "->setNext(" + OutputAxonBackpropName + ");" + vbLf + vbTab
            Next i
        End If
        ' Weight mean 0 and variance 0.5 are applied to the new axon whatever the deleted one
        ' used, since only sizes and fire flags were saved.
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + vbLf + vbTab + OutputAxonName + "->setWeightMean(0);" + vbLf + vbTab
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonName + "->setWeightVariance(0.5);" + vbLf + vbLf + vbTab

        ' The saved fire flags are restored after reconnection, on the forward axon and, when
        ' present, on the dual.
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonName + "->setFireNext(fireNext);" + vbLf + vbTab
        SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonName + "->setFireNextOnReset(fireNextOnReset);" + vbLf + vbTab
        If OutputAxonBackpropName <> "" Then
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonBackpropName + "->setFireNext(fireNextBackAxon);" + vbLf + vbLf + vbTab
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonBackpropName + "->setFireNextOnReset(fireNextOnResetBackAxon);" + vbLf + vbLf + vbTab
        End If


        ' A second switch on newVal sets the dual's offset. Case 3 emits 0, cases 4 and 6 share
        ' one value, and cases 5 and 7 share another. Cases 1 and 2 and any other value set none,
        ' so newVal = 6 gives the dual the same offset as 4.
        If OutputAxonBackpropName <> "" Then
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "switch (newVal)" + vbLf + vbTab + "{" + vbLf + vbTab
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "case 3:" + vbLf + vbTab + vbTab
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + OutputAxonBackpropName + "->setOffset(0);" + vbLf + vbTab + vbTab + "break;" + vbLf + vbLf + vbTab
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "case 4:" + vbLf + vbTab + vbTab + OutputAxonBackpropName + "->setOffset(5.000000237487257e-004);" + vbLf + vbTab + vbTab + "break;" + vbLf + vbLf + vbTab
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "case 5:" + vbLf + vbTab + vbTab + OutputAxonBackpropName + "->setOffset(1.000000047497451e-003);" + vbLf + vbTab + vbTab + "break;" + vbLf + vbLf + vbTab
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "case 6:" + vbLf + vbTab + vbTab + OutputAxonBackpropName + "->setOffset(5.000000237487257e-004);" + vbLf + vbTab + vbTab + "break;" + vbLf + vbLf + vbTab
            SetOutputLayerTransferFunctionFlashes = SetOutputLayerTransferFunctionFlashes + "case 7:" + vbLf + vbTab + vbTab + OutputAxonBackpropName + "->setOffset(1.000000047497451e-003);" + vbLf + vbTab + vbTab + "break;" + vbLf + vbLf + vbTab + "}" + vbLf + vbLf
        End If
    End Function
End Class
