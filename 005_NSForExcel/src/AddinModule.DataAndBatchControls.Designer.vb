Imports AddinExpress.MSO

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

   Friend WithEvents RunBatchCreateDataFilesAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents RunBatchTrainNetworkAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents RunBatchTestNetworkAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents DataSheetsAdxRibbonMenu As AddinExpress.MSO.ADXRibbonMenu
   Friend WithEvents GoToActiveDataSheetAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
   Friend WithEvents DataSheetsAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
   Friend WithEvents GoToActiveReportAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
   Friend WithEvents ReportsAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
   Friend WithEvents CreateAllFilesAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
   Friend WithEvents AdxRibbonMenuSeparator2 As AddinExpress.MSO.ADXRibbonMenuSeparator
   Friend WithEvents CreateTrainingFilesAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
   Friend WithEvents CreateCrossValidationFilesAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
   Friend WithEvents CreateTestingFilesAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
   Friend WithEvents CreateProductionFilesAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
   Friend WithEvents AdxRibbonMenuSeparator8 As AddinExpress.MSO.ADXRibbonMenuSeparator
   Friend WithEvents ViewDataFileAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
   Friend WithEvents AdxRibbonMenuSeparator3 As AddinExpress.MSO.ADXRibbonMenuSeparator
   Friend WithEvents DeleteDataFilesAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
   Friend WithEvents DataSheetsAdxCommandBarPopup As AddinExpress.MSO.ADXCommandBarPopup
   Friend WithEvents GoToActiveDataSheetAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents DataSheetsAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents ReportsAdxCommandBarPopup As AddinExpress.MSO.ADXCommandBarPopup
   Friend WithEvents GoToActiveReportAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents ReportsAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents DataFilesAdxCommandBarPopup As AddinExpress.MSO.ADXCommandBarPopup
   Friend WithEvents CreateAllFilesAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents CreateTrainingFilesAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents CreateCrossValidationFilesAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents CreateTestingFilesAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents CreateProductionFilesAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents ViewDataFileAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents DeleteDataFilesAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents HelpAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents ClassificationPNNAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents ClassificationPNNAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
   Friend WithEvents ClassificationTDNNAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents ClassificationTDNNAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton
   Friend WithEvents FunctionApproximationGRNNAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
   Friend WithEvents FunctionApproximationGRNNAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton

End Class
