' Routes each add-in button click to a workbook macro, so the add-in's own code holds no
' neural-network logic. Every feature has two handlers: one for the Ribbon button and one for the
' legacy command-bar button. Each Ribbon handler forwards to the command-bar handler of the same
' feature, and that handler calls Excel's Application.Run with a fixed macro name. The macro that
' runs is chosen only by that string, so both user interfaces always trigger the same action. If
' the macro cannot be found in any open workbook, Run raises a COM error, and none of these
' handlers catch it.
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Ribbon callbacks ignore the control and pressed arguments and pass only sender on. The
    ''' command-bar handlers that receive it ignore sender too, so the Ribbon and command-bar paths
    ''' behave identically.
    ''' </summary>
    Private Sub ClassificationAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ClassificationAdxRibbonButton.OnClick
        ClassificationAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' Application.Run searches the open workbooks for a macro with this exact name. Renaming the
    ''' macro in the workbook without changing the string here breaks both the button and its Ribbon
    ''' twin.
    ''' </summary>
    Private Sub FunctionApproximationAdxCommandBarButton_Click(sender As Object) Handles FunctionApproximationAdxCommandBarButton.Click
        ExcelApp.Run("OnNewFunctionApproximationNetwork")
    End Sub

    Private Sub FunctionApproximationAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles FunctionApproximationAdxRibbonButton.OnClick
        FunctionApproximationAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' The pairing goes by the Handles clauses, not by matching names: CustomNetworkAdxRibbonButton
    ''' forwards here, and this handler runs the macro OnNewNetwork.
    ''' </summary>
    Private Sub CustomAdxCommandBarButton_Click(sender As Object) Handles CustomAdxCommandBarButton.Click
        ExcelApp.Run("OnNewNetwork")
    End Sub

    Private Sub CustomNetworkAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles CustomNetworkAdxRibbonButton.OnClick
        CustomAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' The Ribbon button OpenExistingAdxRibbonButton reaches this handler through its forwarding
    ''' method below, so both entry points open a network through OnOpenNetwork.
    ''' </summary>
    Private Sub OpenExistingNetworkAdxCommandBarButton_Click(sender As Object) Handles OpenExistingNetworkAdxCommandBarButton.Click
        ExcelApp.Run("OnOpenNetwork")
    End Sub

    Private Sub OpenExistingAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles OpenExistingAdxRibbonButton.OnClick
        OpenExistingNetworkAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' Single training run. The repeated-training and genetic variants below each call their own
    ''' macro, so training options live entirely in the workbook.
    ''' </summary>
    Private Sub TrainNetworkAdxCommandBarButton_Click(sender As Object) Handles TrainNetworkAdxCommandBarButton.Click
        ExcelApp.Run("OnTrain")
    End Sub

    Private Sub TrainNetworkAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles TrainNetworkAdxRibbonButton.OnClick
        TrainNetworkAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' OnTrainNTimes is a separate macro from OnTrain. Any prompt for the repeat count would have
    ''' to come from the macro, because no value is passed from here.
    ''' </summary>
    Private Sub TrainNTimesAdxCommandBarButton_Click(sender As Object) Handles TrainNTimesAdxCommandBarButton.Click
        ExcelApp.Run("OnTrainNTimes")
    End Sub

    Private Sub TrainNTimesAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles TrainNTimesAdxRibbonButton.OnClick
        TrainNTimesAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' Run is called with no macro arguments, here and throughout the file, so each macro must
    ''' collect its own inputs, such as which parameter to vary.
    ''' </summary>
    Private Sub VaryAParameterAdxCommandBarButton_Click(sender As Object) Handles VaryAParameterAdxCommandBarButton.Click
        ExcelApp.Run("OnVaryAParameter")
    End Sub

    Private Sub VaryAParameterAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles VaryAParameterAdxRibbonButton.OnClick
        VaryAParameterAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' Genetic training goes to its own macro, OnTrainGenetic, instead of passing a mode flag to
    ''' OnTrain.
    ''' </summary>
    Private Sub TrainGeneticAdxCommandBarButton_Click(sender As Object) Handles TrainGeneticAdxCommandBarButton.Click
        ExcelApp.Run("OnTrainGenetic")
    End Sub

    Private Sub TrainGeneticAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles TrainGeneticAdxRibbonButton.OnClick
        TrainGeneticAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' Testing runs the macro OnTest.
    ''' </summary>
    Private Sub TestNetworkAdxCommandBarButton_Click(sender As Object) Handles TestNetworkAdxCommandBarButton.Click
        ExcelApp.Run("OnTest")
    End Sub

    Private Sub TestNetworkAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles TestNetworkAdxRibbonButton.OnClick
        TestNetworkAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' The macro name OnSensitivityAboutTheMean does not follow the button name. Keep this string
    ''' in step with the workbook, not with the control name.
    ''' </summary>
    Private Sub SensitivityAnalysisAdxCommandBarButton_Click(sender As Object) Handles SensitivityAnalysisAdxCommandBarButton.Click
        ExcelApp.Run("OnSensitivityAboutTheMean")
    End Sub

    Private Sub SensitivityAnalysisAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SensitivityAnalysisAdxRibbonButton.OnClick
        SensitivityAnalysisAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' Reached from both LeaveNOutAdxCommandBarButton and, by forwarding,
    ''' LeaveNOutTrainTestAdxRibbonButton. Both end in the single macro OnLeaveNOutTrain.
    ''' </summary>
    Private Sub LeaveNOutAdxCommandBarButton_Click(sender As Object) Handles LeaveNOutAdxCommandBarButton.Click
        ExcelApp.Run("OnLeaveNOutTrain")
    End Sub

    Private Sub LeaveNOutTrainTestAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles LeaveNOutTrainTestAdxRibbonButton.OnClick
        LeaveNOutAdxCommandBarButton_Click(sender)
    End Sub

    Private Sub ApplyProductionSetAdxCommandBarButton_Click(sender As Object) Handles ApplyProductionSetAdxCommandBarButton.Click
        ExcelApp.Run("OnApplyProductionDataset")
    End Sub

    ''' <summary>
    ''' The Ribbon control is called ApplyProductionData, and it forwards to the ApplyProductionSet
    ''' command-bar handler. The macro that finally runs is OnApplyProductionDataset.
    ''' </summary>
    Private Sub ApplyProductionDataAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ApplyProductionDataAdxRibbonButton.OnClick
        ApplyProductionSetAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' Starts the batch workflow. The BatchManager handlers that follow each map one step to its
    ''' own OnBatchManager macro.
    ''' </summary>
    Private Sub NewBatchAdxCommandBarButton_Click(sender As Object) Handles NewBatchAdxCommandBarButton.Click
        ExcelApp.Run("OnNewBatch")
    End Sub

    Private Sub NewBatchAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles NewBatchAdxRibbonButton.OnClick
        NewBatchAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' Each batch step is a separate macro call with no state kept in the add-in. Any order the
    ''' steps rely on must be enforced inside the macros.
    ''' </summary>
    Private Sub BatchManagerPreprocessDataAdxCommandBarButton_Click(sender As Object) Handles BatchManagerPreprocessDataAdxCommandBarButton.Click
        ExcelApp.Run("OnBatchManagerPreprocessData")
    End Sub

    Private Sub BatchManagerPreprocessAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles BatchManagerPreprocessAdxRibbonButton.OnClick
        BatchManagerPreprocessDataAdxCommandBarButton_Click(sender)
    End Sub

    Private Sub BatchManagerAnalyzeDataAdxCommandBarButton_Click(sender As Object) Handles BatchManagerAnalyzeDataAdxCommandBarButton.Click
        ExcelApp.Run("OnBatchManagerAnalyzeData")
    End Sub

    Private Sub BatchManagerAnalyzeAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles BatchManagerAnalyzeAdxRibbonButton.OnClick
        BatchManagerAnalyzeDataAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' Data tagging runs as its own batch macro, OnBatchManagerTagData.
    ''' </summary>
    Private Sub BatchManagerTagDataAdxCommandBarButton_Click(sender As Object) Handles BatchManagerTagDataAdxCommandBarButton.Click
        ExcelApp.Run("OnBatchManagerTagData")
    End Sub

    Private Sub BatchManagerTagDataAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles BatchManagerTagDataAdxRibbonButton.OnClick
        BatchManagerTagDataAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' Creating a network from batch manager data uses OnBatchManagerCreateNetwork, which is
    ''' separate from the single-network creation macros above.
    ''' </summary>
    Private Sub BatchManagerCreateNetworkAdxCommandBarButton_Click(sender As Object) Handles BatchManagerCreateNetworkAdxCommandBarButton.Click
        ExcelApp.Run("OnBatchManagerCreateNetwork")
    End Sub

    Private Sub BatchManagerCreateNetworkAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles BatchManagerCreateNetworkAdxRibbonButton.OnClick
        BatchManagerCreateNetworkAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' Generating data files is a distinct batch step with its own macro.
    ''' </summary>
    Private Sub BatchManagerCreateDataFilesAdxCommandBarButton_Click(sender As Object) Handles BatchManagerCreateDataFilesAdxCommandBarButton.Click
        ExcelApp.Run("OnBatchManagerCreateDataFiles")
    End Sub

    Private Sub BatchManagerCreateDataFilesAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles BatchManagerCreateDataFilesAdxRibbonButton.OnClick
        BatchManagerCreateDataFilesAdxCommandBarButton_Click(sender)
    End Sub

    ''' <summary>
    ''' Final batch step. As with the others, the Ribbon handler below only forwards sender to this
    ''' method.
    ''' </summary>
    Private Sub BatchManagerTrainNetworkAdxCommandBarButton_Click(sender As Object) Handles BatchManagerTrainNetworkAdxCommandBarButton.Click
        ExcelApp.Run("OnBatchManagerTrainNetwork")
    End Sub

    Private Sub BatchManagerTrainNetworkAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles BatchManagerTrainNetworkAdxRibbonButton.OnClick
        BatchManagerTrainNetworkAdxCommandBarButton_Click(sender)
    End Sub

End Class
