Imports System.IO
Imports Xunit
Imports Wizard = CustomSolutionWizard.CustomSolutionWizard

''' <summary>The rules under MakeDLL's network flashes, on small breadboards of the host stand-in.</summary>
Public Class HelperTests

    Private Shared Function Open(ParamArray sections As String()) As Object
        Dim fileName As String = Path.Combine(Path.GetTempPath(), "csw-" & Guid.NewGuid().ToString("N") & ".nsb")
        File.WriteAllText(fileName, String.Join(vbLf, sections).Replace("|", vbLf))
        Return CreateObject("CaldeNex.Application").openBreadboard(fileName)
    End Function

    <Fact>
    Public Sub ComponentsOrderByBottomThenLeft_ComparedAsNumbers()
        Dim breadboard As Object = Open("[low]|kind = Momentum Step Gradient Engine|bottom = 20|left = 5",
                                        "[right]|kind = Momentum Step Gradient Engine|bottom = 100|left = 300",
                                        "[left]|kind = Momentum Step Gradient Engine|bottom = 100|left = 40",
                                        "[step]|kind = Step Gradient Engine|bottom = 1|left = 1")
        Using form As New Wizard()
            ' The positions are sorted as numbers (20 before 100, 40 before 300); rows of
            ' equal bottom are then sorted by left.
            Assert.Equal(New String() {"low", "left", "right"}, CType(form.getMomentumArrayOrderedByPosition(breadboard), String()))
            Assert.Null(form.getTDNNAxonArrayOrderedByPosition(breadboard))
        End Using
    End Sub

    <Fact>
    Public Sub HiddenAxonIsConnected_OnlyThroughDirectAxonLinks()
        Dim breadboard As Object = Open("[inputAxon]|kind = Axon Engine|nextName = nextToInput",
                                        "[nextToInput]|kind = TanhAxon Axon Engine|nextName = synapse",
                                        "[synapse]|kind = FullSynapse Synapse Engine|nextName = behindSynapse",
                                        "[behindSynapse]|kind = TanhAxon Axon Engine|nextName = synapse2",
                                        "[synapse2]|kind = FullSynapse Synapse Engine|nextName = outputAxon",
                                        "[twoAxonsAway]|kind = BiasAxon Axon Engine|nextName = nextToOutput",
                                        "[nextToOutput]|kind = TanhAxon Axon Engine|nextName = outputAxon",
                                        "[outputAxon]|kind = TanhAxon Axon Engine")
        Using form As New Wizard()
            Assert.True(form.isHiddenAxonConnectedToInputOutputOrCriterionAxon(breadboard, "nextToInput", "inputAxon", "outputAxon", ""))
            Assert.True(form.isHiddenAxonConnectedToInputOutputOrCriterionAxon(breadboard, "twoAxonsAway", "inputAxon", "outputAxon", ""))
            Assert.False(form.isHiddenAxonConnectedToInputOutputOrCriterionAxon(breadboard, "behindSynapse", "inputAxon", "outputAxon", ""))
        End Using
    End Sub

    <Fact>
    Public Sub TapsFlashes_ReconnectTheSynapsesFed_AndRefuseAnyOtherNext()
        Dim breadboard As Object = Open("[memory]|kind = TDNNAxon Axon Engine|nextName = synapse|dualName = memoryBackprop",
                                        "[synapse]|kind = FullSynapse Synapse Engine|dualName = synapseBackprop",
                                        "[memoryBackprop]|kind = BackTDNNAxon BackAxon Axon Backprop Engine",
                                        "[synapseBackprop]|kind = BackFullSynapse Synapse Backprop Engine|gradientName = synapseGradient",
                                        "[memory2]|kind = TDNNAxon Axon Engine|nextName = axon",
                                        "[axon]|kind = TanhAxon Axon Engine")
        Dim setFlashes As String = "", backFlashes As String = ""
        Using form As New Wizard()
            form.NSBB = breadboard
            Assert.True(form.getSetTapsFlashes(setFlashes, backFlashes, "memory", 2))
            Assert.Equal(vbCrLf & vbTab & vbTab & "memory->setTaps(newVal);" & vbCrLf & vbTab & vbTab & "synapse->retryConnections();", setFlashes)
            Assert.Equal(vbCrLf & vbTab & vbTab & "memoryBackprop->setDual(memory);" & vbCrLf & vbTab & vbTab & "synapseBackprop->retryConnections();" &
                         vbCrLf & vbTab & vbTab & "synapseGradient->setErrorSoma(synapseBackprop);", backFlashes)
            Assert.False(form.getSetTapsFlashes(setFlashes, backFlashes, "memory2", 2))
            Assert.Equal("", setFlashes)
        End Using
    End Sub

End Class
