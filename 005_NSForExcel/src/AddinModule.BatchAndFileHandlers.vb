' Connects Add-in Express command bar and ribbon buttons to macros by forwarding each click to
' ExcelApp.Run with a fixed macro name, covering batch runs, data sheet and report navigation, and
' data file creation, viewing and deletion. Each command bar handler holds the only call to Run
' for its action. The matching ribbon handler forwards its sender to that command bar handler, so
' the two surfaces share one call path. No state is kept between clicks and nothing needs to be
' called in any order. The macros do the actual work and are resolved by name at click time.
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop

Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Auto generated"


    ''' <summary>
    ''' The sender is never read. The macro name is a literal that Run resolves when the click
    ''' happens, not when the add-in compiles, so a renamed or unloaded macro only fails at click
    ''' time. No arguments are passed and any return value from Run is discarded. No error handling
    ''' is done here, so an exception from Run leaves this handler and reaches its caller.
    ''' </summary>
    Private Sub BatchManagerTestNetworkAdxCommandBarButton_Click(ByVal sender As Object) Handles BatchManagerTestNetworkAdxCommandBarButton.Click
        ExcelApp.Run("OnBatchManagerTestNetwork")
    End Sub


    ''' <summary>
    ''' The control and pressed values from the ribbon callback are ignored. Calling the command bar
    ''' handler rather than ExcelApp.Run directly means the macro name for this action is written in
    ''' one place only. Changing which macro a button runs therefore means editing the command bar
    ''' handler, and both buttons follow.
    ''' </summary>
    Private Sub BatchManagerTestNetworkAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles BatchManagerTestNetworkAdxRibbonButton.OnClick
        BatchManagerTestNetworkAdxCommandBarButton_Click(sender)
    End Sub


    ''' <summary>
    ''' The string must match the macro name exactly as Run receives it, because nothing between the
    ''' click and Run checks or changes it.
    ''' </summary>
    Private Sub RunBatchPreprocessDataAdxCommandBarButton_Click(ByVal sender As Object) Handles RunBatchPreprocessDataAdxCommandBarButton.Click
        ExcelApp.Run("OnRunBatchPreprocessData")
    End Sub


    Private Sub RunBatchPreprocessDataAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RunBatchPreprocessDataAdxRibbonButton.OnClick
        RunBatchPreprocessDataAdxCommandBarButton_Click(sender)
    End Sub


    ''' <summary>
    ''' Same pattern as the pairs above: the command bar click names the macro, and the ribbon
    ''' handler below reuses it.
    ''' </summary>
    Private Sub RunBatchAnalyzeDataAdxCommandBarButton_Click(ByVal sender As Object) Handles RunBatchAnalyzeDataAdxCommandBarButton.Click
        ExcelApp.Run("OnRunBatchAnalyzeData")
    End Sub


    Private Sub RunBatchAnalyzeDataAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RunBatchAnalyzeDataAdxRibbonButton.OnClick
        RunBatchAnalyzeDataAdxCommandBarButton_Click(sender)
    End Sub


    Private Sub RunBatchTagDataAdxCommandBarButton_Click(ByVal sender As Object) Handles RunBatchTagDataAdxCommandBarButton.Click
        ExcelApp.Run("OnRunBatchTagData")
    End Sub


    Private Sub RunBatchTagDataAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RunBatchTagDataAdxRibbonButton.OnClick
        RunBatchTagDataAdxCommandBarButton_Click(sender)
    End Sub


    Private Sub RunBatchCreateNetworkAdxCommandBarButton_Click(ByVal sender As Object) Handles RunBatchCreateNetworkAdxCommandBarButton.Click
        ExcelApp.Run("OnRunBatchCreateNetwork")
    End Sub


    Private Sub RunBatchCreateNetworkAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RunBatchCreateNetworkAdxRibbonButton.OnClick
        RunBatchCreateNetworkAdxCommandBarButton_Click(sender)
    End Sub


    ''' <summary>
    ''' Batch data file creation is a separate macro from the single-step file creation handlers
    ''' further down, and neither calls the other here.
    ''' </summary>
    Private Sub RunBatchCreateDataFilesAdxCommandBarButton_Click(ByVal sender As Object) Handles RunBatchCreateDataFilesAdxCommandBarButton.Click
        ExcelApp.Run("OnRunBatchCreateDataFiles")
    End Sub


    Private Sub RunBatchCreateDataFilesAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RunBatchCreateDataFilesAdxRibbonButton.OnClick
        RunBatchCreateDataFilesAdxCommandBarButton_Click(sender)
    End Sub


    Private Sub RunBatchTrainNetworkAdxCommandBarButton_Click(ByVal sender As Object) Handles RunBatchTrainNetworkAdxCommandBarButton.Click
        ExcelApp.Run("OnRunBatchTrainNetwork")
    End Sub


    Private Sub RunBatchTrainNetworkAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RunBatchTrainNetworkAdxRibbonButton.OnClick
        RunBatchTrainNetworkAdxCommandBarButton_Click(sender)
    End Sub


    Private Sub RunBatchTestNetworkAdxCommandBarButton_Click(ByVal sender As Object) Handles RunBatchTestNetworkAdxCommandBarButton.Click
        ExcelApp.Run("OnRunBatchTestNetwork")
    End Sub


    Private Sub RunBatchTestNetworkAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RunBatchTestNetworkAdxRibbonButton.OnClick
        RunBatchTestNetworkAdxCommandBarButton_Click(sender)
    End Sub


    ''' <summary>
    ''' The macro name is passed exactly as written in the literal, which differs in spelling from
    ''' the handler's name.
    ''' </summary>
    Private Sub GoToActiveDataSheetAdxCommandBarButton_Click(ByVal sender As Object) Handles GoToActiveDataSheetAdxCommandBarButton.Click
        ExcelApp.Run("OnGotoActiveDataSheet")
    End Sub


    Private Sub GoToActiveDataSheetAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles GoToActiveDataSheetAdxRibbonButton.OnClick
        GoToActiveDataSheetAdxCommandBarButton_Click(sender)
    End Sub


    ''' <summary>
    ''' Opens the general data sheets action, distinct from the jump to the active data sheet above.
    ''' Each uses its own macro name.
    ''' </summary>
    Private Sub DataSheetsAdxCommandBarButton_Click(ByVal sender As Object) Handles DataSheetsAdxCommandBarButton.Click
        ExcelApp.Run("OnDataSheets")
    End Sub


    Private Sub DataSheetsAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles DataSheetsAdxRibbonButton.OnClick
        DataSheetsAdxCommandBarButton_Click(sender)
    End Sub


    Private Sub GoToActiveReportAdxCommandBarButton_Click(ByVal sender As Object) Handles GoToActiveReportAdxCommandBarButton.Click
        ExcelApp.Run("OnGotoActiveReport")
    End Sub


    Private Sub GoToActiveReportAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles GoToActiveReportAdxRibbonButton.OnClick
        GoToActiveReportAdxCommandBarButton_Click(sender)
    End Sub


    ''' <summary>
    ''' Reports follows the same split as data sheets: a general macro here and an active-report
    ''' macro just above.
    ''' </summary>
    Private Sub ReportsAdxCommandBarButton_Click(ByVal sender As Object) Handles ReportsAdxCommandBarButton.Click
        ExcelApp.Run("OnReports")
    End Sub


    Private Sub ReportsAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ReportsAdxRibbonButton.OnClick
        ReportsAdxCommandBarButton_Click(sender)
    End Sub


    ''' <summary>
    ''' All files, training, cross-validation, testing and production each use their own macro name.
    ''' This handler does not call the four that follow, so any grouping of them happens inside the
    ''' macro.
    ''' </summary>
    Private Sub CreateAllFilesAdxCommandBarButton_Click(ByVal sender As Object) Handles CreateAllFilesAdxCommandBarButton.Click
        ExcelApp.Run("OnCreateAllFiles")
    End Sub


    Private Sub CreateAllFilesAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles CreateAllFilesAdxRibbonButton.OnClick
        CreateAllFilesAdxCommandBarButton_Click(sender)
    End Sub


    Private Sub CreateTrainingFilesAdxCommandBarButton_Click(ByVal sender As Object) Handles CreateTrainingFilesAdxCommandBarButton.Click
        ExcelApp.Run("OnCreateTrainingFiles")
    End Sub


    Private Sub CreateTrainingFilesAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles CreateTrainingFilesAdxRibbonButton.OnClick
        CreateTrainingFilesAdxCommandBarButton_Click(sender)
    End Sub


    Private Sub CreateCrossValidationFilesAdxCommandBarButton_Click(ByVal sender As Object) Handles CreateCrossValidationFilesAdxCommandBarButton.Click
        ExcelApp.Run("OnCreateCrossValidationFiles")
    End Sub


    Private Sub CreateCrossValidationFilesAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles CreateCrossValidationFilesAdxRibbonButton.OnClick
        CreateCrossValidationFilesAdxCommandBarButton_Click(sender)
    End Sub


    Private Sub CreateTestingFilesAdxCommandBarButton_Click(ByVal sender As Object) Handles CreateTestingFilesAdxCommandBarButton.Click
        ExcelApp.Run("OnCreateTestingFiles")
    End Sub


    Private Sub CreateTestingFilesAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles CreateTestingFilesAdxRibbonButton.OnClick
        CreateTestingFilesAdxCommandBarButton_Click(sender)
    End Sub


    ''' <summary>
    ''' The macro name here does not repeat the button's name, so renaming the button or its
    ''' handlers leaves the macro that runs unchanged.
    ''' </summary>
    Private Sub CreateProductionFilesAdxCommandBarButton_Click(ByVal sender As Object) Handles CreateProductionFilesAdxCommandBarButton.Click
        ExcelApp.Run("OnCreateProductionInputFile")
    End Sub


    Private Sub CreateProductionFilesAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles CreateProductionFilesAdxRibbonButton.OnClick
        CreateProductionFilesAdxCommandBarButton_Click(sender)
    End Sub


    ''' <summary>
    ''' Only the macro name is passed. Any choice of which data file to view has to happen inside
    ''' the macro, because the handler supplies nothing else.
    ''' </summary>
    Private Sub ViewDataFileAdxCommandBarButton_Click(ByVal sender As Object) Handles ViewDataFileAdxCommandBarButton.Click
        ExcelApp.Run("OnViewDataFile")
    End Sub


    Private Sub ViewDataFileAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ViewDataFileAdxRibbonButton.OnClick
        ViewDataFileAdxCommandBarButton_Click(sender)
    End Sub


    ''' <summary>
    ''' No ribbon handler in this file forwards to this one, so within this file only its command
    ''' bar button reaches the delete macro. Any confirmation before deleting has to come from the
    ''' macro, because this handler calls Run at once.
    ''' </summary>
    Private Sub DeleteDataFilesAdxCommandBarButton_Click(ByVal sender As Object) Handles DeleteDataFilesAdxCommandBarButton.Click
        ExcelApp.Run("OnDeleteDataFiles")
    End Sub

#End Region

End Class
