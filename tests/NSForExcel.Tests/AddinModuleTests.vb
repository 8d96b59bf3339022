Imports System.IO
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel
Imports NSForExcel
Imports Xunit

Public Class AddinModuleTests

    ' "<menu, popup or group caption>/<button caption>=<macro>", after the notes of the part.
    Private Const Macros As String = "Express Builder/Get Started=OnExpressBuildAndTestModels
Express Builder/Apply Solution=OnExpressApplyModel
Express Builder/Manage Report Sheets=OnExpressManageReportSheets
Preprocess Data/Difference...=OnDifference
Preprocess Data/Randomize Rows=OnRandomizeRows
Preprocess Data/Sample...=OnSample
Preprocess Data/Shift...=OnShift
Preprocess Data/Moving Average...=OnMovingAverage
Preprocess Data/Encode Two-Class Column...=OnEncodeTwoClassColumn
Preprocess Data/Translate Symbolic Columns=OnTranslateSymbolicColumns
Preprocess Data/Insert Column Labels=OnInsertColumnLabels
Preprocess Data/Clean Data...=OnCleanData
Analyze Data/Correlation=OnCorrelation
Analyze Data/Time Series Plot=OnTimeSeriesPlot
Analyze Data/XY Scatter Plot=OnScatterPlot
Analyze Data/Histogram...=OnHistogram
Analyze Data/Summary Statistics...=OnSummaryStatistics
Analyze Data/Trend Accuracy=OnTrendAccuracy
Tag Data/Column(s) As Input=OnTagColumnAsInput
Tag Data/Column(s) As Desired=OnTagColumnAsDesired
Tag Data/Column(s) As Symbol=OnTagColumnAsSymbol
Tag Data/Row(s) As Training=OnTagRowAsTraining
Tag Data/Row(s) As Cross Validation=OnTagRowAsCrossValidation
Tag Data/Row(s) As Testing=OnTagRowAsTesting
Tag Data/Row(s) As Production=OnTagRowAsProduction
Tag Data/All Columns As Input=OnTagAllColumnsAsInput
Tag Data/All Non-Numeric Columns As Symbol=OnTagAllNonNumericColumnsAsSymbol
Tag Data/All Rows As Training=OnTagAllRowsAsTraining
Tag Data/Rows By Percentages...=OnTagRowsByPercentages
Tag Data/Clear Tags...=OnClearTags
Tag Data/Clear Column Tag=OnClearSelectedColumnsTags
Tag Data/Clear Symbol Tag=OnClearSymbolTag
Tag Data/Clear Row Tag=OnClearSelectedRowsTags
Tag Data/Clear All Tags=OnClearAllTags
Tag Data/Select Cross Section...=OnSelectCrossSection
Tag Data/Refresh Tag Formats=OnRefreshTagFormats
Build Network/Classification MLP (> 1000 rows)=OnNewClassificationNetwork
Build Network/Classification PNN (< 10000 rows)=OnNewClassificationNetworkPNN
Build Network/Classification TDNN (Time-Dependent Data)=OnNewClassificationNetworkTDNN
Build Network/Regression MLP (> 1000 rows)=OnNewFunctionApproximationNetwork
Build Network/Regression GRNN (< 10000 rows)=OnNewFunctionApproximationNetworkGRNN
Build Network/Regression TDNN (Time-Dependent Data)=OnNewFunctionApproximationNetworkTDNN
Build Network/Custom Network=OnNewNetwork
CaldeNex/Open Existing Network...=OnOpenNetwork
CaldeNex/Train Network...=OnTrain
CaldeNex/Train N Times...=OnTrainNTimes
CaldeNex/Vary a Parameter...=OnVaryAParameter
CaldeNex/Train Genetic...=OnTrainGenetic
CaldeNex/Leave N Out=OnLeaveNOutTrain
CaldeNex/Test Network...=OnTest
CaldeNex/Sensitivity Analysis...=OnSensitivityAboutTheMean
CaldeNex/Apply New Data=OnApplyProductionDataset
CaldeNex/New Batch...=OnNewBatch
Batch Manager/Preprocess Data...=OnBatchManagerPreprocessData
Batch Manager/Analyze Data...=OnBatchManagerAnalyzeData
Batch Manager/Tag Data...=OnBatchManagerTagData
Batch Manager/Create Network...=OnBatchManagerCreateNetwork
Batch Manager/Create Data Files...=OnBatchManagerCreateDataFiles
Batch Manager/Train Network...=OnBatchManagerTrainNetwork
Batch Manager/Test Network...=OnBatchManagerTestNetwork
Run Batch/Preprocess Data...=OnRunBatchPreprocessData
Run Batch/Analyze Data...=OnRunBatchAnalyzeData
Run Batch/Tag Data...=OnRunBatchTagData
Run Batch/Create Network...=OnRunBatchCreateNetwork
Run Batch/Create Data Files...=OnRunBatchCreateDataFiles
Run Batch/Train Network...=OnRunBatchTrainNetwork
Run Batch/Test Network...=OnRunBatchTestNetwork
Data Sheets/Go To Active Data Sheet=OnGotoActiveDataSheet
Data Sheets/Data Sheets...=OnDataSheets
Reports/Go To Active Report=OnGotoActiveReport
Reports/Reports...=OnReports
Data Files/Create All Files=OnCreateAllFiles
Data Files/Create Training Files=OnCreateTrainingFiles
Data Files/Create Cross Validation Files=OnCreateCrossValidationFiles
Data Files/Create Testing Files=OnCreateTestingFiles
Data Files/Create Production Files=OnCreateProductionInputFile
Data Files/View Data File...=OnViewDataFile
Data Files/Delete Data Files=OnDeleteDataFiles
CaldeNex/Help=OnHelp
Preprocess/Difference...=OnDifference
Preprocess/Randomize Rows=OnRandomizeRows
Preprocess/Sample...=OnSample
Preprocess/Shift...=OnShift
Preprocess/Moving Average...=OnMovingAverage
Preprocess/Encode Two-Class Column...=OnEncodeTwoClassColumn
Preprocess/Translate Symbolic Columns=OnTranslateSymbolicColumns
Preprocess/Insert Column Labels=OnInsertColumnLabels
Preprocess/Clean Data...=OnCleanData
Analyze/Correlation=OnCorrelation
Analyze/Time Series Plot=OnTimeSeriesPlot
Analyze/XY Scatter Plot=OnScatterPlot
Analyze/Histogram...=OnHistogram
Analyze/Summary Statistics...=OnSummaryStatistics
Analyze/Trend Accuracy=OnTrendAccuracy
Neural Network Configuration/Open Existing Network=OnOpenNetwork
Train Network/Train Network=OnTrain
Train Network/Train N Times=OnTrainNTimes
Train Network/Vary a Parameter=OnVaryAParameter
Train Network/Train Genetic=OnTrainGenetic
Advanced/Leave N Out=OnLeaveNOutTrain
Test Network/Test Network=OnTest
Test Network/Sensitivity Analysis=OnSensitivityAboutTheMean
Production/Apply New Data=OnApplyProductionDataset
Automation/New Batch=OnNewBatch
Help/Help=OnHelp"

    Private Shared Function LoadedModule() As AddinModule
        Dim addin As New AddinModule()
        addin.OnConnection(New ApplicationClass())
        Return addin
    End Function

    Private Shared Function Tree(ByVal addin As AddinModule, ByVal type As Type) As IEnumerable
        Return addin.GetContainer().Components.Cast(Of Object)().Single(Function(c) c.GetType() Is type).Controls
    End Function

    ' Clicks every button under the controls and records "<parent>/<caption>=<macro run>".
    Private Shared Sub ClickAll(ByVal controls As IEnumerable, ByVal parent As String, ByVal runs As List(Of String))
        For Each control In controls
            If TypeOf control Is ADXCommandBarButton OrElse TypeOf control Is ADXRibbonButton Then
                Dim output As New StringWriter()
                Dim previous = Console.Out
                Console.SetOut(output)
                Try
                    control.PerformClick()
                Finally
                    Console.SetOut(previous)
                End Try
                runs.Add(parent & "/" & control.Caption & "=" & output.ToString().Trim().Replace("Excel runs macro ", ""))
            ElseIf Not TypeOf control Is ADXRibbonMenuSeparator Then
                ClickAll(control.Controls, control.Caption, runs)
            End If
        Next
    End Sub

    <Fact>
    Public Sub EveryButtonRunsItsMacroInTheHost()
        Dim addin = LoadedModule()
        Dim commandBarRuns As New List(Of String)
        Dim ribbonRuns As New List(Of String)
        ClickAll(Tree(addin, GetType(ADXCommandBar)), "", commandBarRuns)
        ClickAll(Tree(addin, GetType(ADXRibbonTab)), "", ribbonRuns)
        Assert.Equal(79, commandBarRuns.Count)
        Assert.Equal(79, ribbonRuns.Count)
        Dim expected = Macros.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(expected.OrderBy(Function(s) s), commandBarRuns.Union(ribbonRuns).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub RibbonGroupsHoldTheirButtons()
        Dim groups = Tree(LoadedModule(), GetType(ADXRibbonTab)).Cast(Of ADXRibbonGroup)()
        Assert.Equal({
            "Wizard: Express Builder",
            "Data Tools: Preprocess, Analyze, Tag Data",
            "Neural Network Configuration: Build Network, Open Existing Network",
            "Train Network: Train Network, Train N Times, Vary a Parameter, Train Genetic",
            "Advanced: Leave N Out",
            "Test Network: Test Network, Sensitivity Analysis",
            "Production: Apply New Data",
            "Automation: New Batch, Batch Manager, Run Batch",
            "Miscellaneous: Data Sheets, Reports, Data Files",
            "Help: Help"},
            groups.Select(Function(g) g.Caption & ": " & String.Join(", ", g.Controls.Select(Function(c) c.Caption))))
    End Sub

End Class
