' Part of the Excel add-in module. It supplies the component container, the COM registration
' hooks, the constructor, and typed accessors for the running add-in instance and its host Excel
' application. It also holds a click handler for each toolbar and ribbon button. Each command bar
' handler asks Excel to run one named macro through Application.Run. Each ribbon handler forwards
' to the matching command bar handler, so both interfaces reach the same macro by a single path.
' Every handler goes through ExcelApp, so the buttons work only while the host really is Excel.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Imports AddinExpress.MSO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class AddinModule

    Inherits ADXAddinModule


    ''' <summary>
    ''' Creates the container the first time it is requested and returns that same instance on every
    ''' later call, so all components added to it share one container.
    ''' </summary>
    Public Overrides Function GetContainer() As System.ComponentModel.IContainer

        If components Is Nothing Then
            components = New System.ComponentModel.Container
        End If
        GetContainer = components

    End Function

    ''' <summary>
    ''' The COM registration services call this with the type being registered. It hands the work to
    ''' Add-in Express, which records the add-in so Office can load it.
    ''' </summary>
    <ComRegisterFunctionAttribute()> _
    Public Shared Sub AddinRegister(ByVal t As Type)

        ADXAddinModule.ADXRegister(t)

    End Sub

    ''' <summary>
    ''' This is the counterpart of AddinRegister and runs when the assembly is unregistered from
    ''' COM. It lets Add-in Express remove what registration added.
    ''' </summary>
    <ComUnregisterFunctionAttribute()> _
    Public Shared Sub AddinUnregister(ByVal t As Type)

        ADXAddinModule.ADXUnregister(t)

    End Sub


    ''' <summary>
    ''' Only the base removal runs here. Any extra cleanup added later should keep this call so the
    ''' base controls are still removed.
    ''' </summary>
    Public Overrides Sub UninstallControls()

        MyBase.UninstallControls()

    End Sub


    Public Sub New()

        MyBase.New()
        ' Visual styles take effect only for Windows Forms controls created after this call, so it
        ' must come before InitializeComponent.
        System.Windows.Forms.Application.EnableVisualStyles()
        InitializeComponent()

    End Sub


    Public Shared ReadOnly Property CurrentInstance() As AddinModule

        Get
            ' DirectCast returns Nothing when the base instance is Nothing. It throws
            ' InvalidCastException if the running module is not an AddinModule.
            Return DirectCast(ADXAddinModule.CurrentInstance, AddinModule)
        End Get

    End Property

    Public ReadOnly Property ExcelApp() As Microsoft.Office.Interop.Excel._Application

        Get
            ' The host object is cast on every access and not cached. It throws
            ' InvalidCastException if the host does not implement Excel's _Application interface.
            Return DirectCast(HostApplication, Microsoft.Office.Interop.Excel._Application)
        End Get

    End Property

