Imports AddinExpress.MSO

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Add-in Express Automatic Code"
    ' Required by Add-in Express - do not modify
    ' the methods within this region

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(AddinModule))
        Me.CaldeNex = New AddinExpress.MSO.ADXCommandBar(Me.components)
        Me.CaldeNexAdxCommandBarPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.ExpressBuilderAdxCommandBarPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.ExpressBuildAndTestAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ExpressApplyModelAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ExpressManageReportSheetsAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.PreprocessDataAdxCommandBarPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.DifferenceAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RandomizeRowsAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.SampleAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ShiftAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MovingAverageAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.EncodeTwoClassColumnAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.TranslateSymbolicColumnsAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.InsertColumnLabelsAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.CleanDataAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AnalyzeDataAdxCommandBarPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.CorrelationAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.TimeSeriesPlotAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.XYScatterPlotAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.HistogramAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.SummaryStatisticsAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.TrendAccuracyAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.TagDataAdxCommandBarPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.ColumnsAsInputAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ColumnsAsDesiredAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ColumnsAsSymbolAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RowsAsTrainingAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RowsAsCrossValidationAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RowsAsTestingAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RowsAsProductionAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AllColumnsAsInputAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AllNonNumericColumnsAsSymbolAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AllRowsAsTrainingAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RowsByPercentagesAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ClearTagsAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ClearColumnTagAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ClearSymbolTagAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ClearRowTagAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ClearAllTagsAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.SelectCrossSectionAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RefreshTagFormatsAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.BuildNewNetworkAdxCommandBarPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.ClassificationAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ClassificationPNNAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ClassificationTDNNAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.FunctionApproximationAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.FunctionApproximationGRNNAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.FunctionApproximationTDNNAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.CustomAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.OpenExistingNetworkAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.TrainNetworkAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.TrainNTimesAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.VaryAParameterAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.TrainGeneticAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.LeaveNOutAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.TestNetworkAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.SensitivityAnalysisAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ApplyProductionSetAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.NewBatchAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.BatchManagerAdxCommandBarPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.BatchManagerPreprocessDataAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.BatchManagerAnalyzeDataAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.BatchManagerTagDataAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.BatchManagerCreateNetworkAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.BatchManagerCreateDataFilesAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.BatchManagerTrainNetworkAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.BatchManagerTestNetworkAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RunBatchAdxCommandBarPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.RunBatchPreprocessDataAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RunBatchAnalyzeDataAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RunBatchTagDataAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RunBatchCreateNetworkAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RunBatchCreateDataFilesAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RunBatchTrainNetworkAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.RunBatchTestNetworkAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.DataSheetsAdxCommandBarPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.GoToActiveDataSheetAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.DataSheetsAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ReportsAdxCommandBarPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.GoToActiveReportAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ReportsAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.DataFilesAdxCommandBarPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.CreateAllFilesAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.CreateTrainingFilesAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.CreateCrossValidationFilesAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.CreateTestingFilesAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.CreateProductionFilesAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ViewDataFileAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.DeleteDataFilesAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.HelpAdxCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.CaldeNexAdxRibbonTab = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.WizardAdxRibbonGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.ExpressBuilderAdxRibbonMenu = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.BuildAndTestModelsAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ApplyModelAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonMenuSeparator1 = New AddinExpress.MSO.ADXRibbonMenuSeparator(Me.components)
        Me.ManageReportSheetsAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ExperimentAdxRibbonGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.PreprocessAdxRibbonMenu = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.DifferenceAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RandomizeRowsAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.SampleAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ShiftAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.MovingAverageAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.EncodeTwoClassColumnAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.TranslateSymbolicColumnsAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.InsertColumnLabelsAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.CleanDataAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AnalyzeAdxRibbonMenu = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.CorrelationAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.TimeSeriesPlotAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.XYScatterPlotAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.HistogramAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.SummaryStatisticsAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.TrendAccuracyAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.TagDataAdxRibbonMenu3 = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.ColumnsAsInputAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ColumnsAsDesiredAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ColumnsAsSymbolAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonMenuSeparator4 = New AddinExpress.MSO.ADXRibbonMenuSeparator(Me.components)
        Me.RowsAsTrainingAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RowsAsCrossValidationAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RowsAsTestingAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RowsAsProductionAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonMenuSeparator5 = New AddinExpress.MSO.ADXRibbonMenuSeparator(Me.components)
        Me.AllColumnsAsInputAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AllNonNumericColumnsAsSymbolAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AllRowsAsTrainingAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RowsByPercentagesAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonMenuSeparator6 = New AddinExpress.MSO.ADXRibbonMenuSeparator(Me.components)
        Me.ClearTagsAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ClearColumnTagAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ClearSymbolTagAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ClearRowTagAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ClearAllTagsAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonMenuSeparator7 = New AddinExpress.MSO.ADXRibbonMenuSeparator(Me.components)
        Me.SelectCrossSectionAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RefreshTagFormatsAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.NeuralNetworkConfigurationAdxRibbonGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.BuildNewNetworkAdxRibbonMenu = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.ClassificationAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ClassificationPNNAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ClassificationTDNNAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.FunctionApproximationAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.FunctionApproximationGRNNAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.FunctionApproximationTDNNAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.CustomNetworkAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.OpenExistingAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.TrainNetworkAdxRibbonGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.TrainNetworkAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.TrainNTimesAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.VaryAParameterAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.TrainGeneticAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.TrainAndTestAdxRibbonGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.LeaveNOutTrainTestAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.TestNetworkAdxRibbonGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.TestNetworkAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.SensitivityAnalysisAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ProductionAdxRibbonGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.ApplyProductionDataAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AutomationAdxRibbonGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.NewBatchAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.BatchManagerAdxRibbonMenu = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.BatchManagerPreprocessAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.BatchManagerAnalyzeAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.BatchManagerTagDataAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.BatchManagerCreateNetworkAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.BatchManagerCreateDataFilesAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.BatchManagerTrainNetworkAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.BatchManagerTestNetworkAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RunBatchAdxRibbonMenu = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.RunBatchPreprocessDataAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RunBatchAnalyzeDataAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RunBatchTagDataAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RunBatchCreateNetworkAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RunBatchCreateDataFilesAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RunBatchTrainNetworkAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RunBatchTestNetworkAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.MiscellaneousAdxRibbonGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.DataSheetsAdxRibbonMenu = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.GoToActiveDataSheetAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.DataSheetsAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ReportsAdxRibbonMenu = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.GoToActiveReportAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ReportsAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.DataFilesAdxRibbonMenu = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.CreateAllFilesAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonMenuSeparator2 = New AddinExpress.MSO.ADXRibbonMenuSeparator(Me.components)
        Me.CreateTrainingFilesAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.CreateCrossValidationFilesAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.CreateTestingFilesAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.CreateProductionFilesAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonMenuSeparator8 = New AddinExpress.MSO.ADXRibbonMenuSeparator(Me.components)
        Me.ViewDataFileAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonMenuSeparator3 = New AddinExpress.MSO.ADXRibbonMenuSeparator(Me.components)
        Me.DeleteDataFilesAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.HelpAdxRibbonGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.HelpAdxRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        '
        'CaldeNex
        '
        Me.CaldeNex.CommandBarName = "CaldeNexAdxCommandBar"
        Me.CaldeNex.CommandBarTag = "12dfef85-0d22-4fc6-b205-5e61862b2b65"
        Me.CaldeNex.Controls.Add(Me.CaldeNexAdxCommandBarPopup)
        Me.CaldeNex.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaExcel
        Me.CaldeNex.UpdateCounter = 5
        '
        'CaldeNexAdxCommandBarPopup
        '
        Me.CaldeNexAdxCommandBarPopup.Caption = "CaldeNex"
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.ExpressBuilderAdxCommandBarPopup)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.PreprocessDataAdxCommandBarPopup)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.AnalyzeDataAdxCommandBarPopup)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.TagDataAdxCommandBarPopup)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.BuildNewNetworkAdxCommandBarPopup)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.OpenExistingNetworkAdxCommandBarButton)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.TrainNetworkAdxCommandBarButton)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.TrainNTimesAdxCommandBarButton)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.VaryAParameterAdxCommandBarButton)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.TrainGeneticAdxCommandBarButton)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.LeaveNOutAdxCommandBarButton)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.TestNetworkAdxCommandBarButton)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.SensitivityAnalysisAdxCommandBarButton)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.ApplyProductionSetAdxCommandBarButton)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.NewBatchAdxCommandBarButton)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.BatchManagerAdxCommandBarPopup)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.RunBatchAdxCommandBarPopup)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.DataSheetsAdxCommandBarPopup)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.ReportsAdxCommandBarPopup)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.DataFilesAdxCommandBarPopup)
        Me.CaldeNexAdxCommandBarPopup.Controls.Add(Me.HelpAdxCommandBarButton)
        Me.CaldeNexAdxCommandBarPopup.ControlTag = "d5fad6c0-8417-43e0-8bd0-20b2ca62d311"
        Me.CaldeNexAdxCommandBarPopup.UpdateCounter = 2
        '
        'ExpressBuilderAdxCommandBarPopup
        '
        Me.ExpressBuilderAdxCommandBarPopup.Caption = "Express Builder"
        Me.ExpressBuilderAdxCommandBarPopup.Controls.Add(Me.ExpressBuildAndTestAdxCommandBarButton)
        Me.ExpressBuilderAdxCommandBarPopup.Controls.Add(Me.ExpressApplyModelAdxCommandBarButton)
        Me.ExpressBuilderAdxCommandBarPopup.Controls.Add(Me.ExpressManageReportSheetsAdxCommandBarButton)
        Me.ExpressBuilderAdxCommandBarPopup.ControlTag = "f754db3f-f130-4b21-b9f5-f8daf97440e9"
        Me.ExpressBuilderAdxCommandBarPopup.UpdateCounter = 2
        '
        'ExpressBuildAndTestAdxCommandBarButton
        '
        Me.ExpressBuildAndTestAdxCommandBarButton.Caption = "Get Started"
        Me.ExpressBuildAndTestAdxCommandBarButton.ControlTag = "cb254d53-9449-4645-b1d1-a51000d9878c"
        Me.ExpressBuildAndTestAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpressBuildAndTestAdxCommandBarButton.UpdateCounter = 11
        '
        'ExpressApplyModelAdxCommandBarButton
        '
        Me.ExpressApplyModelAdxCommandBarButton.Caption = "Apply Solution"
        Me.ExpressApplyModelAdxCommandBarButton.ControlTag = "f5b002f8-a451-4e85-90da-af063f18e4d0"
        Me.ExpressApplyModelAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpressApplyModelAdxCommandBarButton.UpdateCounter = 7
        '
        'ExpressManageReportSheetsAdxCommandBarButton
        '
        Me.ExpressManageReportSheetsAdxCommandBarButton.Caption = "Manage Report Sheets"
        Me.ExpressManageReportSheetsAdxCommandBarButton.ControlTag = "b40e7c26-936c-43a8-a0e5-1890a570a594"
        Me.ExpressManageReportSheetsAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpressManageReportSheetsAdxCommandBarButton.UpdateCounter = 7
        '
        'PreprocessDataAdxCommandBarPopup
        '
        Me.PreprocessDataAdxCommandBarPopup.Caption = "Preprocess Data"
        Me.PreprocessDataAdxCommandBarPopup.Controls.Add(Me.DifferenceAdxCommandBarButton)
        Me.PreprocessDataAdxCommandBarPopup.Controls.Add(Me.RandomizeRowsAdxCommandBarButton)
        Me.PreprocessDataAdxCommandBarPopup.Controls.Add(Me.SampleAdxCommandBarButton)
        Me.PreprocessDataAdxCommandBarPopup.Controls.Add(Me.ShiftAdxCommandBarButton)
        Me.PreprocessDataAdxCommandBarPopup.Controls.Add(Me.MovingAverageAdxCommandBarButton)
        Me.PreprocessDataAdxCommandBarPopup.Controls.Add(Me.EncodeTwoClassColumnAdxCommandBarButton)
        Me.PreprocessDataAdxCommandBarPopup.Controls.Add(Me.TranslateSymbolicColumnsAdxCommandBarButton)
        Me.PreprocessDataAdxCommandBarPopup.Controls.Add(Me.InsertColumnLabelsAdxCommandBarButton)
        Me.PreprocessDataAdxCommandBarPopup.Controls.Add(Me.CleanDataAdxCommandBarButton)
        Me.PreprocessDataAdxCommandBarPopup.ControlTag = "e0507f4a-05a9-466d-9281-bcba770ca9ad"
        Me.PreprocessDataAdxCommandBarPopup.UpdateCounter = 2
        '
        'DifferenceAdxCommandBarButton
        '
        Me.DifferenceAdxCommandBarButton.Caption = "Difference..."
        Me.DifferenceAdxCommandBarButton.ControlTag = "46026799-1ef9-448b-9011-9fd2610b1e4e"
        Me.DifferenceAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DifferenceAdxCommandBarButton.UpdateCounter = 4
        '
        'RandomizeRowsAdxCommandBarButton
        '
        Me.RandomizeRowsAdxCommandBarButton.Caption = "Randomize Rows"
        Me.RandomizeRowsAdxCommandBarButton.ControlTag = "410a6d63-bd30-4434-83f7-867b64fc1f24"
        Me.RandomizeRowsAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RandomizeRowsAdxCommandBarButton.UpdateCounter = 4
        '
        'SampleAdxCommandBarButton
        '
        Me.SampleAdxCommandBarButton.Caption = "Sample..."
        Me.SampleAdxCommandBarButton.ControlTag = "a12f88cc-286d-49b7-a972-0665d09eceb1"
        Me.SampleAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SampleAdxCommandBarButton.UpdateCounter = 4
        '
        'ShiftAdxCommandBarButton
        '
        Me.ShiftAdxCommandBarButton.Caption = "Shift..."
        Me.ShiftAdxCommandBarButton.ControlTag = "61e51e4b-5008-49e2-a73d-50eb33a8ffde"
        Me.ShiftAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShiftAdxCommandBarButton.UpdateCounter = 4
        '
        'MovingAverageAdxCommandBarButton
        '
        Me.MovingAverageAdxCommandBarButton.Caption = "Moving Average..."
        Me.MovingAverageAdxCommandBarButton.ControlTag = "580db8f3-921e-4599-9b33-5aced95c1bcb"
        Me.MovingAverageAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MovingAverageAdxCommandBarButton.UpdateCounter = 4
        '
        'EncodeTwoClassColumnAdxCommandBarButton
        '
        Me.EncodeTwoClassColumnAdxCommandBarButton.Caption = "Encode Two-Class Column..."
        Me.EncodeTwoClassColumnAdxCommandBarButton.ControlTag = "41857bd5-6873-42c7-b3bd-b04347dbff00"
        Me.EncodeTwoClassColumnAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.EncodeTwoClassColumnAdxCommandBarButton.UpdateCounter = 4
        '
        'TranslateSymbolicColumnsAdxCommandBarButton
        '
        Me.TranslateSymbolicColumnsAdxCommandBarButton.Caption = "Translate Symbolic Columns"
        Me.TranslateSymbolicColumnsAdxCommandBarButton.ControlTag = "ccfd58d7-f68b-4aa3-9feb-ca5555e36012"
        Me.TranslateSymbolicColumnsAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TranslateSymbolicColumnsAdxCommandBarButton.UpdateCounter = 4
        '
        'InsertColumnLabelsAdxCommandBarButton
        '
        Me.InsertColumnLabelsAdxCommandBarButton.Caption = "Insert Column Labels"
        Me.InsertColumnLabelsAdxCommandBarButton.ControlTag = "7797f12c-f8e1-4abd-a2e7-1d87d68965e9"
        Me.InsertColumnLabelsAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.InsertColumnLabelsAdxCommandBarButton.UpdateCounter = 4
        '
        'CleanDataAdxCommandBarButton
        '
        Me.CleanDataAdxCommandBarButton.Caption = "Clean Data..."
        Me.CleanDataAdxCommandBarButton.ControlTag = "f3f18e8f-4f98-4734-8da2-6a06f82c8daa"
        Me.CleanDataAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CleanDataAdxCommandBarButton.UpdateCounter = 5
        '
        'AnalyzeDataAdxCommandBarPopup
        '
        Me.AnalyzeDataAdxCommandBarPopup.Caption = "Analyze Data"
        Me.AnalyzeDataAdxCommandBarPopup.Controls.Add(Me.CorrelationAdxCommandBarButton)
        Me.AnalyzeDataAdxCommandBarPopup.Controls.Add(Me.TimeSeriesPlotAdxCommandBarButton)
        Me.AnalyzeDataAdxCommandBarPopup.Controls.Add(Me.XYScatterPlotAdxCommandBarButton)
        Me.AnalyzeDataAdxCommandBarPopup.Controls.Add(Me.HistogramAdxCommandBarButton)
        Me.AnalyzeDataAdxCommandBarPopup.Controls.Add(Me.SummaryStatisticsAdxCommandBarButton)
        Me.AnalyzeDataAdxCommandBarPopup.Controls.Add(Me.TrendAccuracyAdxCommandBarButton)
        Me.AnalyzeDataAdxCommandBarPopup.ControlTag = "e0552081-e001-4759-bbad-ab0326aa12aa"
        Me.AnalyzeDataAdxCommandBarPopup.UpdateCounter = 2
        '
        'CorrelationAdxCommandBarButton
        '
        Me.CorrelationAdxCommandBarButton.Caption = "Correlation"
        Me.CorrelationAdxCommandBarButton.ControlTag = "dd977324-5911-485c-89e3-1ab4f2475762"
        Me.CorrelationAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CorrelationAdxCommandBarButton.UpdateCounter = 4
        '
        'TimeSeriesPlotAdxCommandBarButton
        '
        Me.TimeSeriesPlotAdxCommandBarButton.Caption = "Time Series Plot"
        Me.TimeSeriesPlotAdxCommandBarButton.ControlTag = "5eb11701-2813-45a9-8dc5-919729164076"
        Me.TimeSeriesPlotAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TimeSeriesPlotAdxCommandBarButton.UpdateCounter = 4
        '
        'XYScatterPlotAdxCommandBarButton
        '
        Me.XYScatterPlotAdxCommandBarButton.Caption = "XY Scatter Plot"
        Me.XYScatterPlotAdxCommandBarButton.ControlTag = "4d1bfbe8-695c-4185-8282-4d00a412d05d"
        Me.XYScatterPlotAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.XYScatterPlotAdxCommandBarButton.UpdateCounter = 4
        '
        'HistogramAdxCommandBarButton
        '
        Me.HistogramAdxCommandBarButton.Caption = "Histogram..."
        Me.HistogramAdxCommandBarButton.ControlTag = "84f29fb8-7601-46ea-a176-72a556878bc1"
        Me.HistogramAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.HistogramAdxCommandBarButton.UpdateCounter = 4
        '
        'SummaryStatisticsAdxCommandBarButton
        '
        Me.SummaryStatisticsAdxCommandBarButton.Caption = "Summary Statistics..."
        Me.SummaryStatisticsAdxCommandBarButton.ControlTag = "951f1763-135e-4cf4-a83a-63be351df7c8"
        Me.SummaryStatisticsAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SummaryStatisticsAdxCommandBarButton.UpdateCounter = 6
        '
        'TrendAccuracyAdxCommandBarButton
        '
        Me.TrendAccuracyAdxCommandBarButton.Caption = "Trend Accuracy"
        Me.TrendAccuracyAdxCommandBarButton.ControlTag = "18884d21-2411-4fc8-be00-73bbd1a1349d"
        Me.TrendAccuracyAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrendAccuracyAdxCommandBarButton.UpdateCounter = 4
        '
        'TagDataAdxCommandBarPopup
        '
        Me.TagDataAdxCommandBarPopup.Caption = "Tag Data"
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.ColumnsAsInputAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.ColumnsAsDesiredAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.ColumnsAsSymbolAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.RowsAsTrainingAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.RowsAsCrossValidationAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.RowsAsTestingAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.RowsAsProductionAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.AllColumnsAsInputAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.AllNonNumericColumnsAsSymbolAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.AllRowsAsTrainingAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.RowsByPercentagesAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.ClearTagsAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.ClearColumnTagAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.ClearSymbolTagAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.ClearRowTagAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.ClearAllTagsAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.SelectCrossSectionAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.Controls.Add(Me.RefreshTagFormatsAdxCommandBarButton)
        Me.TagDataAdxCommandBarPopup.ControlTag = "007eb3fe-ea51-4a60-9f2a-106b196c43e5"
        Me.TagDataAdxCommandBarPopup.UpdateCounter = 2
        '
        'ColumnsAsInputAdxCommandBarButton
        '
        Me.ColumnsAsInputAdxCommandBarButton.Caption = "Column(s) As Input"
        Me.ColumnsAsInputAdxCommandBarButton.ControlTag = "fcb15cc6-52ea-4e99-938f-5390da0d17e8"
        Me.ColumnsAsInputAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColumnsAsInputAdxCommandBarButton.UpdateCounter = 5
        '
        'ColumnsAsDesiredAdxCommandBarButton
        '
        Me.ColumnsAsDesiredAdxCommandBarButton.Caption = "Column(s) As Desired"
        Me.ColumnsAsDesiredAdxCommandBarButton.ControlTag = "64c29d18-e44b-451f-a0bd-cf6919c0d288"
        Me.ColumnsAsDesiredAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColumnsAsDesiredAdxCommandBarButton.UpdateCounter = 4
        '
        'ColumnsAsSymbolAdxCommandBarButton
        '
        Me.ColumnsAsSymbolAdxCommandBarButton.Caption = "Column(s) As Symbol"
        Me.ColumnsAsSymbolAdxCommandBarButton.ControlTag = "9abac4d0-c41e-4338-b8c3-19d1b480c6b0"
        Me.ColumnsAsSymbolAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColumnsAsSymbolAdxCommandBarButton.UpdateCounter = 4
        '
        'RowsAsTrainingAdxCommandBarButton
        '
        Me.RowsAsTrainingAdxCommandBarButton.Caption = "Row(s) As Training"
        Me.RowsAsTrainingAdxCommandBarButton.ControlTag = "24147ee4-0bf4-4a1e-b4aa-e7de2d5686e7"
        Me.RowsAsTrainingAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowsAsTrainingAdxCommandBarButton.UpdateCounter = 4
        '
        'RowsAsCrossValidationAdxCommandBarButton
        '
        Me.RowsAsCrossValidationAdxCommandBarButton.Caption = "Row(s) As Cross Validation"
        Me.RowsAsCrossValidationAdxCommandBarButton.ControlTag = "cf00ac89-bf7f-4bce-9bc2-a36a777cba3c"
        Me.RowsAsCrossValidationAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowsAsCrossValidationAdxCommandBarButton.UpdateCounter = 4
        '
        'RowsAsTestingAdxCommandBarButton
        '
        Me.RowsAsTestingAdxCommandBarButton.Caption = "Row(s) As Testing"
        Me.RowsAsTestingAdxCommandBarButton.ControlTag = "b618e56a-9134-4368-95d1-dcf6591b91d5"
        Me.RowsAsTestingAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowsAsTestingAdxCommandBarButton.UpdateCounter = 4
        '
        'RowsAsProductionAdxCommandBarButton
        '
        Me.RowsAsProductionAdxCommandBarButton.Caption = "Row(s) As Production"
        Me.RowsAsProductionAdxCommandBarButton.ControlTag = "7bbce4c1-3e56-4fdf-beff-c3ce26c0a4b2"
        Me.RowsAsProductionAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowsAsProductionAdxCommandBarButton.UpdateCounter = 4
        '
        'AllColumnsAsInputAdxCommandBarButton
        '
        Me.AllColumnsAsInputAdxCommandBarButton.Caption = "All Columns As Input"
        Me.AllColumnsAsInputAdxCommandBarButton.ControlTag = "82878d3c-4449-4a84-806b-2be9ff73314e"
        Me.AllColumnsAsInputAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AllColumnsAsInputAdxCommandBarButton.UpdateCounter = 4
        '
        'AllNonNumericColumnsAsSymbolAdxCommandBarButton
        '
        Me.AllNonNumericColumnsAsSymbolAdxCommandBarButton.Caption = "All Non-Numeric Columns As Symbol"
        Me.AllNonNumericColumnsAsSymbolAdxCommandBarButton.ControlTag = "d0671de1-0a5d-4ad0-bafd-84a0656f0304"
        Me.AllNonNumericColumnsAsSymbolAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AllNonNumericColumnsAsSymbolAdxCommandBarButton.UpdateCounter = 8
        '
        'AllRowsAsTrainingAdxCommandBarButton
        '
        Me.AllRowsAsTrainingAdxCommandBarButton.Caption = "All Rows As Training"
        Me.AllRowsAsTrainingAdxCommandBarButton.ControlTag = "83373d78-2596-4fd7-8427-886332b5c14b"
        Me.AllRowsAsTrainingAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AllRowsAsTrainingAdxCommandBarButton.UpdateCounter = 4
        '
        'RowsByPercentagesAdxCommandBarButton
        '
        Me.RowsByPercentagesAdxCommandBarButton.Caption = "Rows By Percentages..."
        Me.RowsByPercentagesAdxCommandBarButton.ControlTag = "0546ed45-1494-4743-aef6-5c645e8cf885"
        Me.RowsByPercentagesAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowsByPercentagesAdxCommandBarButton.UpdateCounter = 4
        '
        'ClearTagsAdxCommandBarButton
        '
        Me.ClearTagsAdxCommandBarButton.Caption = "Clear Tags..."
        Me.ClearTagsAdxCommandBarButton.ControlTag = "6af6072f-7d25-486b-a3dd-60a6bee51bb0"
        Me.ClearTagsAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClearTagsAdxCommandBarButton.UpdateCounter = 4
        '
        'ClearColumnTagAdxCommandBarButton
        '
        Me.ClearColumnTagAdxCommandBarButton.Caption = "Clear Column Tag"
        Me.ClearColumnTagAdxCommandBarButton.ControlTag = "ac7aed74-e841-4f58-987b-51fe9ef41559"
        Me.ClearColumnTagAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClearColumnTagAdxCommandBarButton.UpdateCounter = 4
        '
        'ClearSymbolTagAdxCommandBarButton
        '
        Me.ClearSymbolTagAdxCommandBarButton.Caption = "Clear Symbol Tag"
        Me.ClearSymbolTagAdxCommandBarButton.ControlTag = "6f1a6f5f-9fe8-4bc9-849c-148538ce0986"
        Me.ClearSymbolTagAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClearSymbolTagAdxCommandBarButton.UpdateCounter = 4
        '
        'ClearRowTagAdxCommandBarButton
        '
        Me.ClearRowTagAdxCommandBarButton.Caption = "Clear Row Tag"
        Me.ClearRowTagAdxCommandBarButton.ControlTag = "30b22fd8-cb99-461a-8a50-22f4822dc3c0"
        Me.ClearRowTagAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClearRowTagAdxCommandBarButton.UpdateCounter = 4
        '
        'ClearAllTagsAdxCommandBarButton
        '
        Me.ClearAllTagsAdxCommandBarButton.Caption = "Clear All Tags"
        Me.ClearAllTagsAdxCommandBarButton.ControlTag = "cf11742d-909d-4fb7-ac90-f88271f84946"
        Me.ClearAllTagsAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClearAllTagsAdxCommandBarButton.UpdateCounter = 4
        '
        'SelectCrossSectionAdxCommandBarButton
        '
        Me.SelectCrossSectionAdxCommandBarButton.Caption = "Select Cross Section..."
        Me.SelectCrossSectionAdxCommandBarButton.ControlTag = "b2b7c6dd-cd3c-4932-af15-e3c268a14108"
        Me.SelectCrossSectionAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SelectCrossSectionAdxCommandBarButton.UpdateCounter = 4
        '
        'RefreshTagFormatsAdxCommandBarButton
        '
        Me.RefreshTagFormatsAdxCommandBarButton.Caption = "Refresh Tag Formats"
        Me.RefreshTagFormatsAdxCommandBarButton.ControlTag = "9d60e8a0-6a60-4e82-aa79-ddf7b8701d3b"
        Me.RefreshTagFormatsAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RefreshTagFormatsAdxCommandBarButton.UpdateCounter = 4
        '
        'BuildNewNetworkAdxCommandBarPopup
        '
        Me.BuildNewNetworkAdxCommandBarPopup.Caption = "Build Network"
        Me.BuildNewNetworkAdxCommandBarPopup.Controls.Add(Me.ClassificationAdxCommandBarButton)
        Me.BuildNewNetworkAdxCommandBarPopup.Controls.Add(Me.ClassificationPNNAdxCommandBarButton)
        Me.BuildNewNetworkAdxCommandBarPopup.Controls.Add(Me.ClassificationTDNNAdxCommandBarButton)
        Me.BuildNewNetworkAdxCommandBarPopup.Controls.Add(Me.FunctionApproximationAdxCommandBarButton)
        Me.BuildNewNetworkAdxCommandBarPopup.Controls.Add(Me.FunctionApproximationGRNNAdxCommandBarButton)
        Me.BuildNewNetworkAdxCommandBarPopup.Controls.Add(Me.FunctionApproximationTDNNAdxCommandBarButton)
        Me.BuildNewNetworkAdxCommandBarPopup.Controls.Add(Me.CustomAdxCommandBarButton)
        Me.BuildNewNetworkAdxCommandBarPopup.ControlTag = "60380551-d63b-48ae-8c5a-4d0555302158"
        Me.BuildNewNetworkAdxCommandBarPopup.UpdateCounter = 3
        '
        'ClassificationAdxCommandBarButton
        '
        Me.ClassificationAdxCommandBarButton.Caption = "Classification MLP (> 1000 rows)"
        Me.ClassificationAdxCommandBarButton.ControlTag = "ea139e1f-a51d-4888-afdb-2615878a037e"
        Me.ClassificationAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClassificationAdxCommandBarButton.UpdateCounter = 6
        '
        'ClassificationPNNAdxCommandBarButton
        '
        Me.ClassificationPNNAdxCommandBarButton.Caption = "Classification PNN (< 10000 rows)"
        Me.ClassificationPNNAdxCommandBarButton.ControlTag = "6fdc78a8-1f67-4352-be88-4462e5287c41"
        Me.ClassificationPNNAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClassificationPNNAdxCommandBarButton.UpdateCounter = 5
        '
        'ClassificationTDNNAdxCommandBarButton
        '
        Me.ClassificationTDNNAdxCommandBarButton.Caption = "Classification TDNN (Time-Dependent Data)"
        Me.ClassificationTDNNAdxCommandBarButton.ControlTag = "38962ba2-2a05-404c-a380-15457b8f5666"
        Me.ClassificationTDNNAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClassificationTDNNAdxCommandBarButton.UpdateCounter = 4
        '
        'FunctionApproximationAdxCommandBarButton
        '
        Me.FunctionApproximationAdxCommandBarButton.Caption = "Regression MLP (> 1000 rows)"
        Me.FunctionApproximationAdxCommandBarButton.ControlTag = "e5bf08cf-cf2f-407a-9ba1-63904457ce43"
        Me.FunctionApproximationAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FunctionApproximationAdxCommandBarButton.UpdateCounter = 6
        '
        'FunctionApproximationGRNNAdxCommandBarButton
        '
        Me.FunctionApproximationGRNNAdxCommandBarButton.Caption = "Regression GRNN (< 10000 rows)"
        Me.FunctionApproximationGRNNAdxCommandBarButton.ControlTag = "d8810f1b-ca4e-40a6-812d-0ecc06552871"
        Me.FunctionApproximationGRNNAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FunctionApproximationGRNNAdxCommandBarButton.UpdateCounter = 5
        '
        'FunctionApproximationTDNNAdxCommandBarButton
        '
        Me.FunctionApproximationTDNNAdxCommandBarButton.Caption = "Regression TDNN (Time-Dependent Data)"
        Me.FunctionApproximationTDNNAdxCommandBarButton.ControlTag = "db8ee7cd-9202-4db8-9af1-9d060c55c1af"
        Me.FunctionApproximationTDNNAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FunctionApproximationTDNNAdxCommandBarButton.UpdateCounter = 4
        '
        'CustomAdxCommandBarButton
        '
        Me.CustomAdxCommandBarButton.Caption = "Custom Network"
        Me.CustomAdxCommandBarButton.ControlTag = "059fb856-0dd9-442a-b087-889995aaec35"
        Me.CustomAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CustomAdxCommandBarButton.UpdateCounter = 5
        '
        'OpenExistingNetworkAdxCommandBarButton
        '
        Me.OpenExistingNetworkAdxCommandBarButton.Caption = "Open Existing Network..."
        Me.OpenExistingNetworkAdxCommandBarButton.ControlTag = "ba3152c4-fa88-4b58-ab31-f152e78455c3"
        Me.OpenExistingNetworkAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.OpenExistingNetworkAdxCommandBarButton.UpdateCounter = 4
        '
        'TrainNetworkAdxCommandBarButton
        '
        Me.TrainNetworkAdxCommandBarButton.Caption = "Train Network..."
        Me.TrainNetworkAdxCommandBarButton.ControlTag = "951de20b-4129-490d-95e6-7507e51f4626"
        Me.TrainNetworkAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrainNetworkAdxCommandBarButton.UpdateCounter = 4
        '
        'TrainNTimesAdxCommandBarButton
        '
        Me.TrainNTimesAdxCommandBarButton.Caption = "Train N Times..."
        Me.TrainNTimesAdxCommandBarButton.ControlTag = "7a369895-26eb-429b-a8f7-c518e46ea4a2"
        Me.TrainNTimesAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrainNTimesAdxCommandBarButton.UpdateCounter = 4
        '
        'VaryAParameterAdxCommandBarButton
        '
        Me.VaryAParameterAdxCommandBarButton.Caption = "Vary a Parameter..."
        Me.VaryAParameterAdxCommandBarButton.ControlTag = "35988cfb-e22b-457d-b91f-0b33925687a3"
        Me.VaryAParameterAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.VaryAParameterAdxCommandBarButton.UpdateCounter = 6
        '
        'TrainGeneticAdxCommandBarButton
        '
        Me.TrainGeneticAdxCommandBarButton.Caption = "Train Genetic..."
        Me.TrainGeneticAdxCommandBarButton.ControlTag = "3c12bc29-d99b-4ce0-a08a-58e0eb7b0c94"
        Me.TrainGeneticAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrainGeneticAdxCommandBarButton.UpdateCounter = 4
        '
        'LeaveNOutAdxCommandBarButton
        '
        Me.LeaveNOutAdxCommandBarButton.Caption = "Leave N Out"
        Me.LeaveNOutAdxCommandBarButton.ControlTag = "6987f6c5-0cc3-4aaa-a6e7-025b0f0b15d7"
        Me.LeaveNOutAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.LeaveNOutAdxCommandBarButton.UpdateCounter = 5
        '
        'TestNetworkAdxCommandBarButton
        '
        Me.TestNetworkAdxCommandBarButton.Caption = "Test Network..."
        Me.TestNetworkAdxCommandBarButton.ControlTag = "9fa29c98-eb9d-4925-8f45-fe9b35e94af5"
        Me.TestNetworkAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TestNetworkAdxCommandBarButton.UpdateCounter = 4
        '
        'SensitivityAnalysisAdxCommandBarButton
        '
        Me.SensitivityAnalysisAdxCommandBarButton.Caption = "Sensitivity Analysis..."
        Me.SensitivityAnalysisAdxCommandBarButton.ControlTag = "e80a8844-6ea4-4355-aeef-d99c9adc8fa7"
        Me.SensitivityAnalysisAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SensitivityAnalysisAdxCommandBarButton.UpdateCounter = 4
        '
        'ApplyProductionSetAdxCommandBarButton
        '
        Me.ApplyProductionSetAdxCommandBarButton.Caption = "Apply New Data"
        Me.ApplyProductionSetAdxCommandBarButton.ControlTag = "e371c3ef-2e09-43ee-b4ce-41955af6617b"
        Me.ApplyProductionSetAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ApplyProductionSetAdxCommandBarButton.UpdateCounter = 7
        '
        'NewBatchAdxCommandBarButton
        '
        Me.NewBatchAdxCommandBarButton.Caption = "New Batch..."
        Me.NewBatchAdxCommandBarButton.ControlTag = "5d74e0eb-1d96-474d-b732-18034e35bfd7"
        Me.NewBatchAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.NewBatchAdxCommandBarButton.UpdateCounter = 4
        '
        'BatchManagerAdxCommandBarPopup
        '
        Me.BatchManagerAdxCommandBarPopup.Caption = "Batch Manager"
        Me.BatchManagerAdxCommandBarPopup.Controls.Add(Me.BatchManagerPreprocessDataAdxCommandBarButton)
        Me.BatchManagerAdxCommandBarPopup.Controls.Add(Me.BatchManagerAnalyzeDataAdxCommandBarButton)
        Me.BatchManagerAdxCommandBarPopup.Controls.Add(Me.BatchManagerTagDataAdxCommandBarButton)
        Me.BatchManagerAdxCommandBarPopup.Controls.Add(Me.BatchManagerCreateNetworkAdxCommandBarButton)
        Me.BatchManagerAdxCommandBarPopup.Controls.Add(Me.BatchManagerCreateDataFilesAdxCommandBarButton)
        Me.BatchManagerAdxCommandBarPopup.Controls.Add(Me.BatchManagerTrainNetworkAdxCommandBarButton)
        Me.BatchManagerAdxCommandBarPopup.Controls.Add(Me.BatchManagerTestNetworkAdxCommandBarButton)
        Me.BatchManagerAdxCommandBarPopup.ControlTag = "014874f5-a88a-4225-ae89-8e05f17181e1"
        Me.BatchManagerAdxCommandBarPopup.UpdateCounter = 2
        '
        'BatchManagerPreprocessDataAdxCommandBarButton
        '
        Me.BatchManagerPreprocessDataAdxCommandBarButton.Caption = "Preprocess Data..."
        Me.BatchManagerPreprocessDataAdxCommandBarButton.ControlTag = "7a93e060-6695-4b1f-bd85-820c02b01e65"
        Me.BatchManagerPreprocessDataAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerPreprocessDataAdxCommandBarButton.UpdateCounter = 4
        '
        'BatchManagerAnalyzeDataAdxCommandBarButton
        '
        Me.BatchManagerAnalyzeDataAdxCommandBarButton.Caption = "Analyze Data..."
        Me.BatchManagerAnalyzeDataAdxCommandBarButton.ControlTag = "f9b7528f-5767-49b7-98da-30343a0cfce1"
        Me.BatchManagerAnalyzeDataAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerAnalyzeDataAdxCommandBarButton.UpdateCounter = 4
        '
        'BatchManagerTagDataAdxCommandBarButton
        '
        Me.BatchManagerTagDataAdxCommandBarButton.Caption = "Tag Data..."
        Me.BatchManagerTagDataAdxCommandBarButton.ControlTag = "ba87276a-bd7d-47f2-abe2-b2c165166cc2"
        Me.BatchManagerTagDataAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerTagDataAdxCommandBarButton.UpdateCounter = 4
        '
        'BatchManagerCreateNetworkAdxCommandBarButton
        '
        Me.BatchManagerCreateNetworkAdxCommandBarButton.Caption = "Create Network..."
        Me.BatchManagerCreateNetworkAdxCommandBarButton.ControlTag = "bfc09acc-32ed-40da-a0ea-94b92dcde043"
        Me.BatchManagerCreateNetworkAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerCreateNetworkAdxCommandBarButton.UpdateCounter = 4
        '
        'BatchManagerCreateDataFilesAdxCommandBarButton
        '
        Me.BatchManagerCreateDataFilesAdxCommandBarButton.Caption = "Create Data Files..."
        Me.BatchManagerCreateDataFilesAdxCommandBarButton.ControlTag = "20e7c666-8d55-4590-b064-64562208d4d4"
        Me.BatchManagerCreateDataFilesAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerCreateDataFilesAdxCommandBarButton.UpdateCounter = 4
        '
        'BatchManagerTrainNetworkAdxCommandBarButton
        '
        Me.BatchManagerTrainNetworkAdxCommandBarButton.Caption = "Train Network..."
        Me.BatchManagerTrainNetworkAdxCommandBarButton.ControlTag = "0fad9d1a-8c85-46b2-b930-ae8e9653db2d"
        Me.BatchManagerTrainNetworkAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerTrainNetworkAdxCommandBarButton.UpdateCounter = 4
        '
        'BatchManagerTestNetworkAdxCommandBarButton
        '
        Me.BatchManagerTestNetworkAdxCommandBarButton.Caption = "Test Network..."
        Me.BatchManagerTestNetworkAdxCommandBarButton.ControlTag = "3adc1532-e612-4ae2-acc9-2339445b1c13"
        Me.BatchManagerTestNetworkAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerTestNetworkAdxCommandBarButton.UpdateCounter = 4
        '
        'RunBatchAdxCommandBarPopup
        '
        Me.RunBatchAdxCommandBarPopup.Caption = "Run Batch"
        Me.RunBatchAdxCommandBarPopup.Controls.Add(Me.RunBatchPreprocessDataAdxCommandBarButton)
        Me.RunBatchAdxCommandBarPopup.Controls.Add(Me.RunBatchAnalyzeDataAdxCommandBarButton)
        Me.RunBatchAdxCommandBarPopup.Controls.Add(Me.RunBatchTagDataAdxCommandBarButton)
        Me.RunBatchAdxCommandBarPopup.Controls.Add(Me.RunBatchCreateNetworkAdxCommandBarButton)
        Me.RunBatchAdxCommandBarPopup.Controls.Add(Me.RunBatchCreateDataFilesAdxCommandBarButton)
        Me.RunBatchAdxCommandBarPopup.Controls.Add(Me.RunBatchTrainNetworkAdxCommandBarButton)
        Me.RunBatchAdxCommandBarPopup.Controls.Add(Me.RunBatchTestNetworkAdxCommandBarButton)
        Me.RunBatchAdxCommandBarPopup.ControlTag = "031c11b1-275a-4b32-bab9-c728a966c14a"
        Me.RunBatchAdxCommandBarPopup.UpdateCounter = 2
        '
        'RunBatchPreprocessDataAdxCommandBarButton
        '
        Me.RunBatchPreprocessDataAdxCommandBarButton.Caption = "Preprocess Data..."
        Me.RunBatchPreprocessDataAdxCommandBarButton.ControlTag = "96173bfd-21d5-43d0-88a7-05fd51534f8f"
        Me.RunBatchPreprocessDataAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchPreprocessDataAdxCommandBarButton.UpdateCounter = 4
        '
        'RunBatchAnalyzeDataAdxCommandBarButton
        '
        Me.RunBatchAnalyzeDataAdxCommandBarButton.Caption = "Analyze Data..."
        Me.RunBatchAnalyzeDataAdxCommandBarButton.ControlTag = "2cbed338-a8be-4de5-9c82-2f96ee12fa0b"
        Me.RunBatchAnalyzeDataAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchAnalyzeDataAdxCommandBarButton.UpdateCounter = 4
        '
        'RunBatchTagDataAdxCommandBarButton
        '
        Me.RunBatchTagDataAdxCommandBarButton.Caption = "Tag Data..."
        Me.RunBatchTagDataAdxCommandBarButton.ControlTag = "32c732b6-26d6-4ee3-85eb-376d0e14a524"
        Me.RunBatchTagDataAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchTagDataAdxCommandBarButton.UpdateCounter = 4
        '
        'RunBatchCreateNetworkAdxCommandBarButton
        '
        Me.RunBatchCreateNetworkAdxCommandBarButton.Caption = "Create Network..."
        Me.RunBatchCreateNetworkAdxCommandBarButton.ControlTag = "bfcfbb64-366b-4cf5-9101-8f71e5b075df"
        Me.RunBatchCreateNetworkAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchCreateNetworkAdxCommandBarButton.UpdateCounter = 4
        '
        'RunBatchCreateDataFilesAdxCommandBarButton
        '
        Me.RunBatchCreateDataFilesAdxCommandBarButton.Caption = "Create Data Files..."
        Me.RunBatchCreateDataFilesAdxCommandBarButton.ControlTag = "497d1c4f-3554-487c-b534-dedeb522454b"
        Me.RunBatchCreateDataFilesAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchCreateDataFilesAdxCommandBarButton.UpdateCounter = 4
        '
        'RunBatchTrainNetworkAdxCommandBarButton
        '
        Me.RunBatchTrainNetworkAdxCommandBarButton.Caption = "Train Network..."
        Me.RunBatchTrainNetworkAdxCommandBarButton.ControlTag = "95c08ace-f340-4942-a7ca-667a20c024e4"
        Me.RunBatchTrainNetworkAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchTrainNetworkAdxCommandBarButton.UpdateCounter = 4
        '
        'RunBatchTestNetworkAdxCommandBarButton
        '
        Me.RunBatchTestNetworkAdxCommandBarButton.Caption = "Test Network..."
        Me.RunBatchTestNetworkAdxCommandBarButton.ControlTag = "89baae66-89cc-4fe8-a1e4-14c92f8db570"
        Me.RunBatchTestNetworkAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchTestNetworkAdxCommandBarButton.UpdateCounter = 4
        '
        'DataSheetsAdxCommandBarPopup
        '
        Me.DataSheetsAdxCommandBarPopup.Caption = "Data Sheets"
        Me.DataSheetsAdxCommandBarPopup.Controls.Add(Me.GoToActiveDataSheetAdxCommandBarButton)
        Me.DataSheetsAdxCommandBarPopup.Controls.Add(Me.DataSheetsAdxCommandBarButton)
        Me.DataSheetsAdxCommandBarPopup.ControlTag = "19940ce5-5dd4-467b-a8eb-6fbdab29e853"
        Me.DataSheetsAdxCommandBarPopup.UpdateCounter = 2
        '
        'GoToActiveDataSheetAdxCommandBarButton
        '
        Me.GoToActiveDataSheetAdxCommandBarButton.Caption = "Go To Active Data Sheet"
        Me.GoToActiveDataSheetAdxCommandBarButton.ControlTag = "6aa4c608-2e8e-4fc6-8584-32124285d79a"
        Me.GoToActiveDataSheetAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.GoToActiveDataSheetAdxCommandBarButton.UpdateCounter = 4
        '
        'DataSheetsAdxCommandBarButton
        '
        Me.DataSheetsAdxCommandBarButton.Caption = "Data Sheets..."
        Me.DataSheetsAdxCommandBarButton.ControlTag = "315e5899-5c28-4880-a0d2-9097ee0bb3fe"
        Me.DataSheetsAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DataSheetsAdxCommandBarButton.UpdateCounter = 4
        '
        'ReportsAdxCommandBarPopup
        '
        Me.ReportsAdxCommandBarPopup.Caption = "Reports"
        Me.ReportsAdxCommandBarPopup.Controls.Add(Me.GoToActiveReportAdxCommandBarButton)
        Me.ReportsAdxCommandBarPopup.Controls.Add(Me.ReportsAdxCommandBarButton)
        Me.ReportsAdxCommandBarPopup.ControlTag = "45d41cbf-e755-42ea-8cc5-5d05a724d730"
        Me.ReportsAdxCommandBarPopup.UpdateCounter = 2
        '
        'GoToActiveReportAdxCommandBarButton
        '
        Me.GoToActiveReportAdxCommandBarButton.Caption = "Go To Active Report"
        Me.GoToActiveReportAdxCommandBarButton.ControlTag = "4c4ccf65-bcd3-4828-957f-9ff152d76508"
        Me.GoToActiveReportAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.GoToActiveReportAdxCommandBarButton.UpdateCounter = 4
        '
        'ReportsAdxCommandBarButton
        '
        Me.ReportsAdxCommandBarButton.Caption = "Reports..."
        Me.ReportsAdxCommandBarButton.ControlTag = "82bc427b-b8c6-49a9-9376-246ddc2524d2"
        Me.ReportsAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ReportsAdxCommandBarButton.UpdateCounter = 4
        '
        'DataFilesAdxCommandBarPopup
        '
        Me.DataFilesAdxCommandBarPopup.Caption = "Data Files"
        Me.DataFilesAdxCommandBarPopup.Controls.Add(Me.CreateAllFilesAdxCommandBarButton)
        Me.DataFilesAdxCommandBarPopup.Controls.Add(Me.CreateTrainingFilesAdxCommandBarButton)
        Me.DataFilesAdxCommandBarPopup.Controls.Add(Me.CreateCrossValidationFilesAdxCommandBarButton)
        Me.DataFilesAdxCommandBarPopup.Controls.Add(Me.CreateTestingFilesAdxCommandBarButton)
        Me.DataFilesAdxCommandBarPopup.Controls.Add(Me.CreateProductionFilesAdxCommandBarButton)
        Me.DataFilesAdxCommandBarPopup.Controls.Add(Me.ViewDataFileAdxCommandBarButton)
        Me.DataFilesAdxCommandBarPopup.Controls.Add(Me.DeleteDataFilesAdxCommandBarButton)
        Me.DataFilesAdxCommandBarPopup.ControlTag = "63eeb255-2769-4488-aedb-d3e686257c9e"
        Me.DataFilesAdxCommandBarPopup.UpdateCounter = 2
        '
        'CreateAllFilesAdxCommandBarButton
        '
        Me.CreateAllFilesAdxCommandBarButton.Caption = "Create All Files"
        Me.CreateAllFilesAdxCommandBarButton.ControlTag = "6db913f8-b5d9-4bf8-8b37-08f273f2ead1"
        Me.CreateAllFilesAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CreateAllFilesAdxCommandBarButton.UpdateCounter = 4
        '
        'CreateTrainingFilesAdxCommandBarButton
        '
        Me.CreateTrainingFilesAdxCommandBarButton.Caption = "Create Training Files"
        Me.CreateTrainingFilesAdxCommandBarButton.ControlTag = "5374dcec-d7bd-4da2-8879-5777f28c3ae2"
        Me.CreateTrainingFilesAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CreateTrainingFilesAdxCommandBarButton.UpdateCounter = 4
        '
        'CreateCrossValidationFilesAdxCommandBarButton
        '
        Me.CreateCrossValidationFilesAdxCommandBarButton.Caption = "Create Cross Validation Files"
        Me.CreateCrossValidationFilesAdxCommandBarButton.ControlTag = "cdf1f180-b188-43a6-945b-356ae8d47546"
        Me.CreateCrossValidationFilesAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CreateCrossValidationFilesAdxCommandBarButton.UpdateCounter = 4
        '
        'CreateTestingFilesAdxCommandBarButton
        '
        Me.CreateTestingFilesAdxCommandBarButton.Caption = "Create Testing Files"
        Me.CreateTestingFilesAdxCommandBarButton.ControlTag = "b8da92c1-8ed5-4722-955f-0dc664149ba4"
        Me.CreateTestingFilesAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CreateTestingFilesAdxCommandBarButton.UpdateCounter = 4
        '
        'CreateProductionFilesAdxCommandBarButton
        '
        Me.CreateProductionFilesAdxCommandBarButton.Caption = "Create Production Files"
        Me.CreateProductionFilesAdxCommandBarButton.ControlTag = "93aed5bf-9d68-4fa8-87a2-6e0913aae389"
        Me.CreateProductionFilesAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CreateProductionFilesAdxCommandBarButton.UpdateCounter = 4
        '
        'ViewDataFileAdxCommandBarButton
        '
        Me.ViewDataFileAdxCommandBarButton.Caption = "View Data File..."
        Me.ViewDataFileAdxCommandBarButton.ControlTag = "437ba1cc-d73e-4e3f-8ec1-7e8c192a7951"
        Me.ViewDataFileAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ViewDataFileAdxCommandBarButton.UpdateCounter = 4
        '
        'DeleteDataFilesAdxCommandBarButton
        '
        Me.DeleteDataFilesAdxCommandBarButton.Caption = "Delete Data Files"
        Me.DeleteDataFilesAdxCommandBarButton.ControlTag = "ae10b8ea-8fd5-4f00-9446-c1c25c2b8552"
        Me.DeleteDataFilesAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DeleteDataFilesAdxCommandBarButton.UpdateCounter = 4
        '
        'HelpAdxCommandBarButton
        '
        Me.HelpAdxCommandBarButton.Caption = "Help"
        Me.HelpAdxCommandBarButton.ControlTag = "b05bff5c-c616-427e-8c97-e8cef155f9e4"
        Me.HelpAdxCommandBarButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.HelpAdxCommandBarButton.UpdateCounter = 4
        '
        'CaldeNexAdxRibbonTab
        '
        Me.CaldeNexAdxRibbonTab.Caption = "CaldeNex"
        Me.CaldeNexAdxRibbonTab.Controls.Add(Me.WizardAdxRibbonGroup)
        Me.CaldeNexAdxRibbonTab.Controls.Add(Me.ExperimentAdxRibbonGroup)
        Me.CaldeNexAdxRibbonTab.Controls.Add(Me.NeuralNetworkConfigurationAdxRibbonGroup)
        Me.CaldeNexAdxRibbonTab.Controls.Add(Me.TrainNetworkAdxRibbonGroup)
        Me.CaldeNexAdxRibbonTab.Controls.Add(Me.TrainAndTestAdxRibbonGroup)
        Me.CaldeNexAdxRibbonTab.Controls.Add(Me.TestNetworkAdxRibbonGroup)
        Me.CaldeNexAdxRibbonTab.Controls.Add(Me.ProductionAdxRibbonGroup)
        Me.CaldeNexAdxRibbonTab.Controls.Add(Me.AutomationAdxRibbonGroup)
        Me.CaldeNexAdxRibbonTab.Controls.Add(Me.MiscellaneousAdxRibbonGroup)
        Me.CaldeNexAdxRibbonTab.Controls.Add(Me.HelpAdxRibbonGroup)
        Me.CaldeNexAdxRibbonTab.Id = "adxRibbonTab_ce825975c3164950bc402d1d753e1aaa"
        Me.CaldeNexAdxRibbonTab.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'WizardAdxRibbonGroup
        '
        Me.WizardAdxRibbonGroup.Caption = "Wizard"
        Me.WizardAdxRibbonGroup.Controls.Add(Me.ExpressBuilderAdxRibbonMenu)
        Me.WizardAdxRibbonGroup.Id = "adxRibbonGroup_bd479f9e15274fb6b404f1c59c98432b"
        Me.WizardAdxRibbonGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.WizardAdxRibbonGroup.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ExpressBuilderAdxRibbonMenu
        '
        Me.ExpressBuilderAdxRibbonMenu.Caption = "Express Builder"
        Me.ExpressBuilderAdxRibbonMenu.Controls.Add(Me.BuildAndTestModelsAdxRibbonButton)
        Me.ExpressBuilderAdxRibbonMenu.Controls.Add(Me.ApplyModelAdxRibbonButton)
        Me.ExpressBuilderAdxRibbonMenu.Controls.Add(Me.AdxRibbonMenuSeparator1)
        Me.ExpressBuilderAdxRibbonMenu.Controls.Add(Me.ManageReportSheetsAdxRibbonButton)
        Me.ExpressBuilderAdxRibbonMenu.Id = "adxRibbonMenu_101aff71a49a4dffa79e7657627dff85"
        Me.ExpressBuilderAdxRibbonMenu.Image = 0
        Me.ExpressBuilderAdxRibbonMenu.ImageList = Me.ImageList1
        Me.ExpressBuilderAdxRibbonMenu.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExpressBuilderAdxRibbonMenu.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.ExpressBuilderAdxRibbonMenu.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'BuildAndTestModelsAdxRibbonButton
        '
        Me.BuildAndTestModelsAdxRibbonButton.Caption = "Get Started"
        Me.BuildAndTestModelsAdxRibbonButton.Id = "adxRibbonButton_be4ad6e3c97e441a95c9751c971bf5eb"
        Me.BuildAndTestModelsAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BuildAndTestModelsAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ApplyModelAdxRibbonButton
        '
        Me.ApplyModelAdxRibbonButton.Caption = "Apply Solution"
        Me.ApplyModelAdxRibbonButton.Id = "adxRibbonButton_8a1a8655c3af4163b386992f02fc4496"
        Me.ApplyModelAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ApplyModelAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenuSeparator1
        '
        Me.AdxRibbonMenuSeparator1.Id = "adxRibbonMenuSeparator_0a32f2f161144302adb4a4030e5f4221"
        Me.AdxRibbonMenuSeparator1.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ManageReportSheetsAdxRibbonButton
        '
        Me.ManageReportSheetsAdxRibbonButton.Caption = "Manage Report Sheets"
        Me.ManageReportSheetsAdxRibbonButton.Id = "adxRibbonButton_cde551023435463f8d22f97b482366c7"
        Me.ManageReportSheetsAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ManageReportSheetsAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ExpressBuilder.png")
        Me.ImageList1.Images.SetKeyName(1, "BuildFunctionApproxNetwork.bmp")
        Me.ImageList1.Images.SetKeyName(2, "BuildCustomNetwork.bmp")
        Me.ImageList1.Images.SetKeyName(3, "BuildNewNetwork.png")
        Me.ImageList1.Images.SetKeyName(4, "OpenExistingNetwork.png")
        Me.ImageList1.Images.SetKeyName(5, "TrainNetwork.png")
        Me.ImageList1.Images.SetKeyName(6, "TrainNTimes.png")
        Me.ImageList1.Images.SetKeyName(7, "VaryAParameter.png")
        Me.ImageList1.Images.SetKeyName(8, "TrainGenetic.png")
        Me.ImageList1.Images.SetKeyName(9, "TestNetwork.png")
        Me.ImageList1.Images.SetKeyName(10, "SensitivityAnalysis.png")
        Me.ImageList1.Images.SetKeyName(11, "LeaveNOut.png")
        Me.ImageList1.Images.SetKeyName(12, "ApplyProduction.png")
        Me.ImageList1.Images.SetKeyName(13, "Help.png")
        Me.ImageList1.Images.SetKeyName(14, "Demos.bmp")
        '
        'ExperimentAdxRibbonGroup
        '
        Me.ExperimentAdxRibbonGroup.Caption = "Data Tools"
        Me.ExperimentAdxRibbonGroup.Controls.Add(Me.PreprocessAdxRibbonMenu)
        Me.ExperimentAdxRibbonGroup.Controls.Add(Me.AnalyzeAdxRibbonMenu)
        Me.ExperimentAdxRibbonGroup.Controls.Add(Me.TagDataAdxRibbonMenu3)
        Me.ExperimentAdxRibbonGroup.Id = "adxRibbonGroup_016c6f2770f04c22a4fe8ff530c82f6e"
        Me.ExperimentAdxRibbonGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExperimentAdxRibbonGroup.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'PreprocessAdxRibbonMenu
        '
        Me.PreprocessAdxRibbonMenu.Caption = "Preprocess"
        Me.PreprocessAdxRibbonMenu.Controls.Add(Me.DifferenceAdxRibbonButton)
        Me.PreprocessAdxRibbonMenu.Controls.Add(Me.RandomizeRowsAdxRibbonButton)
        Me.PreprocessAdxRibbonMenu.Controls.Add(Me.SampleAdxRibbonButton)
        Me.PreprocessAdxRibbonMenu.Controls.Add(Me.ShiftAdxRibbonButton)
        Me.PreprocessAdxRibbonMenu.Controls.Add(Me.MovingAverageAdxRibbonButton)
        Me.PreprocessAdxRibbonMenu.Controls.Add(Me.EncodeTwoClassColumnAdxRibbonButton)
        Me.PreprocessAdxRibbonMenu.Controls.Add(Me.TranslateSymbolicColumnsAdxRibbonButton)
        Me.PreprocessAdxRibbonMenu.Controls.Add(Me.InsertColumnLabelsAdxRibbonButton)
        Me.PreprocessAdxRibbonMenu.Controls.Add(Me.CleanDataAdxRibbonButton)
        Me.PreprocessAdxRibbonMenu.Id = "adxRibbonMenu_089e49a9e0aa48d48c40aebd662a7378"
        Me.PreprocessAdxRibbonMenu.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PreprocessAdxRibbonMenu.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'DifferenceAdxRibbonButton
        '
        Me.DifferenceAdxRibbonButton.Caption = "Difference..."
        Me.DifferenceAdxRibbonButton.Id = "adxRibbonButton_2fb9fbcd7cd34b81a542d9e4ec21f7e1"
        Me.DifferenceAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DifferenceAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RandomizeRowsAdxRibbonButton
        '
        Me.RandomizeRowsAdxRibbonButton.Caption = "Randomize Rows"
        Me.RandomizeRowsAdxRibbonButton.Id = "adxRibbonButton_a3d15bf422a14f77b948dce23961e11a"
        Me.RandomizeRowsAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RandomizeRowsAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'SampleAdxRibbonButton
        '
        Me.SampleAdxRibbonButton.Caption = "Sample..."
        Me.SampleAdxRibbonButton.Id = "adxRibbonButton_a3b0346add4a419d8851e552655e058e"
        Me.SampleAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SampleAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ShiftAdxRibbonButton
        '
        Me.ShiftAdxRibbonButton.Caption = "Shift..."
        Me.ShiftAdxRibbonButton.Id = "adxRibbonButton_b58e0517503c4d038ac813751db62f74"
        Me.ShiftAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShiftAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'MovingAverageAdxRibbonButton
        '
        Me.MovingAverageAdxRibbonButton.Caption = "Moving Average..."
        Me.MovingAverageAdxRibbonButton.Id = "adxRibbonButton_a65ec6bbf8e443fb924eb6210c1f761b"
        Me.MovingAverageAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MovingAverageAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'EncodeTwoClassColumnAdxRibbonButton
        '
        Me.EncodeTwoClassColumnAdxRibbonButton.Caption = "Encode Two-Class Column..."
        Me.EncodeTwoClassColumnAdxRibbonButton.Id = "adxRibbonButton_936729877c3c43ada22fc02732202078"
        Me.EncodeTwoClassColumnAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.EncodeTwoClassColumnAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'TranslateSymbolicColumnsAdxRibbonButton
        '
        Me.TranslateSymbolicColumnsAdxRibbonButton.Caption = "Translate Symbolic Columns"
        Me.TranslateSymbolicColumnsAdxRibbonButton.Id = "adxRibbonButton_fd63b853621a4d64912e3d7d3cc5b092"
        Me.TranslateSymbolicColumnsAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TranslateSymbolicColumnsAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'InsertColumnLabelsAdxRibbonButton
        '
        Me.InsertColumnLabelsAdxRibbonButton.Caption = "Insert Column Labels"
        Me.InsertColumnLabelsAdxRibbonButton.Id = "adxRibbonButton_d9a7b4df6ccb4b2b8f82fa8b93f36718"
        Me.InsertColumnLabelsAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.InsertColumnLabelsAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'CleanDataAdxRibbonButton
        '
        Me.CleanDataAdxRibbonButton.Caption = "Clean Data..."
        Me.CleanDataAdxRibbonButton.Id = "adxRibbonButton_f0815a04cbae4af78183758cef07929c"
        Me.CleanDataAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CleanDataAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AnalyzeAdxRibbonMenu
        '
        Me.AnalyzeAdxRibbonMenu.Caption = "Analyze"
        Me.AnalyzeAdxRibbonMenu.Controls.Add(Me.CorrelationAdxRibbonButton)
        Me.AnalyzeAdxRibbonMenu.Controls.Add(Me.TimeSeriesPlotAdxRibbonButton)
        Me.AnalyzeAdxRibbonMenu.Controls.Add(Me.XYScatterPlotAdxRibbonButton)
        Me.AnalyzeAdxRibbonMenu.Controls.Add(Me.HistogramAdxRibbonButton)
        Me.AnalyzeAdxRibbonMenu.Controls.Add(Me.SummaryStatisticsAdxRibbonButton)
        Me.AnalyzeAdxRibbonMenu.Controls.Add(Me.TrendAccuracyAdxRibbonButton)
        Me.AnalyzeAdxRibbonMenu.Id = "adxRibbonMenu_0b29c2cbe90e4576902f6f551cd5e35c"
        Me.AnalyzeAdxRibbonMenu.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AnalyzeAdxRibbonMenu.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'CorrelationAdxRibbonButton
        '
        Me.CorrelationAdxRibbonButton.Caption = "Correlation"
        Me.CorrelationAdxRibbonButton.Id = "adxRibbonButton_1cfcfbbd0f094f9ebd5b88425490e815"
        Me.CorrelationAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CorrelationAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'TimeSeriesPlotAdxRibbonButton
        '
        Me.TimeSeriesPlotAdxRibbonButton.Caption = "Time Series Plot"
        Me.TimeSeriesPlotAdxRibbonButton.Id = "adxRibbonButton_6214cd8558a4415284ee56f1189070bf"
        Me.TimeSeriesPlotAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TimeSeriesPlotAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'XYScatterPlotAdxRibbonButton
        '
        Me.XYScatterPlotAdxRibbonButton.Caption = "XY Scatter Plot"
        Me.XYScatterPlotAdxRibbonButton.Id = "adxRibbonButton_a5f823ba5f8b4fc69e0f060a2486f93d"
        Me.XYScatterPlotAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.XYScatterPlotAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'HistogramAdxRibbonButton
        '
        Me.HistogramAdxRibbonButton.Caption = "Histogram..."
        Me.HistogramAdxRibbonButton.Id = "adxRibbonButton_9d3911fc21504981a98aaecda4ea755a"
        Me.HistogramAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.HistogramAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'SummaryStatisticsAdxRibbonButton
        '
        Me.SummaryStatisticsAdxRibbonButton.Caption = "Summary Statistics..."
        Me.SummaryStatisticsAdxRibbonButton.Id = "adxRibbonButton_64c76470e48642efac37d6ca982474d3"
        Me.SummaryStatisticsAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SummaryStatisticsAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'TrendAccuracyAdxRibbonButton
        '
        Me.TrendAccuracyAdxRibbonButton.Caption = "Trend Accuracy"
        Me.TrendAccuracyAdxRibbonButton.Id = "adxRibbonButton_1773a2f0b4454043a7c2da3dc33fa8e7"
        Me.TrendAccuracyAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrendAccuracyAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'TagDataAdxRibbonMenu3
        '
        Me.TagDataAdxRibbonMenu3.Caption = "Tag Data"
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.ColumnsAsInputAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.ColumnsAsDesiredAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.ColumnsAsSymbolAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.AdxRibbonMenuSeparator4)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.RowsAsTrainingAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.RowsAsCrossValidationAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.RowsAsTestingAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.RowsAsProductionAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.AdxRibbonMenuSeparator5)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.AllColumnsAsInputAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.AllNonNumericColumnsAsSymbolAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.AllRowsAsTrainingAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.RowsByPercentagesAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.AdxRibbonMenuSeparator6)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.ClearTagsAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.ClearColumnTagAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.ClearSymbolTagAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.ClearRowTagAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.ClearAllTagsAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.AdxRibbonMenuSeparator7)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.SelectCrossSectionAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Controls.Add(Me.RefreshTagFormatsAdxRibbonButton)
        Me.TagDataAdxRibbonMenu3.Id = "adxRibbonMenu_e0b42a8e5ec04182b199742ed40bfa4e"
        Me.TagDataAdxRibbonMenu3.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TagDataAdxRibbonMenu3.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ColumnsAsInputAdxRibbonButton
        '
        Me.ColumnsAsInputAdxRibbonButton.Caption = "Column(s) As Input"
        Me.ColumnsAsInputAdxRibbonButton.Id = "adxRibbonButton_33691c72457f462ca6fa2c86f6784a86"
        Me.ColumnsAsInputAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColumnsAsInputAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ColumnsAsDesiredAdxRibbonButton
        '
        Me.ColumnsAsDesiredAdxRibbonButton.Caption = "Column(s) As Desired"
        Me.ColumnsAsDesiredAdxRibbonButton.Id = "adxRibbonButton_b261251c32d24ed5ba4532d847496968"
        Me.ColumnsAsDesiredAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColumnsAsDesiredAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ColumnsAsSymbolAdxRibbonButton
        '
        Me.ColumnsAsSymbolAdxRibbonButton.Caption = "Column(s) As Symbol"
        Me.ColumnsAsSymbolAdxRibbonButton.Id = "adxRibbonButton_1eecff720c114d0ba6eb8e42f28ab56f"
        Me.ColumnsAsSymbolAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColumnsAsSymbolAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenuSeparator4
        '
        Me.AdxRibbonMenuSeparator4.Id = "adxRibbonMenuSeparator_eadce6f7134249b187a5c79730686249"
        Me.AdxRibbonMenuSeparator4.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RowsAsTrainingAdxRibbonButton
        '
        Me.RowsAsTrainingAdxRibbonButton.Caption = "Row(s) As Training"
        Me.RowsAsTrainingAdxRibbonButton.Id = "adxRibbonButton_11c393ac7b5d42d5827beafc22c973ab"
        Me.RowsAsTrainingAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowsAsTrainingAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RowsAsCrossValidationAdxRibbonButton
        '
        Me.RowsAsCrossValidationAdxRibbonButton.Caption = "Row(s) As Cross Validation"
        Me.RowsAsCrossValidationAdxRibbonButton.Id = "adxRibbonButton_0df6d1747f37494ea0b22f6798c9701d"
        Me.RowsAsCrossValidationAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowsAsCrossValidationAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RowsAsTestingAdxRibbonButton
        '
        Me.RowsAsTestingAdxRibbonButton.Caption = "Row(s) As Testing"
        Me.RowsAsTestingAdxRibbonButton.Id = "adxRibbonButton_c323f58675324df1aff7ea82070cfc28"
        Me.RowsAsTestingAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowsAsTestingAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RowsAsProductionAdxRibbonButton
        '
        Me.RowsAsProductionAdxRibbonButton.Caption = "Row(s) As Production"
        Me.RowsAsProductionAdxRibbonButton.Id = "adxRibbonButton_b70c6307c29845619d752df302a66428"
        Me.RowsAsProductionAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowsAsProductionAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenuSeparator5
        '
        Me.AdxRibbonMenuSeparator5.Id = "adxRibbonMenuSeparator_ce85be74e0604867a6c71bb7e5b32989"
        Me.AdxRibbonMenuSeparator5.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AllColumnsAsInputAdxRibbonButton
        '
        Me.AllColumnsAsInputAdxRibbonButton.Caption = "All Columns As Input"
        Me.AllColumnsAsInputAdxRibbonButton.Id = "adxRibbonButton_46ee9bb1d63b4305acb7cf35e13e4e75"
        Me.AllColumnsAsInputAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AllColumnsAsInputAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AllNonNumericColumnsAsSymbolAdxRibbonButton
        '
        Me.AllNonNumericColumnsAsSymbolAdxRibbonButton.Caption = "All Non-Numeric Columns As Symbol"
        Me.AllNonNumericColumnsAsSymbolAdxRibbonButton.Id = "adxRibbonButton_b8719712d1c9443f8385b7afcf44fcbd"
        Me.AllNonNumericColumnsAsSymbolAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AllNonNumericColumnsAsSymbolAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AllRowsAsTrainingAdxRibbonButton
        '
        Me.AllRowsAsTrainingAdxRibbonButton.Caption = "All Rows As Training"
        Me.AllRowsAsTrainingAdxRibbonButton.Id = "adxRibbonButton_b314aad9d171416abe9c57b224e817f9"
        Me.AllRowsAsTrainingAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AllRowsAsTrainingAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RowsByPercentagesAdxRibbonButton
        '
        Me.RowsByPercentagesAdxRibbonButton.Caption = "Rows By Percentages..."
        Me.RowsByPercentagesAdxRibbonButton.Id = "adxRibbonButton_fdf706397b1b4967a80f4e19dd742471"
        Me.RowsByPercentagesAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowsByPercentagesAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenuSeparator6
        '
        Me.AdxRibbonMenuSeparator6.Id = "adxRibbonMenuSeparator_d113d8beec4943ad8f76991131b4e378"
        Me.AdxRibbonMenuSeparator6.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ClearTagsAdxRibbonButton
        '
        Me.ClearTagsAdxRibbonButton.Caption = "Clear Tags..."
        Me.ClearTagsAdxRibbonButton.Id = "adxRibbonButton_0a362f5cd6d14963b0dd2d866954cd8e"
        Me.ClearTagsAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClearTagsAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ClearColumnTagAdxRibbonButton
        '
        Me.ClearColumnTagAdxRibbonButton.Caption = "Clear Column Tag"
        Me.ClearColumnTagAdxRibbonButton.Id = "adxRibbonButton_01d3d30ad858424899579597dd3121ef"
        Me.ClearColumnTagAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClearColumnTagAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ClearSymbolTagAdxRibbonButton
        '
        Me.ClearSymbolTagAdxRibbonButton.Caption = "Clear Symbol Tag"
        Me.ClearSymbolTagAdxRibbonButton.Id = "adxRibbonButton_aad40211c1c84a36bde7244404b4537f"
        Me.ClearSymbolTagAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClearSymbolTagAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ClearRowTagAdxRibbonButton
        '
        Me.ClearRowTagAdxRibbonButton.Caption = "Clear Row Tag"
        Me.ClearRowTagAdxRibbonButton.Id = "adxRibbonButton_5f73ac2b5bd14a90b90bee7c1662f673"
        Me.ClearRowTagAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClearRowTagAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ClearAllTagsAdxRibbonButton
        '
        Me.ClearAllTagsAdxRibbonButton.Caption = "Clear All Tags"
        Me.ClearAllTagsAdxRibbonButton.Id = "adxRibbonButton_5cdb70a12b0243688777460ce33e418c"
        Me.ClearAllTagsAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClearAllTagsAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenuSeparator7
        '
        Me.AdxRibbonMenuSeparator7.Id = "adxRibbonMenuSeparator_833a357a9bf94c3e9a6b1630d9d67d2f"
        Me.AdxRibbonMenuSeparator7.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'SelectCrossSectionAdxRibbonButton
        '
        Me.SelectCrossSectionAdxRibbonButton.Caption = "Select Cross Section..."
        Me.SelectCrossSectionAdxRibbonButton.Id = "adxRibbonButton_a43bf9f24a0944f1a4867471cdb0fb76"
        Me.SelectCrossSectionAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SelectCrossSectionAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RefreshTagFormatsAdxRibbonButton
        '
        Me.RefreshTagFormatsAdxRibbonButton.Caption = "Refresh Tag Formats"
        Me.RefreshTagFormatsAdxRibbonButton.Id = "adxRibbonButton_60242b6a6a4e4617b3947dce0ce97f57"
        Me.RefreshTagFormatsAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RefreshTagFormatsAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'NeuralNetworkConfigurationAdxRibbonGroup
        '
        Me.NeuralNetworkConfigurationAdxRibbonGroup.Caption = "Neural Network Configuration"
        Me.NeuralNetworkConfigurationAdxRibbonGroup.Controls.Add(Me.BuildNewNetworkAdxRibbonMenu)
        Me.NeuralNetworkConfigurationAdxRibbonGroup.Controls.Add(Me.OpenExistingAdxRibbonButton)
        Me.NeuralNetworkConfigurationAdxRibbonGroup.Id = "adxRibbonGroup_d63ac5123cfc4f499ca427b437f34ddd"
        Me.NeuralNetworkConfigurationAdxRibbonGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.NeuralNetworkConfigurationAdxRibbonGroup.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'BuildNewNetworkAdxRibbonMenu
        '
        Me.BuildNewNetworkAdxRibbonMenu.Caption = "Build Network"
        Me.BuildNewNetworkAdxRibbonMenu.Controls.Add(Me.ClassificationAdxRibbonButton)
        Me.BuildNewNetworkAdxRibbonMenu.Controls.Add(Me.ClassificationPNNAdxRibbonButton)
        Me.BuildNewNetworkAdxRibbonMenu.Controls.Add(Me.ClassificationTDNNAdxRibbonButton)
        Me.BuildNewNetworkAdxRibbonMenu.Controls.Add(Me.FunctionApproximationAdxRibbonButton)
        Me.BuildNewNetworkAdxRibbonMenu.Controls.Add(Me.FunctionApproximationGRNNAdxRibbonButton)
        Me.BuildNewNetworkAdxRibbonMenu.Controls.Add(Me.FunctionApproximationTDNNAdxRibbonButton)
        Me.BuildNewNetworkAdxRibbonMenu.Controls.Add(Me.CustomNetworkAdxRibbonButton)
        Me.BuildNewNetworkAdxRibbonMenu.Id = "adxRibbonMenu_7b1d60508c1d443597ed37e32e3b6add"
        Me.BuildNewNetworkAdxRibbonMenu.Image = 3
        Me.BuildNewNetworkAdxRibbonMenu.ImageList = Me.ImageList1
        Me.BuildNewNetworkAdxRibbonMenu.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BuildNewNetworkAdxRibbonMenu.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.BuildNewNetworkAdxRibbonMenu.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'ClassificationAdxRibbonButton
        '
        Me.ClassificationAdxRibbonButton.Caption = "Classification MLP (> 1000 rows)"
        Me.ClassificationAdxRibbonButton.Id = "adxRibbonButton_6e62998151d24e42978c8bcf52e778ac"
        Me.ClassificationAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClassificationAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ClassificationPNNAdxRibbonButton
        '
        Me.ClassificationPNNAdxRibbonButton.Caption = "Classification PNN (< 10000 rows)"
        Me.ClassificationPNNAdxRibbonButton.Id = "adxRibbonButton_c0f7a5611b3d41eca311675ab4002fa8"
        Me.ClassificationPNNAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClassificationPNNAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ClassificationTDNNAdxRibbonButton
        '
        Me.ClassificationTDNNAdxRibbonButton.Caption = "Classification TDNN (Time-Dependent Data)"
        Me.ClassificationTDNNAdxRibbonButton.Id = "adxRibbonButton_97081a3ac49d4f3d88d38503d083a55d"
        Me.ClassificationTDNNAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClassificationTDNNAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'FunctionApproximationAdxRibbonButton
        '
        Me.FunctionApproximationAdxRibbonButton.Caption = "Regression MLP (> 1000 rows)"
        Me.FunctionApproximationAdxRibbonButton.Id = "adxRibbonButton_6e5578221d6b4c9b936dcf48afe2402d"
        Me.FunctionApproximationAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FunctionApproximationAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'FunctionApproximationGRNNAdxRibbonButton
        '
        Me.FunctionApproximationGRNNAdxRibbonButton.Caption = "Regression GRNN (< 10000 rows)"
        Me.FunctionApproximationGRNNAdxRibbonButton.Id = "adxRibbonButton_3010052e37a0475687473cdb71063ec3"
        Me.FunctionApproximationGRNNAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FunctionApproximationGRNNAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'FunctionApproximationTDNNAdxRibbonButton
        '
        Me.FunctionApproximationTDNNAdxRibbonButton.Caption = "Regression TDNN (Time-Dependent Data)"
        Me.FunctionApproximationTDNNAdxRibbonButton.Id = "adxRibbonButton_b5c95f7aa64a483680cb4e75715a4b62"
        Me.FunctionApproximationTDNNAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FunctionApproximationTDNNAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'CustomNetworkAdxRibbonButton
        '
        Me.CustomNetworkAdxRibbonButton.Caption = "Custom Network"
        Me.CustomNetworkAdxRibbonButton.Id = "adxRibbonButton_9edb08354da64940bab5b368a8ec81c5"
        Me.CustomNetworkAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CustomNetworkAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'OpenExistingAdxRibbonButton
        '
        Me.OpenExistingAdxRibbonButton.Caption = "Open Existing Network"
        Me.OpenExistingAdxRibbonButton.Id = "adxRibbonButton_175e8f18c2744c04af421f71d18cbdb3"
        Me.OpenExistingAdxRibbonButton.Image = 4
        Me.OpenExistingAdxRibbonButton.ImageList = Me.ImageList1
        Me.OpenExistingAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.OpenExistingAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.OpenExistingAdxRibbonButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'TrainNetworkAdxRibbonGroup
        '
        Me.TrainNetworkAdxRibbonGroup.Caption = "Train Network"
        Me.TrainNetworkAdxRibbonGroup.Controls.Add(Me.TrainNetworkAdxRibbonButton)
        Me.TrainNetworkAdxRibbonGroup.Controls.Add(Me.TrainNTimesAdxRibbonButton)
        Me.TrainNetworkAdxRibbonGroup.Controls.Add(Me.VaryAParameterAdxRibbonButton)
        Me.TrainNetworkAdxRibbonGroup.Controls.Add(Me.TrainGeneticAdxRibbonButton)
        Me.TrainNetworkAdxRibbonGroup.Id = "adxRibbonGroup_8b6c32ea5c50422f9ed38bc796590382"
        Me.TrainNetworkAdxRibbonGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrainNetworkAdxRibbonGroup.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'TrainNetworkAdxRibbonButton
        '
        Me.TrainNetworkAdxRibbonButton.Caption = "Train Network"
        Me.TrainNetworkAdxRibbonButton.Id = "adxRibbonButton_9cc82f9688e241e5b772a30bc7b7987b"
        Me.TrainNetworkAdxRibbonButton.Image = 5
        Me.TrainNetworkAdxRibbonButton.ImageList = Me.ImageList1
        Me.TrainNetworkAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrainNetworkAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.TrainNetworkAdxRibbonButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'TrainNTimesAdxRibbonButton
        '
        Me.TrainNTimesAdxRibbonButton.Caption = "Train N Times"
        Me.TrainNTimesAdxRibbonButton.Id = "adxRibbonButton_c7027da2530646bb93684bfc5370973d"
        Me.TrainNTimesAdxRibbonButton.Image = 6
        Me.TrainNTimesAdxRibbonButton.ImageList = Me.ImageList1
        Me.TrainNTimesAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrainNTimesAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.TrainNTimesAdxRibbonButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'VaryAParameterAdxRibbonButton
        '
        Me.VaryAParameterAdxRibbonButton.Caption = "Vary a Parameter"
        Me.VaryAParameterAdxRibbonButton.Id = "adxRibbonButton_9c91d183efde48e894cc365aa46f80d6"
        Me.VaryAParameterAdxRibbonButton.Image = 7
        Me.VaryAParameterAdxRibbonButton.ImageList = Me.ImageList1
        Me.VaryAParameterAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.VaryAParameterAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.VaryAParameterAdxRibbonButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'TrainGeneticAdxRibbonButton
        '
        Me.TrainGeneticAdxRibbonButton.Caption = "Train Genetic"
        Me.TrainGeneticAdxRibbonButton.Id = "adxRibbonButton_6ac190de8a714c8fb265b8dcfbf47a01"
        Me.TrainGeneticAdxRibbonButton.Image = 8
        Me.TrainGeneticAdxRibbonButton.ImageList = Me.ImageList1
        Me.TrainGeneticAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrainGeneticAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.TrainGeneticAdxRibbonButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'TrainAndTestAdxRibbonGroup
        '
        Me.TrainAndTestAdxRibbonGroup.Caption = "Advanced"
        Me.TrainAndTestAdxRibbonGroup.Controls.Add(Me.LeaveNOutTrainTestAdxRibbonButton)
        Me.TrainAndTestAdxRibbonGroup.Id = "adxRibbonGroup_91445d8199a34406a04a93a0c567959a"
        Me.TrainAndTestAdxRibbonGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TrainAndTestAdxRibbonGroup.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'LeaveNOutTrainTestAdxRibbonButton
        '
        Me.LeaveNOutTrainTestAdxRibbonButton.Caption = "Leave N Out"
        Me.LeaveNOutTrainTestAdxRibbonButton.Id = "adxRibbonButton_0fe81d6dde784513bf58008300ad8e9b"
        Me.LeaveNOutTrainTestAdxRibbonButton.Image = 11
        Me.LeaveNOutTrainTestAdxRibbonButton.ImageList = Me.ImageList1
        Me.LeaveNOutTrainTestAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.LeaveNOutTrainTestAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.LeaveNOutTrainTestAdxRibbonButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'TestNetworkAdxRibbonGroup
        '
        Me.TestNetworkAdxRibbonGroup.Caption = "Test Network"
        Me.TestNetworkAdxRibbonGroup.Controls.Add(Me.TestNetworkAdxRibbonButton)
        Me.TestNetworkAdxRibbonGroup.Controls.Add(Me.SensitivityAnalysisAdxRibbonButton)
        Me.TestNetworkAdxRibbonGroup.Id = "adxRibbonGroup_5125a77033384ad5bc4b2ab979f04d36"
        Me.TestNetworkAdxRibbonGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TestNetworkAdxRibbonGroup.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'TestNetworkAdxRibbonButton
        '
        Me.TestNetworkAdxRibbonButton.Caption = "Test Network"
        Me.TestNetworkAdxRibbonButton.Id = "adxRibbonButton_a3cde222f8f641438ee472b4fd9a9120"
        Me.TestNetworkAdxRibbonButton.Image = 9
        Me.TestNetworkAdxRibbonButton.ImageList = Me.ImageList1
        Me.TestNetworkAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TestNetworkAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.TestNetworkAdxRibbonButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'SensitivityAnalysisAdxRibbonButton
        '
        Me.SensitivityAnalysisAdxRibbonButton.Caption = "Sensitivity Analysis"
        Me.SensitivityAnalysisAdxRibbonButton.Id = "adxRibbonButton_b1e9e495667e4d72a743cd3cd8f13b23"
        Me.SensitivityAnalysisAdxRibbonButton.Image = 10
        Me.SensitivityAnalysisAdxRibbonButton.ImageList = Me.ImageList1
        Me.SensitivityAnalysisAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SensitivityAnalysisAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.SensitivityAnalysisAdxRibbonButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'ProductionAdxRibbonGroup
        '
        Me.ProductionAdxRibbonGroup.Caption = "Production"
        Me.ProductionAdxRibbonGroup.Controls.Add(Me.ApplyProductionDataAdxRibbonButton)
        Me.ProductionAdxRibbonGroup.Id = "adxRibbonGroup_56beb8c842c1447894f06b91844801d7"
        Me.ProductionAdxRibbonGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ProductionAdxRibbonGroup.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ApplyProductionDataAdxRibbonButton
        '
        Me.ApplyProductionDataAdxRibbonButton.Caption = "Apply New Data"
        Me.ApplyProductionDataAdxRibbonButton.Id = "adxRibbonButton_b778aba792754cbcb70851de4e4ada36"
        Me.ApplyProductionDataAdxRibbonButton.Image = 12
        Me.ApplyProductionDataAdxRibbonButton.ImageList = Me.ImageList1
        Me.ApplyProductionDataAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ApplyProductionDataAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.ApplyProductionDataAdxRibbonButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AutomationAdxRibbonGroup
        '
        Me.AutomationAdxRibbonGroup.Caption = "Automation"
        Me.AutomationAdxRibbonGroup.Controls.Add(Me.NewBatchAdxRibbonButton)
        Me.AutomationAdxRibbonGroup.Controls.Add(Me.BatchManagerAdxRibbonMenu)
        Me.AutomationAdxRibbonGroup.Controls.Add(Me.RunBatchAdxRibbonMenu)
        Me.AutomationAdxRibbonGroup.Id = "adxRibbonGroup_700070ac14484876ad1bf037f75c22a3"
        Me.AutomationAdxRibbonGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AutomationAdxRibbonGroup.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'NewBatchAdxRibbonButton
        '
        Me.NewBatchAdxRibbonButton.Caption = "New Batch"
        Me.NewBatchAdxRibbonButton.Id = "adxRibbonButton_954443fd0098435f99976a4d56e246f9"
        Me.NewBatchAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.NewBatchAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'BatchManagerAdxRibbonMenu
        '
        Me.BatchManagerAdxRibbonMenu.Caption = "Batch Manager"
        Me.BatchManagerAdxRibbonMenu.Controls.Add(Me.BatchManagerPreprocessAdxRibbonButton)
        Me.BatchManagerAdxRibbonMenu.Controls.Add(Me.BatchManagerAnalyzeAdxRibbonButton)
        Me.BatchManagerAdxRibbonMenu.Controls.Add(Me.BatchManagerTagDataAdxRibbonButton)
        Me.BatchManagerAdxRibbonMenu.Controls.Add(Me.BatchManagerCreateNetworkAdxRibbonButton)
        Me.BatchManagerAdxRibbonMenu.Controls.Add(Me.BatchManagerCreateDataFilesAdxRibbonButton)
        Me.BatchManagerAdxRibbonMenu.Controls.Add(Me.BatchManagerTrainNetworkAdxRibbonButton)
        Me.BatchManagerAdxRibbonMenu.Controls.Add(Me.BatchManagerTestNetworkAdxRibbonButton)
        Me.BatchManagerAdxRibbonMenu.Id = "adxRibbonMenu_20004ee5707540aabaf85a076209b9fd"
        Me.BatchManagerAdxRibbonMenu.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerAdxRibbonMenu.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'BatchManagerPreprocessAdxRibbonButton
        '
        Me.BatchManagerPreprocessAdxRibbonButton.Caption = "Preprocess Data..."
        Me.BatchManagerPreprocessAdxRibbonButton.Id = "adxRibbonButton_6674de79f6d74939a5ce606ab4bd39df"
        Me.BatchManagerPreprocessAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerPreprocessAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'BatchManagerAnalyzeAdxRibbonButton
        '
        Me.BatchManagerAnalyzeAdxRibbonButton.Caption = "Analyze Data..."
        Me.BatchManagerAnalyzeAdxRibbonButton.Id = "adxRibbonButton_9721293cdb2345af9465afc151a1117a"
        Me.BatchManagerAnalyzeAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerAnalyzeAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'BatchManagerTagDataAdxRibbonButton
        '
        Me.BatchManagerTagDataAdxRibbonButton.Caption = "Tag Data..."
        Me.BatchManagerTagDataAdxRibbonButton.Id = "adxRibbonButton_deea6c5f5a614102bd20b6ce9d796dde"
        Me.BatchManagerTagDataAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerTagDataAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'BatchManagerCreateNetworkAdxRibbonButton
        '
        Me.BatchManagerCreateNetworkAdxRibbonButton.Caption = "Create Network..."
        Me.BatchManagerCreateNetworkAdxRibbonButton.Id = "adxRibbonButton_3d4af417569e483f86f0856ba4a1d3a4"
        Me.BatchManagerCreateNetworkAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerCreateNetworkAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'BatchManagerCreateDataFilesAdxRibbonButton
        '
        Me.BatchManagerCreateDataFilesAdxRibbonButton.Caption = "Create Data Files..."
        Me.BatchManagerCreateDataFilesAdxRibbonButton.Id = "adxRibbonButton_1f3438b5cf1f4e30b7b2ed5fba96ec94"
        Me.BatchManagerCreateDataFilesAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerCreateDataFilesAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'BatchManagerTrainNetworkAdxRibbonButton
        '
        Me.BatchManagerTrainNetworkAdxRibbonButton.Caption = "Train Network..."
        Me.BatchManagerTrainNetworkAdxRibbonButton.Id = "adxRibbonButton_4301cac338ed48e6984acdc63cfa8d75"
        Me.BatchManagerTrainNetworkAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerTrainNetworkAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'BatchManagerTestNetworkAdxRibbonButton
        '
        Me.BatchManagerTestNetworkAdxRibbonButton.Caption = "Test Network..."
        Me.BatchManagerTestNetworkAdxRibbonButton.Id = "adxRibbonButton_f4156c033e9b46748cc74cbdcbc82aed"
        Me.BatchManagerTestNetworkAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BatchManagerTestNetworkAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RunBatchAdxRibbonMenu
        '
        Me.RunBatchAdxRibbonMenu.Caption = "Run Batch"
        Me.RunBatchAdxRibbonMenu.Controls.Add(Me.RunBatchPreprocessDataAdxRibbonButton)
        Me.RunBatchAdxRibbonMenu.Controls.Add(Me.RunBatchAnalyzeDataAdxRibbonButton)
        Me.RunBatchAdxRibbonMenu.Controls.Add(Me.RunBatchTagDataAdxRibbonButton)
        Me.RunBatchAdxRibbonMenu.Controls.Add(Me.RunBatchCreateNetworkAdxRibbonButton)
        Me.RunBatchAdxRibbonMenu.Controls.Add(Me.RunBatchCreateDataFilesAdxRibbonButton)
        Me.RunBatchAdxRibbonMenu.Controls.Add(Me.RunBatchTrainNetworkAdxRibbonButton)
        Me.RunBatchAdxRibbonMenu.Controls.Add(Me.RunBatchTestNetworkAdxRibbonButton)
        Me.RunBatchAdxRibbonMenu.Id = "adxRibbonMenu_1048c58b405e44b69c3c53d822fc3c76"
        Me.RunBatchAdxRibbonMenu.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchAdxRibbonMenu.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RunBatchPreprocessDataAdxRibbonButton
        '
        Me.RunBatchPreprocessDataAdxRibbonButton.Caption = "Preprocess Data..."
        Me.RunBatchPreprocessDataAdxRibbonButton.Id = "adxRibbonButton_095c88394ceb43038b3b309810c8df82"
        Me.RunBatchPreprocessDataAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchPreprocessDataAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RunBatchAnalyzeDataAdxRibbonButton
        '
        Me.RunBatchAnalyzeDataAdxRibbonButton.Caption = "Analyze Data..."
        Me.RunBatchAnalyzeDataAdxRibbonButton.Id = "adxRibbonButton_b491c16b3aa94fac8c8a7b1ca49abbc7"
        Me.RunBatchAnalyzeDataAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchAnalyzeDataAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RunBatchTagDataAdxRibbonButton
        '
        Me.RunBatchTagDataAdxRibbonButton.Caption = "Tag Data..."
        Me.RunBatchTagDataAdxRibbonButton.Id = "adxRibbonButton_ad561c56edf54554bcd5f4e5144e7eeb"
        Me.RunBatchTagDataAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchTagDataAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RunBatchCreateNetworkAdxRibbonButton
        '
        Me.RunBatchCreateNetworkAdxRibbonButton.Caption = "Create Network..."
        Me.RunBatchCreateNetworkAdxRibbonButton.Id = "adxRibbonButton_4475ea27a5fa47f38b345364ec6811bd"
        Me.RunBatchCreateNetworkAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchCreateNetworkAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RunBatchCreateDataFilesAdxRibbonButton
        '
        Me.RunBatchCreateDataFilesAdxRibbonButton.Caption = "Create Data Files..."
        Me.RunBatchCreateDataFilesAdxRibbonButton.Id = "adxRibbonButton_7cc51c9baf8f437783a242d1cc76a185"
        Me.RunBatchCreateDataFilesAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchCreateDataFilesAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RunBatchTrainNetworkAdxRibbonButton
        '
        Me.RunBatchTrainNetworkAdxRibbonButton.Caption = "Train Network..."
        Me.RunBatchTrainNetworkAdxRibbonButton.Id = "adxRibbonButton_68619ab08afd449ebc8187c95449722d"
        Me.RunBatchTrainNetworkAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchTrainNetworkAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'RunBatchTestNetworkAdxRibbonButton
        '
        Me.RunBatchTestNetworkAdxRibbonButton.Caption = "Test Network..."
        Me.RunBatchTestNetworkAdxRibbonButton.Id = "adxRibbonButton_a0afe5549b1f4221bc1a5e8fbbdbe810"
        Me.RunBatchTestNetworkAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RunBatchTestNetworkAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'MiscellaneousAdxRibbonGroup
        '
        Me.MiscellaneousAdxRibbonGroup.Caption = "Miscellaneous"
        Me.MiscellaneousAdxRibbonGroup.Controls.Add(Me.DataSheetsAdxRibbonMenu)
        Me.MiscellaneousAdxRibbonGroup.Controls.Add(Me.ReportsAdxRibbonMenu)
        Me.MiscellaneousAdxRibbonGroup.Controls.Add(Me.DataFilesAdxRibbonMenu)
        Me.MiscellaneousAdxRibbonGroup.Id = "adxRibbonGroup_766f58056f2a4f5baf4b3bd1691dbe7b"
        Me.MiscellaneousAdxRibbonGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MiscellaneousAdxRibbonGroup.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'DataSheetsAdxRibbonMenu
        '
        Me.DataSheetsAdxRibbonMenu.Caption = "Data Sheets"
        Me.DataSheetsAdxRibbonMenu.Controls.Add(Me.GoToActiveDataSheetAdxRibbonButton)
        Me.DataSheetsAdxRibbonMenu.Controls.Add(Me.DataSheetsAdxRibbonButton)
        Me.DataSheetsAdxRibbonMenu.Id = "adxRibbonMenu_870ca04a46f04578b4fd244d3119c54d"
        Me.DataSheetsAdxRibbonMenu.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DataSheetsAdxRibbonMenu.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'GoToActiveDataSheetAdxRibbonButton
        '
        Me.GoToActiveDataSheetAdxRibbonButton.Caption = "Go To Active Data Sheet"
        Me.GoToActiveDataSheetAdxRibbonButton.Id = "adxRibbonButton_158ffdee278d4d5a83d6368f225e3b6f"
        Me.GoToActiveDataSheetAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.GoToActiveDataSheetAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'DataSheetsAdxRibbonButton
        '
        Me.DataSheetsAdxRibbonButton.Caption = "Data Sheets..."
        Me.DataSheetsAdxRibbonButton.Id = "adxRibbonButton_4a9f8fad57b842e38b0e0d912f8c4652"
        Me.DataSheetsAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DataSheetsAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ReportsAdxRibbonMenu
        '
        Me.ReportsAdxRibbonMenu.Caption = "Reports"
        Me.ReportsAdxRibbonMenu.Controls.Add(Me.GoToActiveReportAdxRibbonButton)
        Me.ReportsAdxRibbonMenu.Controls.Add(Me.ReportsAdxRibbonButton)
        Me.ReportsAdxRibbonMenu.Id = "adxRibbonMenu_0fc3684598ee423f9f3715beb0e6c98d"
        Me.ReportsAdxRibbonMenu.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ReportsAdxRibbonMenu.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'GoToActiveReportAdxRibbonButton
        '
        Me.GoToActiveReportAdxRibbonButton.Caption = "Go To Active Report"
        Me.GoToActiveReportAdxRibbonButton.Id = "adxRibbonButton_b54118a75080430ea94100c677160d50"
        Me.GoToActiveReportAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.GoToActiveReportAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ReportsAdxRibbonButton
        '
        Me.ReportsAdxRibbonButton.Caption = "Reports..."
        Me.ReportsAdxRibbonButton.Id = "adxRibbonButton_f284508b9366412d9380dfffe4613117"
        Me.ReportsAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ReportsAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'DataFilesAdxRibbonMenu
        '
        Me.DataFilesAdxRibbonMenu.Caption = "Data Files"
        Me.DataFilesAdxRibbonMenu.Controls.Add(Me.CreateAllFilesAdxRibbonButton)
        Me.DataFilesAdxRibbonMenu.Controls.Add(Me.AdxRibbonMenuSeparator2)
        Me.DataFilesAdxRibbonMenu.Controls.Add(Me.CreateTrainingFilesAdxRibbonButton)
        Me.DataFilesAdxRibbonMenu.Controls.Add(Me.CreateCrossValidationFilesAdxRibbonButton)
        Me.DataFilesAdxRibbonMenu.Controls.Add(Me.CreateTestingFilesAdxRibbonButton)
        Me.DataFilesAdxRibbonMenu.Controls.Add(Me.CreateProductionFilesAdxRibbonButton)
        Me.DataFilesAdxRibbonMenu.Controls.Add(Me.AdxRibbonMenuSeparator8)
        Me.DataFilesAdxRibbonMenu.Controls.Add(Me.ViewDataFileAdxRibbonButton)
        Me.DataFilesAdxRibbonMenu.Controls.Add(Me.AdxRibbonMenuSeparator3)
        Me.DataFilesAdxRibbonMenu.Controls.Add(Me.DeleteDataFilesAdxRibbonButton)
        Me.DataFilesAdxRibbonMenu.Id = "adxRibbonMenu_6f6d2316025d4f0ea1b76a381e238d7d"
        Me.DataFilesAdxRibbonMenu.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DataFilesAdxRibbonMenu.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'CreateAllFilesAdxRibbonButton
        '
        Me.CreateAllFilesAdxRibbonButton.Caption = "Create All Files"
        Me.CreateAllFilesAdxRibbonButton.Id = "adxRibbonButton_5386f36a2cf447359f1484fed8114283"
        Me.CreateAllFilesAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CreateAllFilesAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenuSeparator2
        '
        Me.AdxRibbonMenuSeparator2.Id = "adxRibbonMenuSeparator_206d66dd6d574067aca381997688f8bc"
        Me.AdxRibbonMenuSeparator2.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'CreateTrainingFilesAdxRibbonButton
        '
        Me.CreateTrainingFilesAdxRibbonButton.Caption = "Create Training Files"
        Me.CreateTrainingFilesAdxRibbonButton.Id = "adxRibbonButton_bae143480e6e4257bbb32c286b782274"
        Me.CreateTrainingFilesAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CreateTrainingFilesAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'CreateCrossValidationFilesAdxRibbonButton
        '
        Me.CreateCrossValidationFilesAdxRibbonButton.Caption = "Create Cross Validation Files"
        Me.CreateCrossValidationFilesAdxRibbonButton.Id = "adxRibbonButton_c97c80cedcce40089c70546f4c15b5cb"
        Me.CreateCrossValidationFilesAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CreateCrossValidationFilesAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'CreateTestingFilesAdxRibbonButton
        '
        Me.CreateTestingFilesAdxRibbonButton.Caption = "Create Testing Files"
        Me.CreateTestingFilesAdxRibbonButton.Id = "adxRibbonButton_e85ebefb83d2465ea35067ffad19b000"
        Me.CreateTestingFilesAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CreateTestingFilesAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'CreateProductionFilesAdxRibbonButton
        '
        Me.CreateProductionFilesAdxRibbonButton.Caption = "Create Production Files"
        Me.CreateProductionFilesAdxRibbonButton.Id = "adxRibbonButton_78d78657251e4f9094c09457c7ca9a79"
        Me.CreateProductionFilesAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CreateProductionFilesAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenuSeparator8
        '
        Me.AdxRibbonMenuSeparator8.Id = "adxRibbonMenuSeparator_84a52ef5df7d4e0b9773991026b4668e"
        Me.AdxRibbonMenuSeparator8.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'ViewDataFileAdxRibbonButton
        '
        Me.ViewDataFileAdxRibbonButton.Caption = "View Data File..."
        Me.ViewDataFileAdxRibbonButton.Id = "adxRibbonButton_0b1c630f727a4c0fa582ced8dc4b6c93"
        Me.ViewDataFileAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ViewDataFileAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'AdxRibbonMenuSeparator3
        '
        Me.AdxRibbonMenuSeparator3.Id = "adxRibbonMenuSeparator_617f54c369554da7bb2e28b4754d5fe7"
        Me.AdxRibbonMenuSeparator3.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'DeleteDataFilesAdxRibbonButton
        '
        Me.DeleteDataFilesAdxRibbonButton.Caption = "Delete Data Files"
        Me.DeleteDataFilesAdxRibbonButton.Id = "adxRibbonButton_a3a858c484b74f01a82306367318376c"
        Me.DeleteDataFilesAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DeleteDataFilesAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'HelpAdxRibbonGroup
        '
        Me.HelpAdxRibbonGroup.Caption = "Help"
        Me.HelpAdxRibbonGroup.Controls.Add(Me.HelpAdxRibbonButton)
        Me.HelpAdxRibbonGroup.Id = "adxRibbonGroup_d7b4545bcdbd4b76be2d1576410c1af7"
        Me.HelpAdxRibbonGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.HelpAdxRibbonGroup.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        '
        'HelpAdxRibbonButton
        '
        Me.HelpAdxRibbonButton.Caption = "Help"
        Me.HelpAdxRibbonButton.Id = "adxRibbonButton_cb476ae588964550b01d0b67d4a83d2a"
        Me.HelpAdxRibbonButton.Image = 13
        Me.HelpAdxRibbonButton.ImageList = Me.ImageList1
        Me.HelpAdxRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.HelpAdxRibbonButton.Ribbons = CType(524288L, AddinExpress.MSO.ADXRibbons)
        Me.HelpAdxRibbonButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "ExpressBuilder.bmp")
        '
        'Me
        '
        Me.AddinName = "NSForExcel"
        Me.RegisterForAllUsers = True
        Me.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaExcel
    End Sub

#End Region
End Class
