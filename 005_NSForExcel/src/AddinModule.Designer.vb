Imports AddinExpress.MSO
Partial Public Class AddinModule
    Inherits ADXAddinModule

    Friend WithEvents AllNonNumericColumnsAsSymbolAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton

    Friend WithEvents AllRowsAsTrainingAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton

    Friend WithEvents RowsByPercentagesAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton

    Friend WithEvents AdxRibbonMenuSeparator6 As AddinExpress.MSO.ADXRibbonMenuSeparator

    Friend WithEvents ClearTagsAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton

    Friend WithEvents ClearColumnTagAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton

    Friend WithEvents ClearSymbolTagAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton

    Friend WithEvents ClearRowTagAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton

    Friend WithEvents ClearAllTagsAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton

    Friend WithEvents AdxRibbonMenuSeparator7 As AddinExpress.MSO.ADXRibbonMenuSeparator

    Friend WithEvents SelectCrossSectionAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton

    Friend WithEvents RefreshTagFormatsAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton

    Friend WithEvents CaldeNexAdxCommandBarPopup As AddinExpress.MSO.ADXCommandBarPopup

    Friend WithEvents ExpressBuilderAdxCommandBarPopup As AddinExpress.MSO.ADXCommandBarPopup

    Friend WithEvents PreprocessDataAdxCommandBarPopup As AddinExpress.MSO.ADXCommandBarPopup

    Friend WithEvents DifferenceAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents RandomizeRowsAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents SampleAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents ShiftAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents MovingAverageAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents EncodeTwoClassColumnAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents TranslateSymbolicColumnsAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents InsertColumnLabelsAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents CleanDataAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents AnalyzeDataAdxCommandBarPopup As AddinExpress.MSO.ADXCommandBarPopup

    Friend WithEvents CorrelationAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents TimeSeriesPlotAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents XYScatterPlotAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents HistogramAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents SummaryStatisticsAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents TrendAccuracyAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents TagDataAdxCommandBarPopup As AddinExpress.MSO.ADXCommandBarPopup

    Friend WithEvents ColumnsAsInputAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents ColumnsAsDesiredAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents ColumnsAsSymbolAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents RowsAsTrainingAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents RowsAsCrossValidationAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents RowsAsTestingAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton

    Friend WithEvents RowsAsProductionAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
End Class