#Region " Add-in Express automatic code "


    Private Sub ExpressBuildAndTestAdxCommandBarButton_Click(ByVal sender As Object) Handles ExpressBuildAndTestAdxCommandBarButton.Click

        ' Application.Run looks up the macro by name among what Excel has loaded. If the name is
        ' not found, Excel raises an error, which reaches this handler as a COM exception that it
        ' does not catch. Each sibling handler below follows the same pattern with its own macro
        ' name.
        ExcelApp.Run(
            "OnExpressBuildAndTestModels"
            )

    End Sub

    ''' <summary>
    ''' The control and pressed arguments are ignored. Only sender is passed on, so the ribbon and
    ''' the toolbar run identical code.
    ''' </summary>
    Private Sub BuildAndTestModelsAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles BuildAndTestModelsAdxRibbonButton.OnClick

        ExpressBuildAndTestAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub ExpressApplyModelAdxCommandBarButton_Click(ByVal sender As Object) Handles ExpressApplyModelAdxCommandBarButton.Click

        ' The macro name is a literal string, so renaming the macro on the Excel side means
        ' changing this text as well.
        ExcelApp.Run(
            "OnExpressApplyModel"
            )

    End Sub

    Private Sub ApplyModelAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles ApplyModelAdxRibbonButton.OnClick

        ' Forwarding keeps a single place, the command bar handler, to edit if this command's
        ' macro ever changes.
        ExpressApplyModelAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub ExpressManageReportSheetsAdxCommandBarButton_Click(ByVal sender As Object) Handles ExpressManageReportSheetsAdxCommandBarButton.Click

        ' The report-sheet management logic runs entirely inside the Excel macro. Here the add-in
        ' only triggers it.
        ExcelApp.Run(
            "OnExpressManageReportSheets"
            )

    End Sub

    Private Sub ManageReportSheetsAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles ManageReportSheetsAdxRibbonButton.OnClick

        ExpressManageReportSheetsAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub DifferenceAdxCommandBarButton_Click(ByVal sender As Object) Handles DifferenceAdxCommandBarButton.Click

        ' No arguments are passed to Run, so the macro must work out its own input, such as the
        ' current selection or sheet.
        ExcelApp.Run(
            "OnDifference"
            )

    End Sub

    Private Sub DifferenceAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles DifferenceAdxRibbonButton.OnClick

        DifferenceAdxCommandBarButton_Click(sender)

    End Sub



    Private Sub RandomizeRowsAdxCommandBarButton_Click(ByVal sender As Object) Handles RandomizeRowsAdxCommandBarButton.Click

        ' Like the others, this call blocks until the macro finishes, so Excel is busy for the
        ' length of that run.
        ExcelApp.Run(
            "OnRandomizeRows"
            )

    End Sub

    Private Sub RandomizeRowsAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles RandomizeRowsAdxRibbonButton.OnClick

        RandomizeRowsAdxCommandBarButton_Click(sender)

    End Sub



    Private Sub SampleAdxCommandBarButton_Click(ByVal sender As Object) Handles SampleAdxCommandBarButton.Click

        ' The macro name is fixed text. A misspelling here is caught only when the button is
        ' clicked, not at build time.
        ExcelApp.Run(
            "OnSample"
            )

    End Sub

    Private Sub SampleAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles SampleAdxRibbonButton.OnClick

        SampleAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub ShiftAdxCommandBarButton_Click(ByVal sender As Object) Handles ShiftAdxCommandBarButton.Click

        ' Runs the shift macro. The add-in itself does no data work for this command.
        ExcelApp.Run(
            "OnShift"
            )

    End Sub

    Private Sub ShiftAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles ShiftAdxRibbonButton.OnClick

        ShiftAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub MovingAverageAdxCommandBarButton_Click(ByVal sender As Object) Handles MovingAverageAdxCommandBarButton.Click

        ' Whatever prompts or settings the operation needs, such as a window size, are left to the
        ' macro, because none are passed from here.
        ExcelApp.Run(
            "OnMovingAverage"
            )

    End Sub

    Private Sub MovingAverageAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles MovingAverageAdxRibbonButton.OnClick

        MovingAverageAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub EncodeTwoClassColumnAdxCommandBarButton_Click(ByVal sender As Object) Handles EncodeTwoClassColumnAdxCommandBarButton.Click

        ' Runs the two-class column encoding macro by name.
        ExcelApp.Run(
            "OnEncodeTwoClassColumn"
            )

    End Sub

    Private Sub EncodeTwoClassColumnAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles EncodeTwoClassColumnAdxRibbonButton.OnClick

        EncodeTwoClassColumnAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub TranslateSymbolicColumnsAdxCommandBarButton_Click(ByVal sender As Object) Handles TranslateSymbolicColumnsAdxCommandBarButton.Click

        ' Runs the symbolic column translation macro by name.
        ExcelApp.Run(
            "OnTranslateSymbolicColumns"
            )

    End Sub

    Private Sub TranslateSymbolicColumnsAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles TranslateSymbolicColumnsAdxRibbonButton.OnClick

        TranslateSymbolicColumnsAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub InsertColumnLabelsAdxCommandBarButton_Click(ByVal sender As Object) Handles InsertColumnLabelsAdxCommandBarButton.Click

        ' Runs the macro that inserts column labels.
        ExcelApp.Run(
            "OnInsertColumnLabels"
            )

    End Sub

    Private Sub InsertColumnLabelsAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles InsertColumnLabelsAdxRibbonButton.OnClick

        InsertColumnLabelsAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub CleanDataAdxCommandBarButton_Click(ByVal sender As Object) Handles CleanDataAdxCommandBarButton.Click

        ' Runs the data cleaning macro by name.
        ExcelApp.Run(
            "OnCleanData"
            )

    End Sub

    Private Sub CleanDataAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles CleanDataAdxRibbonButton.OnClick

        CleanDataAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub CorrelationAdxCommandBarButton_Click(ByVal sender As Object) Handles CorrelationAdxCommandBarButton.Click

        ' Runs the correlation macro by name.
        ExcelApp.Run(
            "OnCorrelation"
            )

    End Sub

    Private Sub CorrelationAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles CorrelationAdxRibbonButton.OnClick

        CorrelationAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub TimeSeriesPlotAdxCommandBarButton_Click(ByVal sender As Object) Handles TimeSeriesPlotAdxCommandBarButton.Click

        ' Runs the time series plot macro by name.
        ExcelApp.Run(
            "OnTimeSeriesPlot"
            )

    End Sub

    Private Sub TimeSeriesPlotAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles TimeSeriesPlotAdxRibbonButton.OnClick

        TimeSeriesPlotAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub XYScatterPlotAdxCommandBarButton_Click(ByVal sender As Object) Handles XYScatterPlotAdxCommandBarButton.Click

        ' The macro name drops the XY prefix that the button names carry, so it cannot be derived
        ' from the handler name when searching for the macro.
        ExcelApp.Run(
            "OnScatterPlot"
            )

    End Sub

    Private Sub XYScatterPlotAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles XYScatterPlotAdxRibbonButton.OnClick

        XYScatterPlotAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub HistogramAdxCommandBarButton_Click(ByVal sender As Object) Handles HistogramAdxCommandBarButton.Click

        ' Runs the histogram macro by name.
        ExcelApp.Run(
            "OnHistogram"
            )

    End Sub

    Private Sub HistogramAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles HistogramAdxRibbonButton.OnClick

        HistogramAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub SummaryStatisticsAdxCommandBarButton_Click(ByVal sender As Object) Handles SummaryStatisticsAdxCommandBarButton.Click

        ' Runs the summary statistics macro by name.
        ExcelApp.Run(
            "OnSummaryStatistics"
            )

    End Sub

    Private Sub SummaryStatisticsAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles SummaryStatisticsAdxRibbonButton.OnClick

        SummaryStatisticsAdxCommandBarButton_Click(sender)

    End Sub


    Private Sub TrendAccuracyAdxCommandBarButton_Click(ByVal sender As Object) Handles TrendAccuracyAdxCommandBarButton.Click

        ' Runs the trend accuracy macro. It is the last of the buttons that map one-to-one onto
        ' macros.
        ExcelApp.Run(
            "OnTrendAccuracy"
            )

    End Sub

    Private Sub TrendAccuracyAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles TrendAccuracyAdxRibbonButton.OnClick

        ' As with every ribbon handler here, the work is delegated to the command bar handler
        ' rather than calling Run directly.
        TrendAccuracyAdxCommandBarButton_Click(sender)

    End Sub


#End Region
End Class
