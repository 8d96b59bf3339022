' Declares the fields of an Add-in Express add-in module that holds two parallel sets of user
' interface controls: a classic command bar with popups and buttons, and a ribbon tab with groups,
' menus, separators and buttons. Each field is Friend and WithEvents, so other code in the
' assembly can reach a control, and the module can handle that control's events with Handles
' clauses. The field declarations only name the controls. Their captions, nesting and placement
' are set where the controls are created and added to their parents. Declaration order therefore
' says nothing about where a control appears.
Imports AddinExpress.MSO
Imports System.ComponentModel
Imports System.Runtime.InteropServices

<ProgId("NSForExcel.AddinModule"), Guid("16A23B1E-BFC7-4DBC-989A-4B64B274AC01")> _
Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' An IContainer groups components so they can be disposed together. Only components actually
    ''' added to it are disposed through it.
    ''' </summary>
    Private components As IContainer
    ''' <summary>
    ''' CaldeNex is the command bar (toolbar). The ADXCommandBarPopup and
    ''' ADXCommandBarButton fields are its controls, and the ADXRibbon fields make up the ribbon
    ''' tab. The two sides offer the same commands, so adding, removing or renaming a command on
    ''' one side needs the matching change on the other.
    ''' </summary>
    Friend WithEvents CaldeNex As ADXCommandBar
    ''' <summary>
    ''' These three buttons correspond by name to the ribbon buttons in the Wizard group,
    ''' BuildAndTestModels, ApplyModel and ManageReportSheets. A change to one of them usually needs
    ''' the same change to its ribbon partner.
    ''' </summary>
    Friend WithEvents ExpressBuildAndTestAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents ExpressApplyModelAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents ExpressManageReportSheetsAdxCommandBarButton As ADXCommandBarButton
    ''' <summary>
    ''' These are whole-sheet tagging shortcuts. AllColumnsAsInput has a ribbon partner of the same
    ''' name. The other three have no ribbon field whose name matches.
    ''' </summary>
    Friend WithEvents AllColumnsAsInputAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents AllNonNumericColumnsAsSymbolAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents AllRowsAsTrainingAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents RowsByPercentagesAdxCommandBarButton As ADXCommandBarButton
    ''' <summary>
    ''' These are clear-tag commands for columns, symbols, rows and all tags at once. Where the
    ''' ribbon offers clearing is decided where its menus are filled, not by these fields.
    ''' </summary>
    Friend WithEvents ClearTagsAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents ClearColumnTagAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents ClearSymbolTagAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents ClearRowTagAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents ClearAllTagsAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents SelectCrossSectionAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents RefreshTagFormatsAdxCommandBarButton As ADXCommandBarButton
    ''' <summary>
    ''' These command bar buttons pair by name with the ribbon buttons in the network configuration,
    ''' training, testing, train-and-test and production groups.
    ''' </summary>
    Friend WithEvents OpenExistingNetworkAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents TrainNetworkAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents TrainNTimesAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents VaryAParameterAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents TrainGeneticAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents TestNetworkAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents SensitivityAnalysisAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents LeaveNOutAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents ApplyProductionSetAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents NewBatchAdxCommandBarButton As ADXCommandBarButton
    ''' <summary>
    ''' This popup's seven buttons match, one for one by name, the seven buttons of the ribbon
    ''' BatchManager menu.
    ''' </summary>
    Friend WithEvents BatchManagerAdxCommandBarPopup As ADXCommandBarPopup
    Friend WithEvents BatchManagerPreprocessDataAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents BatchManagerAnalyzeDataAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents BatchManagerTagDataAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents BatchManagerCreateNetworkAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents BatchManagerCreateDataFilesAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents BatchManagerTrainNetworkAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents BatchManagerTestNetworkAdxCommandBarButton As ADXCommandBarButton
    ''' <summary>
    ''' This popup declares four run steps, from preprocessing to network creation. The ribbon
    ''' RunBatch menu also declares CreateDataFiles, TrainNetwork and TestNetwork.
    ''' </summary>
    Friend WithEvents RunBatchAdxCommandBarPopup As ADXCommandBarPopup
    Friend WithEvents RunBatchPreprocessDataAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents RunBatchAnalyzeDataAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents RunBatchTagDataAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents RunBatchCreateNetworkAdxCommandBarButton As ADXCommandBarButton
    ''' <summary>
    ''' The ribbon side starts here. The tab is the parent of the ADXRibbonGroup fields, and each
    ''' group in turn hosts the menus and buttons that follow it.
    ''' </summary>
    Friend WithEvents CaldeNexAdxRibbonTab As ADXRibbonTab
    Friend WithEvents WizardAdxRibbonGroup As ADXRibbonGroup
    Friend WithEvents BuildAndTestModelsAdxRibbonButton As ADXRibbonButton
    Friend WithEvents ApplyModelAdxRibbonButton As ADXRibbonButton
    ''' <summary>
    ''' Separators only divide items inside a menu and raise no commands. Because they are declared
    ''' WithEvents, they could still be given handlers.
    ''' </summary>
    Friend WithEvents AdxRibbonMenuSeparator1 As ADXRibbonMenuSeparator
    Friend WithEvents ManageReportSheetsAdxRibbonButton As ADXRibbonButton
    Friend WithEvents ExperimentAdxRibbonGroup As ADXRibbonGroup
    Friend WithEvents ExpressBuilderAdxRibbonMenu As ADXRibbonMenu
    ''' <summary>
    ''' The two image lists hold pictures for controls. Which control uses which list and index is
    ''' set where the controls are configured, not here.
    ''' </summary>
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents ImageList2 As ImageList
    ''' <summary>
    ''' The preprocessing menu's buttons each transform worksheet data, for example by differencing,
    ''' shifting, sampling or cleaning it.
    ''' </summary>
    Friend WithEvents PreprocessAdxRibbonMenu As ADXRibbonMenu
    Friend WithEvents DifferenceAdxRibbonButton As ADXRibbonButton
    Friend WithEvents RandomizeRowsAdxRibbonButton As ADXRibbonButton
    Friend WithEvents SampleAdxRibbonButton As ADXRibbonButton
    Friend WithEvents ShiftAdxRibbonButton As ADXRibbonButton
    Friend WithEvents MovingAverageAdxRibbonButton As ADXRibbonButton
    Friend WithEvents EncodeTwoClassColumnAdxRibbonButton As ADXRibbonButton
    Friend WithEvents TranslateSymbolicColumnsAdxRibbonButton As ADXRibbonButton
    Friend WithEvents InsertColumnLabelsAdxRibbonButton As ADXRibbonButton
    Friend WithEvents CleanDataAdxRibbonButton As ADXRibbonButton
    ''' <summary>
    ''' The Analyze and TagData menus are declared next to each other. Which buttons belong to which
    ''' menu is decided when they are added, not by their order below.
    ''' </summary>
    Friend WithEvents AnalyzeAdxRibbonMenu As ADXRibbonMenu
    Friend WithEvents TagDataAdxRibbonMenu3 As ADXRibbonMenu
    Friend WithEvents CorrelationAdxRibbonButton As ADXRibbonButton
    Friend WithEvents TimeSeriesPlotAdxRibbonButton As ADXRibbonButton
    Friend WithEvents XYScatterPlotAdxRibbonButton As ADXRibbonButton
    Friend WithEvents HistogramAdxRibbonButton As ADXRibbonButton
    Friend WithEvents SummaryStatisticsAdxRibbonButton As ADXRibbonButton
    Friend WithEvents TrendAccuracyAdxRibbonButton As ADXRibbonButton
    ''' <summary>
    ''' The tagging buttons mark columns as input, desired or symbol, and rows as training,
    ''' cross-validation, testing or production. They are the ribbon counterparts of the command
    ''' bar's tag and clear commands.
    ''' </summary>
    Friend WithEvents ColumnsAsInputAdxRibbonButton As ADXRibbonButton
    Friend WithEvents ColumnsAsDesiredAdxRibbonButton As ADXRibbonButton
    Friend WithEvents ColumnsAsSymbolAdxRibbonButton As ADXRibbonButton
    Friend WithEvents AdxRibbonMenuSeparator4 As ADXRibbonMenuSeparator
    Friend WithEvents RowsAsTrainingAdxRibbonButton As ADXRibbonButton
    Friend WithEvents RowsAsCrossValidationAdxRibbonButton As ADXRibbonButton
    Friend WithEvents RowsAsTestingAdxRibbonButton As ADXRibbonButton
    Friend WithEvents RowsAsProductionAdxRibbonButton As ADXRibbonButton
    Friend WithEvents AdxRibbonMenuSeparator5 As ADXRibbonMenuSeparator
    Friend WithEvents AllColumnsAsInputAdxRibbonButton As ADXRibbonButton
    Friend WithEvents NeuralNetworkConfigurationAdxRibbonGroup As ADXRibbonGroup
    Friend WithEvents OpenExistingAdxRibbonButton As ADXRibbonButton
    Friend WithEvents TrainNetworkAdxRibbonGroup As ADXRibbonGroup
    Friend WithEvents TrainNetworkAdxRibbonButton As ADXRibbonButton
    Friend WithEvents TrainNTimesAdxRibbonButton As ADXRibbonButton
    Friend WithEvents VaryAParameterAdxRibbonButton As ADXRibbonButton
    Friend WithEvents TrainGeneticAdxRibbonButton As ADXRibbonButton
    Friend WithEvents TestNetworkAdxRibbonGroup As ADXRibbonGroup
    Friend WithEvents TestNetworkAdxRibbonButton As ADXRibbonButton
    Friend WithEvents SensitivityAnalysisAdxRibbonButton As ADXRibbonButton
    Friend WithEvents TrainAndTestAdxRibbonGroup As ADXRibbonGroup
    Friend WithEvents LeaveNOutTrainTestAdxRibbonButton As ADXRibbonButton
    Friend WithEvents ProductionAdxRibbonGroup As ADXRibbonGroup
    Friend WithEvents ApplyProductionDataAdxRibbonButton As ADXRibbonButton
    ''' <summary>
    ''' The Automation group gathers the batch controls: NewBatch, the BatchManager menu and the
    ''' RunBatch menu. Each of these has a command bar counterpart.
    ''' </summary>
    Friend WithEvents AutomationAdxRibbonGroup As ADXRibbonGroup
    Friend WithEvents NewBatchAdxRibbonButton As ADXRibbonButton
    Friend WithEvents BatchManagerAdxRibbonMenu As ADXRibbonMenu
    Friend WithEvents BatchManagerPreprocessAdxRibbonButton As ADXRibbonButton
    Friend WithEvents BatchManagerAnalyzeAdxRibbonButton As ADXRibbonButton
    Friend WithEvents BatchManagerTagDataAdxRibbonButton As ADXRibbonButton
    Friend WithEvents BatchManagerCreateNetworkAdxRibbonButton As ADXRibbonButton
    Friend WithEvents BatchManagerCreateDataFilesAdxRibbonButton As ADXRibbonButton
    Friend WithEvents BatchManagerTrainNetworkAdxRibbonButton As ADXRibbonButton
    Friend WithEvents BatchManagerTestNetworkAdxRibbonButton As ADXRibbonButton
    ''' <summary>
    ''' This menu has seven run-step buttons, one for each BatchManager step. The command bar
    ''' RunBatch popup names only the first four.
    ''' </summary>
    Friend WithEvents RunBatchAdxRibbonMenu As ADXRibbonMenu
    Friend WithEvents RunBatchPreprocessDataAdxRibbonButton As ADXRibbonButton
    Friend WithEvents RunBatchAnalyzeDataAdxRibbonButton As ADXRibbonButton
    Friend WithEvents RunBatchTagDataAdxRibbonButton As ADXRibbonButton
    Friend WithEvents RunBatchCreateNetworkAdxRibbonButton As ADXRibbonButton
    Friend WithEvents RunBatchCreateDataFilesAdxRibbonButton As ADXRibbonButton
    Friend WithEvents RunBatchTrainNetworkAdxRibbonButton As ADXRibbonButton
    Friend WithEvents RunBatchTestNetworkAdxRibbonButton As ADXRibbonButton
    ''' <summary>
    ''' The Miscellaneous group's Reports and DataFiles menus declare no buttons here. Their items,
    ''' if any, come from wherever the menus are filled.
    ''' </summary>
    Friend WithEvents MiscellaneousAdxRibbonGroup As ADXRibbonGroup
    Friend WithEvents ReportsAdxRibbonMenu As ADXRibbonMenu
    Friend WithEvents DataFilesAdxRibbonMenu As ADXRibbonMenu
    Friend WithEvents HelpAdxRibbonGroup As ADXRibbonGroup
    Friend WithEvents HelpAdxRibbonButton As ADXRibbonButton
    ''' <summary>
    ''' This menu has three network-building choices, Classification, FunctionApproximation and
    ''' Custom. They are mirrored by the command bar popup and buttons declared directly after.
    ''' </summary>
    Friend WithEvents BuildNewNetworkAdxRibbonMenu As ADXRibbonMenu
    Friend WithEvents ClassificationAdxRibbonButton As ADXRibbonButton
    Friend WithEvents FunctionApproximationAdxRibbonButton As ADXRibbonButton
    Friend WithEvents CustomNetworkAdxRibbonButton As ADXRibbonButton
    ''' <summary>
    ''' This is the command bar side of the network-building choices. Because each field is
    ''' WithEvents, assigning a new control to it moves any Handles-clause handlers from the old
    ''' object to the new one.
    ''' </summary>
    Friend WithEvents BuildNewNetworkAdxCommandBarPopup As ADXCommandBarPopup
    Friend WithEvents ClassificationAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents FunctionApproximationAdxCommandBarButton As ADXCommandBarButton
    Friend WithEvents CustomAdxCommandBarButton As ADXCommandBarButton
End Class
