' Connects the add-in's tagging, clearing, selection, formatting and classification buttons to
' procedures that are run by name through ExcelApp.Run. Each command bar Click handler passes one
' fixed procedure name and no arguments, so the real work happens in that procedure and not in
' this class. Each ribbon OnClick handler forwards to the command bar handler for the same action,
' so the procedure name for that action is written in only one place. The handlers share no state
' besides ExcelApp, and none of them catches errors, so anything thrown by Run leaves the click
' event.
Option Strict Off
Option Explicit On

Imports AddinExpress.MSO
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports AddinExpress.XL

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    #Region "Event handlers"
    #Region "Shared Add-in Events"

        #Region "ColumnsAsInputAdxCommandBarButton_Click"
        ''' <summary>
        ''' The procedure name is only a string, so it is looked up when the button is clicked. A
        ''' misspelled or renamed procedure still compiles and fails only when someone clicks the
        ''' button.
        ''' </summary>
        Private Sub ColumnsAsInputAdxCommandBarButton_Click(ByVal sender As Object) Handles ColumnsAsInputAdxCommandBarButton.Click
            ' Run receives no arguments, so the called procedure must work out for itself which
            ' columns or rows to act on.
            ExcelApp.Run("OnTagColumnAsInput")
        End Sub
        #End Region

        #Region "ColumnsAsInputAdxRibbonButton_OnClick"
        ''' <summary>
        ''' Only sender is passed on, and control and pressed are dropped, so clicking on the ribbon
        ''' produces exactly the same Run call as clicking on the command bar.
        ''' </summary>
        Private Sub ColumnsAsInputAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ColumnsAsInputAdxRibbonButton.OnClick
            ' Forwarding here instead of calling Run again means a change to the procedure name in
            ' the command bar handler covers both buttons.
            ColumnsAsInputAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "ColumnsAsDesiredAdxCommandBarButton_Click"
        ''' <summary>
        ''' This method runs from its own Click event and is also called directly by the ribbon
        ''' handler below. A change to its signature must keep the single sender parameter that the
        ''' forwarder passes.
        ''' </summary>
        Private Sub ColumnsAsDesiredAdxCommandBarButton_Click(ByVal sender As Object) Handles ColumnsAsDesiredAdxCommandBarButton.Click
            ExcelApp.Run("OnTagColumnAsDesired")
        End Sub
        #End Region

        #Region "ColumnsAsDesiredAdxRibbonButton_OnClick"
        ''' <summary>
        ''' The pressed flag is never read, so this handler acts the same whatever pressed state the
        ''' ribbon reports.
        ''' </summary>
        Private Sub ColumnsAsDesiredAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ColumnsAsDesiredAdxRibbonButton.OnClick
            ColumnsAsDesiredAdxCommandBarButton_Click(sender)
        End Sub
        #End Region

        #Region "ColumnsAsSymbolAdxCommandBarButton_Click"
        ''' <summary>
        ''' Each column action calls its own procedure, so adding another kind of column tag means
        ''' writing a new handler pair with a new name string.
        ''' </summary>
        Private Sub ColumnsAsSymbolAdxCommandBarButton_Click(ByVal sender As Object) Handles ColumnsAsSymbolAdxCommandBarButton.Click
            ExcelApp.Run("OnTagColumnAsSymbol")
        End Sub
        #End Region

        #Region "ColumnsAsSymbolAdxRibbonButton_OnClick"
        ''' <summary>
        ''' Same forwarding pattern as the input and desired column handlers.
        ''' </summary>
        Private Sub ColumnsAsSymbolAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ColumnsAsSymbolAdxRibbonButton.OnClick
            ColumnsAsSymbolAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "RowsAsTrainingAdxCommandBarButton_Click"
        ''' <summary>
        ''' Each row action (training, cross-validation, testing, production) sends its own
        ''' procedure name. Swapping two strings would silently swap what the two buttons do.
        ''' </summary>
        Private Sub RowsAsTrainingAdxCommandBarButton_Click(ByVal sender As Object) Handles RowsAsTrainingAdxCommandBarButton.Click
            ExcelApp.Run("OnTagRowAsTraining")
        End Sub
        #End Region

        #Region "RowsAsTrainingAdxRibbonButton_OnClick"
        ''' <summary>
        ''' For Handles to compile, the button must be declared as a WithEvents field in another
        ''' part of this partial class.
        ''' </summary>
        Private Sub RowsAsTrainingAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RowsAsTrainingAdxRibbonButton.OnClick
            RowsAsTrainingAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "RowsAsCrossValidationAdxCommandBarButton_Click"
        ''' <summary>
        ''' The procedure name spells out CrossValidation in full, matching the button name, so
        ''' searching for either finds the other.
        ''' </summary>
        Private Sub RowsAsCrossValidationAdxCommandBarButton_Click(ByVal sender As Object) Handles RowsAsCrossValidationAdxCommandBarButton.Click
            ExcelApp.Run("OnTagRowAsCrossValidation")
        End Sub
        #End Region

        #Region "RowsAsCrossValidationAdxRibbonButton_OnClick"
        Private Sub RowsAsCrossValidationAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RowsAsCrossValidationAdxRibbonButton.OnClick
            RowsAsCrossValidationAdxCommandBarButton_Click(sender)
        End Sub
        #End Region

        #Region "RowsAsTestingAdxCommandBarButton_Click"
        ''' <summary>
        ''' Same single-call pattern as the other row handlers. Any rule about which rows get tagged
        ''' belongs to the called procedure.
        ''' </summary>
        Private Sub RowsAsTestingAdxCommandBarButton_Click(ByVal sender As Object) Handles RowsAsTestingAdxCommandBarButton.Click
            ExcelApp.Run("OnTagRowAsTesting")
        End Sub
        #End Region

        #Region "RowsAsTestingAdxRibbonButton_OnClick"
        Private Sub RowsAsTestingAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RowsAsTestingAdxRibbonButton.OnClick
            RowsAsTestingAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "RowsAsProductionAdxCommandBarButton_Click"
        ''' <summary>
        ''' A Run failure, such as a procedure that cannot be found, is not caught here and
        ''' propagates out of the Click event.
        ''' </summary>
        Private Sub RowsAsProductionAdxCommandBarButton_Click(ByVal sender As Object) Handles RowsAsProductionAdxCommandBarButton.Click
            ExcelApp.Run("OnTagRowAsProduction")
        End Sub
        #End Region

        #Region "RowsAsProductionAdxRibbonButton_OnClick"
        Private Sub RowsAsProductionAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RowsAsProductionAdxRibbonButton.OnClick
            RowsAsProductionAdxCommandBarButton_Click(sender)
        End Sub
        #End Region

        #Region "AllColumnsAsInputAdxCommandBarButton_Click"
        ''' <summary>
        ''' The all-columns action runs a different procedure from the per-column input action
        ''' above. Which columns count as all is decided there, since nothing about the sheet is
        ''' passed.
        ''' </summary>
        Private Sub AllColumnsAsInputAdxCommandBarButton_Click(ByVal sender As Object) Handles AllColumnsAsInputAdxCommandBarButton.Click
            ExcelApp.Run("OnTagAllColumnsAsInput")
        End Sub
        #End Region

        #Region "AllColumnsAsInputAdxRibbonButton_OnClick"
        Private Sub AllColumnsAsInputAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AllColumnsAsInputAdxRibbonButton.OnClick
            AllColumnsAsInputAdxCommandBarButton_Click(sender)
        End Sub
        #End Region

        #Region "AllNonNumericColumnsAsSymbolAdxCommandBarButton_Click"
        ''' <summary>
        ''' Deciding which columns are non-numeric happens entirely in the called procedure. This
        ''' handler sends only the name.
        ''' </summary>
        Private Sub AllNonNumericColumnsAsSymbolAdxCommandBarButton_Click(ByVal sender As Object) Handles AllNonNumericColumnsAsSymbolAdxCommandBarButton.Click
            ExcelApp.Run("OnTagAllNonNumericColumnsAsSymbol")
        End Sub
        #End Region

        #Region "AllNonNumericColumnsAsSymbolAdxRibbonButton_OnClick"
        Private Sub AllNonNumericColumnsAsSymbolAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AllNonNumericColumnsAsSymbolAdxRibbonButton.OnClick
            AllNonNumericColumnsAsSymbolAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "AllRowsAsTrainingAdxCommandBarButton_Click"
        ''' <summary>
        ''' This is separate from the training action for selected rows above, and each uses its own
        ''' procedure name.
        ''' </summary>
        Private Sub AllRowsAsTrainingAdxCommandBarButton_Click(ByVal sender As Object) Handles AllRowsAsTrainingAdxCommandBarButton.Click
            ExcelApp.Run("OnTagAllRowsAsTraining")
        End Sub
        #End Region

        #Region "AllRowsAsTrainingAdxRibbonButton_OnClick"
        Private Sub AllRowsAsTrainingAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AllRowsAsTrainingAdxRibbonButton.OnClick
            AllRowsAsTrainingAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "RowsByPercentagesAdxCommandBarButton_Click"
        ''' <summary>
        ''' Any percentages this action needs must be collected by the called procedure, because Run
        ''' is called here with the name alone.
        ''' </summary>
        Private Sub RowsByPercentagesAdxCommandBarButton_Click(ByVal sender As Object) Handles RowsByPercentagesAdxCommandBarButton.Click
            ExcelApp.Run("OnTagRowsByPercentages")
        End Sub
        #End Region

        #Region "RowsByPercentagesAdxRibbonButton_OnClick"
        Private Sub RowsByPercentagesAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RowsByPercentagesAdxRibbonButton.OnClick
            RowsByPercentagesAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "ClearTagsAdxCommandBarButton_Click"
        ''' <summary>
        ''' This name differs from the one used by the clear-all handler further down, and the two
        ''' buttons call different procedures.
        ''' </summary>
        Private Sub ClearTagsAdxCommandBarButton_Click(ByVal sender As Object) Handles ClearTagsAdxCommandBarButton.Click
            ExcelApp.Run("OnClearTags")
        End Sub
        #End Region

        #Region "ClearTagsAdxRibbonButton_OnClick"
        Private Sub ClearTagsAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ClearTagsAdxRibbonButton.OnClick
            ClearTagsAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "ClearColumnTagAdxCommandBarButton_Click"
        ''' <summary>
        ''' The button is named for a single column tag, but the procedure name refers to the
        ''' selected columns. Search by the string when tracing this action.
        ''' </summary>
        Private Sub ClearColumnTagAdxCommandBarButton_Click(ByVal sender As Object) Handles ClearColumnTagAdxCommandBarButton.Click
            ExcelApp.Run("OnClearSelectedColumnsTags")
        End Sub
        #End Region

        #Region "ClearColumnTagAdxRibbonButton_OnClick"
        Private Sub ClearColumnTagAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ClearColumnTagAdxRibbonButton.OnClick
            ClearColumnTagAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "ClearSymbolTagAdxCommandBarButton_Click"
        ''' <summary>
        ''' This one clears symbol tags through its own procedure, separate from the column and row
        ''' clearing handlers.
        ''' </summary>
        Private Sub ClearSymbolTagAdxCommandBarButton_Click(ByVal sender As Object) Handles ClearSymbolTagAdxCommandBarButton.Click
            ExcelApp.Run("OnClearSymbolTag")
        End Sub
        #End Region

        #Region "ClearSymbolTagAdxRibbonButton_OnClick"
        Private Sub ClearSymbolTagAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ClearSymbolTagAdxRibbonButton.OnClick
            ClearSymbolTagAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "ClearRowTagAdxCommandBarButton_Click"
        ''' <summary>
        ''' Mirrors the column clearing handler above, but for the selected rows, with its own
        ''' procedure name.
        ''' </summary>
        Private Sub ClearRowTagAdxCommandBarButton_Click(ByVal sender As Object) Handles ClearRowTagAdxCommandBarButton.Click
            ExcelApp.Run("OnClearSelectedRowsTags")
        End Sub
        #End Region

        #Region "ClearRowTagAdxRibbonButton_OnClick"
        Private Sub ClearRowTagAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ClearRowTagAdxRibbonButton.OnClick
            ClearRowTagAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "ClearAllTagsAdxCommandBarButton_Click"
        ''' <summary>
        ''' The name string here differs from the one in the earlier clear-tags handler. Keep the
        ''' two apart when editing.
        ''' </summary>
        Private Sub ClearAllTagsAdxCommandBarButton_Click(ByVal sender As Object) Handles ClearAllTagsAdxCommandBarButton.Click
            ExcelApp.Run("OnClearAllTags")
        End Sub
        #End Region

        #Region "ClearAllTagsAdxRibbonButton_OnClick"
        Private Sub ClearAllTagsAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ClearAllTagsAdxRibbonButton.OnClick
            ClearAllTagsAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "SelectCrossSectionAdxCommandBarButton_Click"
        ''' <summary>
        ''' Unlike the tagging handlers, this one's procedure name describes a selection action. It
        ''' still passes nothing but the name.
        ''' </summary>
        Private Sub SelectCrossSectionAdxCommandBarButton_Click(ByVal sender As Object) Handles SelectCrossSectionAdxCommandBarButton.Click
            ExcelApp.Run("OnSelectCrossSection")
        End Sub
        #End Region

        #Region "SelectCrossSectionAdxRibbonButton_OnClick"
        Private Sub SelectCrossSectionAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SelectCrossSectionAdxRibbonButton.OnClick
            SelectCrossSectionAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "RefreshTagFormatsAdxCommandBarButton_Click"
        ''' <summary>
        ''' Refreshes the formatting of existing tags through a separate procedure. Nothing here
        ''' checks whether any tags exist before the call.
        ''' </summary>
        Private Sub RefreshTagFormatsAdxCommandBarButton_Click(ByVal sender As Object) Handles RefreshTagFormatsAdxCommandBarButton.Click
            ExcelApp.Run("OnRefreshTagFormats")
        End Sub
        #End Region

        #Region "RefreshTagFormatsAdxRibbonButton_OnClick"
        Private Sub RefreshTagFormatsAdxRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RefreshTagFormatsAdxRibbonButton.OnClick
            RefreshTagFormatsAdxCommandBarButton_Click(sender)
        End Sub
        #End Region


        #Region "ClassificationAdxCommandBarButton_Click"
        ''' <summary>
        ''' Unlike the other handlers here, this one is wired only to a command bar Click event. It
        ''' runs the procedure for starting a new classification network.
        ''' </summary>
        Private Sub ClassificationAdxCommandBarButton_Click(ByVal sender As Object) Handles ClassificationAdxCommandBarButton.Click
            ExcelApp.Run("OnNewClassificationNetwork")
        End Sub
        #End Region


    #End Region
    #End Region

End Class
