' Generates the C++ header network.h in the project folder, declaring class NSNetwork as a
' subclass of NSLearningNetwork with int-returning accessors for training and topology settings.
' Output is written one line per member, in a fixed order, by a single routine. Three values held
' on the form shape the text: g_SuperDeveloperPro, CriterionIsL2Temporal and NumberOfHiddenLayers.
' They must be set before the call, because each one either swaps a group of declarations for
' inline stub bodies or changes how a field is declared.
Imports System.Math
Imports System.IO

Partial Public Class CustomSolutionWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the header by streaming literal C++ lines in order, so the emitted class layout
    ''' matches the order of the WriteLine calls. The folder named by g_ProjectLocationPath must
    ''' already exist, or the StreamWriter constructor throws before anything is written.
    ''' </summary>
    Public Sub NetworkHCode()
        ' The False argument means overwrite rather than append, so every run replaces any earlier
        ' network.h completely. The path is formed by plain concatenation with a backslash, so
        ' g_ProjectLocationPath should not end in one.
        Dim net_file As New StreamWriter(g_ProjectLocationPath & "\network.h", False)
        ' The class declared below derives from NSLearningNetwork, so the generated header pulls
        ' in learn.h ahead of it.
        net_file.WriteLine("#include ""learn.h""")
        net_file.WriteLine("")
        net_file.WriteLine("class NSNetwork : public NSLearningNetwork")
        net_file.WriteLine("{")
        net_file.WriteLine("public:")
        ' The constructor line is indented further than the methods so that its name lines up with
        ' the method names in the column layout used throughout.
        net_file.WriteLine("                         NSNetwork();")
        ' Setters take the value directly. Getters return it through a reference parameter,
        ' leaving the int return free to carry a status code.
        net_file.WriteLine("     int                 setRegularizationEnabled(bool);")
        net_file.WriteLine("     int                 getRegularizationEnabled(bool &);")
        net_file.WriteLine("     int                 setOptimizeRegularization(bool);")
        net_file.WriteLine("     int                 getOptimizeRegularization(bool &);")
        net_file.WriteLine("     int                 setRegularizationAlpha(double);")
        net_file.WriteLine("     int                 getRegularizationAlpha(double &);")
        net_file.WriteLine("     int                 setUpdateMethod(int);")
        net_file.WriteLine("     int                 getUpdateMethod(int &);")
        net_file.WriteLine("     int                 setCustomExemplarsPerUpdate(int);")
        net_file.WriteLine("     int                 getCustomExemplarsPerUpdate(int &);")
        ' getGradient is the only member here that takes two raw pointers, so the caller supplies
        ' the buffers it fills.
        net_file.WriteLine("     int                 getGradient(double *, double *);")
        net_file.WriteLine("     int                 setNumberOfInputs(int);")
        net_file.WriteLine("     int                 setNumberOfOutputs(int);")
        net_file.WriteLine("     int                 getNumberOfHiddenLayers(int &);")
        net_file.WriteLine("     int                 setNumberOfHiddenLayerPEs(int, int);")
        net_file.WriteLine("     int                 getNumberOfHiddenLayerPEs(int, int &);")
        net_file.WriteLine("     int                 getNumberOfStepSizes(int &);")
        net_file.WriteLine("     int                 setStepSize(int, double);")
        net_file.WriteLine("     int                 getStepSize(int, double &);")
        net_file.WriteLine("     int                 bumpStepSizes(double);")
        net_file.WriteLine("     int                 getNumberOfMomentums(int &);")
        net_file.WriteLine("     int                 setMomentum(int, double);")
        net_file.WriteLine("     int                 getMomentum(int, double &);")
        net_file.WriteLine("     int                 setSamplesPerExemplar(int);")
        net_file.WriteLine("     int                 getSamplesPerExemplar(int &);")
        net_file.WriteLine("     int                 setSamplesPerExemplarBackprop(int);")
        net_file.WriteLine("     int                 getSamplesPerExemplarBackprop(int &);")
        net_file.WriteLine("     int                 isDynamicNetwork(bool &);")
        net_file.WriteLine("     int                 getNumberOfTDNNAxons(int &);")
        net_file.WriteLine("     int                 setNumberOfTDNNAxonTaps(int, int);")
        net_file.WriteLine("     int                 getNumberOfTDNNAxonTaps(int, int &);")
        net_file.WriteLine("     int                 setOnEpochEndedFunctionPointer(void *);")
        net_file.WriteLine("     int                 getCurrentCost(double &);")
        net_file.WriteLine("     int                 getCurrentCrossValidationCost(double &);")
        net_file.WriteLine("     int                 setInputDataMask(int *);")
        net_file.WriteLine("     int                 getInputDataMask(int *);")
        net_file.WriteLine("     int                 removeInputDataMask(bool);")

        ' With the flag set, these six members are plain declarations, so their bodies must be
        ' defined elsewhere in the generated project.
        If (g_SuperDeveloperPro = True) Then
            net_file.WriteLine("     int                 setGradientDescentMethod(int);")
            net_file.WriteLine("     int                 getGradientDescentMethod(int &);")
            net_file.WriteLine("     int                 setOutputLayerTransferFunction(int);")
            net_file.WriteLine("     int                 getOutputLayerTransferFunction(int &);")
            net_file.WriteLine("     int                 setHiddenLayerTransferFunction(int, int);")
            net_file.WriteLine("     int                 getHiddenLayerTransferFunction(int, int &);")
        Else
            ' Without the flag, each member gets an inline body that ignores its arguments and
            ' returns 10. Calls still compile and link, but they always yield that constant. The
            ' trailing semicolon after each body is legal C++.
            net_file.WriteLine("     int                 setGradientDescentMethod(int){return 10;};")
            net_file.WriteLine("     int                 getGradientDescentMethod(int &){return 10;};")
            net_file.WriteLine("     int                 setOutputLayerTransferFunction(int){return 10;};")
            net_file.WriteLine("     int                 getOutputLayerTransferFunction(int &){return 10;};")
            net_file.WriteLine("     int                 setHiddenLayerTransferFunction(int, int){return 10;};")
            net_file.WriteLine("     int                 getHiddenLayerTransferFunction(int, int &){return 10;};")
        End If

        ' This group is emitted unconditionally, whatever the two feature flags hold.
        net_file.WriteLine("     int                 setHiddenLayerBeta(int, double);")
        net_file.WriteLine("     int                 getHiddenLayerBeta(int, double &);")
        net_file.WriteLine("     int                 setOutputLayerBeta(double);")
        net_file.WriteLine("     int                 getOutputLayerBeta(double &);")
        net_file.WriteLine("     int                 setHiddenLayerBiasVariance(int, double);")
        net_file.WriteLine("     int                 getHiddenLayerBiasVariance(int, double &);")
        net_file.WriteLine("     int                 setOutputLayerBiasVariance(double);")
        net_file.WriteLine("     int                 getOutputLayerBiasVariance(double &);")
        ' getMAPE mixes an int, two pointer buffers and another int as inputs, and hands its
        ' result back through the trailing double reference.
        net_file.WriteLine("     int                 getMAPE(int, double *, double *, int, double &);")

        ' When the criterion is L2 temporal, the scaling and discount setters are declared
        ' normally and need real definitions elsewhere.
        If (CriterionIsL2Temporal = True) Then
            net_file.WriteLine("     int                 setUseRecencyOfObservationScaling(bool);")
            net_file.WriteLine("     int                 setUseDirectionOfChangeScaling(bool);")
            net_file.WriteLine("     int                 setUseMagnitudeOfChangeScaling(bool);")
            net_file.WriteLine("     int                 setSmallChangeScale(double);")
            net_file.WriteLine("     int                 setLargeChangeScale(double);")
            net_file.WriteLine("     int                 setRightDirectionScale(double);")
            net_file.WriteLine("     int                 setWrongDirectionScale(double);")
            net_file.WriteLine("     int                 setSmallChangeRightDirectionScale(double);")
            net_file.WriteLine("     int                 setLargeChangeRightDirectionScale(double);")
            net_file.WriteLine("     int                 setSmallChangeWrongDirectionScale(double);")
            net_file.WriteLine("     int                 setLargeChangeWrongDirectionScale(double);")
            net_file.WriteLine("     int                 setDiscountRate(double);")
            net_file.WriteLine("     int                 setDataPreDifferenced(bool);")
        Else
            ' Otherwise every setter in this group becomes an inline stub returning 3. This keeps
            ' the public interface identical in both cases while the settings have no effect.
            net_file.WriteLine("     int                 setUseRecencyOfObservationScaling(bool){return 3;};")
            net_file.WriteLine("     int                 setUseDirectionOfChangeScaling(bool){return 3;};")
            net_file.WriteLine("     int                 setUseMagnitudeOfChangeScaling(bool){return 3;};")
            net_file.WriteLine("     int                 setSmallChangeScale(double){return 3;};")
            net_file.WriteLine("     int                 setLargeChangeScale(double){return 3;};")
            net_file.WriteLine("     int                 setRightDirectionScale(double){return 3;};")
            net_file.WriteLine("     int                 setWrongDirectionScale(double){return 3;};")
            net_file.WriteLine("     int                 setSmallChangeRightDirectionScale(double){return 3;};")
            net_file.WriteLine("     int                 setLargeChangeRightDirectionScale(double){return 3;};")
            net_file.WriteLine("     int                 setSmallChangeWrongDirectionScale(double){return 3;};")
            net_file.WriteLine("     int                 setLargeChangeWrongDirectionScale(double){return 3;};")
            net_file.WriteLine("     int                 setDiscountRate(double){return 3;};")
            net_file.WriteLine("     int                 setDataPreDifferenced(bool){return 3;};")
        End If

        net_file.WriteLine("")
        ' The fields below are emitted regardless of the flags, except for the hidden-layer
        ' transfer function field that follows.
        net_file.WriteLine("protected:")
        net_file.WriteLine("     int                 m_iNumberOfHiddenLayers;")
        net_file.WriteLine("     int                 m_iNumberOfGradientComponents;")
        net_file.WriteLine("     int                 m_iNumberOfStepSizes;")
        net_file.WriteLine("     int                 m_iNumberOfMomentums;")
        net_file.WriteLine("     bool                m_bDynamicNetwork;")
        net_file.WriteLine("     int                 m_iNumberOfTDNNAxons;")
        net_file.WriteLine("     int                 m_iOutputLayerTransferFunction;")

        ' The shape of this field follows the layer count. Zero layers emits no field, one layer
        ' emits a scalar, and any other value emits an array. For example, NumberOfHiddenLayers =
        ' 3 produces "int m_iHiddenLayerTransferFunction[ 3 ];".
        If (NumberOfHiddenLayers = 0) Then
        ElseIf (NumberOfHiddenLayers = 1) Then
            net_file.WriteLine("     int                 m_iHiddenLayerTransferFunction;")
        Else
            ' The & operator converts the number to text, so whatever NumberOfHiddenLayers holds
            ' is pasted into the array bound as-is.
            net_file.WriteLine("     int                 m_iHiddenLayerTransferFunction[ " & NumberOfHiddenLayers & " ];")
        End If

        ' The C++ class definition must end with "};", since the semicolon is required after a
        ' class body.
        net_file.WriteLine("};")
        ' Close flushes the StreamWriter's buffer to disk and releases the file. Without it, the
        ' header could be left incomplete or locked.
        net_file.Close()

    End Sub
End Class
