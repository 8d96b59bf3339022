' Connects each help and network-creation button to a macro in Excel: command-bar click handlers
' call ExcelApp.Run with a fixed macro name, and each ribbon OnClick handler forwards its sender
' to the matching command-bar handler, so both UI styles share one code path. The handlers keep no
' state of their own, and all the work happens in whatever macro Excel finds for the name.
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel

Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Form Designer code"
    ''' <summary>
    ''' Forwards to the command-bar handler so ribbon and command-bar clicks behave the same; the
    ''' ribbon's control and pressed arguments are dropped.
    ''' </summary>
    Private Sub DeleteDataFilesAdxRibbonButton_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles DeleteDataFilesAdxRibbonButton.OnClick
        DeleteDataFilesAdxCommandBarButton_Click(sender)
    End Sub

#End Region

    Private Sub HelpAdxCommandBarButton_Click(ByVal sender As System.Object) Handles HelpAdxCommandBarButton.Click
        ' Application.Run looks the macro up by name among the open workbooks and add-ins; if none
        ' matches, Excel raises a COM error, which nothing here catches.
        Me.ExcelApp.Run("OnHelp")
    End Sub

    Private Sub HelpAdxRibbonButton_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles HelpAdxRibbonButton.OnClick
        HelpAdxCommandBarButton_Click(sender)
    End Sub

    Private Sub DemosAdxCommandBarButton_Click(ByVal sender As System.Object)
        Me.ExcelApp.Run("OnDemo")
    End Sub

    ''' <summary>
    ''' Like the other ribbon handlers, this delegates to the command-bar version so that the macro
    ''' name lives in one place.
    ''' </summary>
    Private Sub DemosAdxRibbonButton_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        DemosAdxCommandBarButton_Click(sender)
    End Sub

    Private Sub ClassificationPNNAdxCommandBarButton_Click(ByVal sender As System.Object) Handles ClassificationPNNAdxCommandBarButton.Click
        ' The PNN, TDNN and GRNN handlers below differ only in the macro name passed to Run, and
        ' each is paired with a ribbon handler that forwards to it.
        Me.ExcelApp.Run("OnNewClassificationNetworkPNN")
    End Sub

    Private Sub ClassificationPNNAdxRibbonButton_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ClassificationPNNAdxRibbonButton.OnClick
        ClassificationPNNAdxCommandBarButton_Click(sender)
    End Sub

    Private Sub ClassificationTDNNAdxCommandBarButton_Click(ByVal sender As System.Object) Handles ClassificationTDNNAdxCommandBarButton.Click
        Me.ExcelApp.Run("OnNewClassificationNetworkTDNN")
    End Sub

    Private Sub ClassificationTDNNAdxRibbonButton_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ClassificationTDNNAdxRibbonButton.OnClick
        ClassificationTDNNAdxCommandBarButton_Click(sender)
    End Sub

    Private Sub FunctionApproximationGRNNAdxCommandBarButton_Click(ByVal sender As System.Object) Handles FunctionApproximationGRNNAdxCommandBarButton.Click
        Me.ExcelApp.Run("OnNewFunctionApproximationNetworkGRNN")
    End Sub

    Private Sub FunctionApproximationGRNNAdxRibbonButton_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles FunctionApproximationGRNNAdxRibbonButton.OnClick
        FunctionApproximationGRNNAdxCommandBarButton_Click(sender)
    End Sub

    Private Sub FunctionApproximationTDNNAdxCommandBarButton_Click(ByVal sender As System.Object) Handles FunctionApproximationTDNNAdxCommandBarButton.Click
        Me.ExcelApp.Run("OnNewFunctionApproximationNetworkTDNN")
    End Sub

    Private Sub FunctionApproximationTDNNAdxRibbonButton_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles FunctionApproximationTDNNAdxRibbonButton.OnClick
        FunctionApproximationTDNNAdxCommandBarButton_Click(sender)
    End Sub

End Class
