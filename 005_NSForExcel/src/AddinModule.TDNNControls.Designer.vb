Partial Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Friend WithEvents FunctionApproximationTDNNAdxCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents FunctionApproximationTDNNAdxRibbonButton As AddinExpress.MSO.ADXRibbonButton

End Class
