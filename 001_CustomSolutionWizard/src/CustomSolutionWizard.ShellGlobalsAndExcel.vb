' Generates source files of constants for a VB or C# shell, and drives Excel and Access through
' late-bound COM objects, which Option Strict Off allows, to fill a shell workbook or database. In
' launchExcelAndLoadData, Excel opens the shell, and importTabbedFileToExcelWorksheet copies
' tab-delimited data onto its sheets. Unneeded sheets are then removed, importGlobalsToExcelShell
' adds the generated globals module, and the shell is saved. The Access helpers replace a Globals
' module and import delimited text into tables. Failures are shown in a message box or returned as
' False.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class CustomSolutionWizard
	Inherits System.Windows.Forms.Form
	#Region "Custom Solution Wizard"
	
	' ******** GLOBALS ****************************************************
	
	Public Sub createVB7ShellGlobalModule(ByRef codeGenPathAndFName As String, ByRef moduleName As String, ByRef dllPathAndFName As String, ByRef weightsPathAndFName As String, ByRef bestWeightsPathAndFName As String, ByRef dataPath As String, ByRef inputDataFName As String, ByRef dsrdDataFName As String, ByRef numExemplars As Long, ByRef numEpochs As Long, ByRef onlyAllowRecallNetwork As Boolean)
		Try

			' Opening with append False replaces any existing file; each value is written verbatim
			' between Chr(34) quote characters.
			Dim fs As New System.IO.StreamWriter(codeGenPathAndFName, False)
			fs.WriteLine("Option Strict Off")
			fs.WriteLine("Option Explicit On")
			fs.WriteLine("Module " & moduleName)
			fs.WriteLine(vbTab & "Public Const DLL_PATH_NAME As String = " & Chr(34) & dllPathAndFName & Chr(34))
			fs.WriteLine(vbTab & "Public Const WEIGHTS_PATH_NAME As String = " & Chr(34) & weightsPathAndFName & Chr(34))
			fs.WriteLine(vbTab & "Public Const BEST_WEIGHTS_PATH_NAME As String = " & Chr(34) & bestWeightsPathAndFName & Chr(34))
			fs.WriteLine(vbTab & "Public Const DATA_PATH As String = " & Chr(34) & dataPath & Chr(34))
			fs.WriteLine(vbTab & "Public Const INPUT_FILE_NAME As String = " & Chr(34) & inputDataFName & Chr(34))
			fs.WriteLine(vbTab & "Public Const DESIRED_FILE_NAME As String = " & Chr(34) & dsrdDataFName & Chr(34))
			' Long values are joined by implicit string conversion, e.g. 500 gives "Public Const
			' NUMBER_OF_EXEMPLARS As Long = 500".
			fs.WriteLine(vbTab & "Public Const NUMBER_OF_EXEMPLARS As Long = " & numExemplars)
			fs.WriteLine(vbTab & "Public Const NUMBER_OF_EPOCHS As Long = " & numEpochs)
			If onlyAllowRecallNetwork Then
				fs.WriteLine(vbTab & "Public Const RECALL_ONLY_NETWORK As Boolean = True")
			Else
				fs.WriteLine(vbTab & "Public Const RECALL_ONLY_NETWORK As Boolean = False")
			End If
			fs.WriteLine("End Module")
			fs.Close()
		Catch excep As Exception
			' On a write error the user sees the message and the Sub returns normally, so callers
			' are not told that generation failed.
			MsgBox(excep.Message & " Function: createVB7ShellGlobalModule", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, APPLICATION_NAME)
		End Try
	End Sub
	
	Public Sub createCSharpShellGlobalModule(ByRef codeGenPathAndFName As String, ByRef breadboardName As String, ByRef numEpochs As Long, ByRef onlyAllowRecallNetwork As Boolean)
		Try

			Dim fs As New System.IO.StreamWriter(codeGenPathAndFName, False)
			fs.WriteLine("class GlobalConstants")
			fs.WriteLine("{")
			fs.WriteLine(vbTab & "public const string BreadboardName = " & Chr(34) & breadboardName & Chr(34) & ";")
			' numEpochs is emitted as the literal of a C# int constant.
			fs.WriteLine(vbTab & "public const int NumberOfEpochs = " & numEpochs & ";")
			' Literal text is written instead of concatenating the Boolean, because VB would
			' render it as "True" and C# only accepts lowercase true or false.
			If onlyAllowRecallNetwork Then
				fs.WriteLine(vbTab & "public const bool RecallOnlyNetwork = true;")
			Else
				fs.WriteLine(vbTab & "public const bool RecallOnlyNetwork = false;")
			End If
			fs.WriteLine("}")
			fs.Close()
		Catch excep As Exception
			MsgBox(excep.Message & " Function: createCSharpShellGlobalModule", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, APPLICATION_NAME)
		End Try
	End Sub
	
	Public Function importGlobalsToExcelShell(ByRef globalFileAndPath As String, ByRef Excel As Object) As Boolean
		
		' Starts as success; only the error handler below changes the result to False.
		importGlobalsToExcelShell = True
		
		On Error GoTo globalAssignCheck
		
		' Adds the file as a new component of the active VBA project, which needs Excel's trust
		' access to the VBA project, and otherwise raises an error caught below.
		Excel.VBE.ActiveVBProject.VBComponents.Import(globalFileAndPath)
		
		' Keeps the success path from falling into the error handler.
		Exit Function
		
