Imports System.IO
Imports EnableAnalysisTookpakVBA
Imports Xunit

Public Class AddInTests

    ' Points the Excel stand-in at a fresh add-ins file holding these lines.
    Private Shared Function UseAddIns(ParamArray lines() As String) As String
        Dim file = Path.Combine(Path.GetTempPath(), "addins-" & Guid.NewGuid().ToString("N") & ".txt")
        System.IO.File.WriteAllLines(file, lines)
        Environment.SetEnvironmentVariable("EXCEL_ADDINS_FILE", file)
        Return file
    End Function

    <Fact>
    Public Sub MainInstallsTheAnalysisToolPakAddInsOnly()
        Dim file = UseAddIns("analys32.xll=False", "SOLVER.XLAM=False", "ATPVBAEN.XLAM=False", "EUROTOOL.XLAM=True")
        mainModule.Main()
        Assert.Equal({"analys32.xll=True", "SOLVER.XLAM=False", "ATPVBAEN.XLAM=True", "EUROTOOL.XLAM=True"}, System.IO.File.ReadAllLines(file))
    End Sub

    <Fact>
    Public Sub LaunchedExcelFindsAddedAndOpenAddIns()
        UseAddIns("analys32.xll=False", "ATPVBAEN.XLAM=True")
        Assert.True(mainModule.LaunchExcel())
        Assert.True(mainModule.CheckIfAddInIsAdded("ANALYS32.XLL"))
        Assert.False(mainModule.CheckIfAddInIsAdded("SOLVER.XLAM"))
        Assert.True(mainModule.CheckIfAddInIsOpen("atpvbaen.xlam"))
        Assert.False(mainModule.CheckIfAddInIsOpen("analys32.xll"))
        Assert.False(mainModule.CheckIfAddInIsOpen("SOLVER.XLAM"))
    End Sub

End Class
