Option Strict Off
Option Explicit On

#Region "Imports"

Imports System
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports Excel = Microsoft.Office.Interop.Excel
Imports AdxRibbonObjects = AddinExpress.MSO

#End Region

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Add-in Express automatic code"
#End Region

End Class