globalAssignCheck: 
		MsgBox("Error importing Globals file into Excel project shell. This is most likely a security issue. To fix the problem: First, open Microsoft Excel. Within the main menu of Excel, click " & Chr(34) & "Tools" & Chr(34) & ", " & Chr(34) & "Macro" & Chr(34) & ", then " & Chr(34) & "Security" & Chr(34) & ". On the resulting " & Chr(34) & "Security" & Chr(34) & " dialog, click the " & Chr(34) & "Trusted Sources" & Chr(34) & " tab and make sure " & Chr(34) & "Trust access to Visual Basic Project" & Chr(34) & " is checked. Click " & Chr(34) & "OK" & Chr(34) & " then close Microsoft Excel. Try creating the Excel project shell with the Custom Solution Wizard again.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, APPLICATION_NAME)
		Return False
		
	End Function
	
	
	Public Function importTabbedFileToExcelWorksheet(ByRef dataFileAndPath As String, ByRef Excel As Object, ByRef targetWorksheet As Object) As Boolean
		
		Dim newWorkbook As Object
		
		importTabbedFileToExcelWorksheet = True
		
		On Error GoTo importExcelFileFail
		
		' Tab:=True parses the file as tab-delimited into a new workbook, which becomes the active
		' one.
		Excel.Workbooks.OpenText(fileName:=dataFileAndPath, Tab:=True)
		newWorkbook = Excel.ActiveWorkbook 'this call changes the active workbook.
		
		' CurrentRegion grows from A1 to the surrounding block of non-empty cells, so data beyond
		' a fully blank row or column is not copied.
		newWorkbook.ActiveSheet.Cells(1, 1).CurrentRegion.Copy(Destination:=targetWorksheet.Range("A1"))
		
		' False closes the temporary workbook without saving or prompting.
		newWorkbook.Close(False)
		
		Exit Function
		
importExcelFileFail: 
		
		' No message is shown here; the caller decides how to report the failure.
		importTabbedFileToExcelWorksheet = False
		
	End Function
	
	
	
	Public Function launchExcelAndLoadData(ByRef shellFileAndPath As String, ByRef inputsFileAndPath As String, ByRef desiredFileAndPath As String, ByRef globalsFileAndPath As String, ByRef recallModeOnly As Boolean, ByRef excelVersion As Integer) As Boolean
		
		Dim Excel As Object
		Dim newWorkbook As Object
		
		launchExcelAndLoadData = True
		
		' excelVersion selects a version-specific ProgID, e.g. 11 gives "Excel.Application.11"; 13
		' and any other value fall back to "Excel.Application". A failure here comes before the
		' Try and propagates to the caller.
		If excelVersion = 8 Then
			Excel = CreateObject("Excel.Application.8")
		Else
			If excelVersion = 9 Then
				Excel = CreateObject("Excel.Application.9")
			Else
				If excelVersion = 10 Then
					Excel = CreateObject("Excel.Application.10")
				Else
					If excelVersion = 11 Then
						Excel = CreateObject("Excel.Application.11")
					Else
						If excelVersion = 12 Then
							Excel = CreateObject("Excel.Application.12")
						Else
							If excelVersion = 14 Then
								Excel = CreateObject("Excel.Application.14")
							Else
								If excelVersion = 15 Then
									Excel = CreateObject("Excel.Application.15")
								Else
									If excelVersion = 16 Then
										Excel = CreateObject("Excel.Application.16")
									Else
										Excel = CreateObject("Excel.Application")
									End If
								End If
							End If
						End If
					End If
				End If
			End If
		End If
		
		Try
		Excel.Visible = False
		Excel.Workbooks.Open(shellFileAndPath)
		' The shell is captured now, because the data imports below open other workbooks and
		' change ActiveWorkbook.
		newWorkbook = Excel.ActiveWorkbook
		
		' A failed step only sets the result to False; later steps still run and the shell is
		' still saved.
		If Not importTabbedFileToExcelWorksheet(inputsFileAndPath, Excel, newWorkbook.Sheets("Input")) Then
			launchExcelAndLoadData = False
		End If

		' Training mode fills Desired and drops "Introduction_"; recall-only mode drops both
		' Desired and "Introduction". Each named sheet must exist, or Sheets() raises an
		' exception.
		If Not recallModeOnly Then
			If Not importTabbedFileToExcelWorksheet(desiredFileAndPath, Excel, newWorkbook.Sheets("Desired")) Then
				launchExcelAndLoadData = False
			End If

			' Turning alerts off suppresses the delete confirmation, which would otherwise block
			' the hidden Excel instance.
			Excel.DisplayAlerts = False
			newWorkbook.Sheets("Introduction_").Delete()
			Excel.DisplayAlerts = True
		Else
			Excel.DisplayAlerts = False
			newWorkbook.Sheets("Desired").Delete()
			newWorkbook.Sheets("Introduction").Delete()
			Excel.DisplayAlerts = True
		End If
		
		If Not importGlobalsToExcelShell(globalsFileAndPath, Excel) Then
			launchExcelAndLoadData = False
		End If
		' True saves the shell in place, including the pasted data, deleted sheets and imported
		' module.
		newWorkbook.Close(True)
		Finally
		' Alerts are off so an unsaved shell left open does not block Quit with a hidden prompt.
		Excel.DisplayAlerts = False
		' Running in Finally, Quit is requested even when a step throws, and the exception still
		' propagates afterwards.
		Excel.Quit()
		Excel = Nothing
		End Try
		
	End Function

	Public Function importGlobalsToAccessShell(ByRef globalFileAndPath As String, ByRef Access As Object, ByRef accessVersion As Integer) As Boolean
		
		Dim accessGlobalsModule As Object
		Dim numLinesOfCodeInModule As Integer
		
		importGlobalsToAccessShell = True
		
		On Error GoTo importAccessFileFail
		
		Access.DoCmd.SetWarnings(False) 'aids performance and disables warning when overwriting exisiting objects
		
		' Version 8 empties the existing Globals module line by line and loads the file into it.
		' Later versions delete the module object (type 5, a module) and import the file as a new
		' component.
		If accessVersion = 8 Then
			Access.DoCmd.OpenModule("Globals")
			accessGlobalsModule = Access.Modules("Globals")
			numLinesOfCodeInModule = accessGlobalsModule.CountOfLines
			accessGlobalsModule.DeleteLines(1, numLinesOfCodeInModule)
			accessGlobalsModule.AddFromFile(globalFileAndPath)
		Else
			Access.DoCmd.DeleteObject(5, "Globals")
			Access.VBE.ActiveVBProject.VBComponents.Import(globalFileAndPath)
		End If
		
		' Saves the module named "Globals"; if the import did not produce a module of that name,
		' the save errors and goes to the handler.
		Access.DoCmd.Save(5, "Globals")
		Access.DoCmd.SetWarnings(True)
		
		Exit Function
		
importAccessFileFail: 
		
		' Restores warnings so the Access session is not left with them disabled after a failure.
		Access.DoCmd.SetWarnings(True)
		importGlobalsToAccessShell = False
	End Function


	Public Function importCommaDelimFileToAccessTable(ByRef dataFileAndPath As String, ByRef tableName As String, ByRef fieldNames As Boolean, ByRef Access As Object) As Boolean

		importCommaDelimFileToAccessTable = True

		On Error GoTo importDelimFileFail

		' Transfer type 0 is a delimited import into tableName; fieldNames says whether the first
		' row holds the column names.
		Access.DoCmd.TransferText(transfertype:=0, tableName:=tableName, fileName:=dataFileAndPath, hasfieldnames:=fieldNames)

		Exit Function

importDelimFileFail:

		importCommaDelimFileToAccessTable = False

	End Function

	#End Region
	End Class
