' Helpers for the wizard's last step. They report a failed DLL build, delete the generated build
' inputs and outputs from the project folder, set the Finish button caption from the launch
' checkbox, and double backslashes in a string. The cleanup routine reads shared state: the
' project location path and the mode and network-type flags. Those flags decide which optional
' source files are removed.
Option Strict Off
Option Explicit On

Partial Public Class CustomSolutionWizard
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The status line is always updated. The message box appears only when g_DemoMode is set, so
	''' outside demo mode the status text is the only notice of the failure.
	''' </summary>
	Public Sub reportDLLCreationFailed()
		StatusText.Text = "DLL creation failed!"
		If g_DemoMode Then
			MsgBox("Demo DLL generation failed.  A pre-existing DLL will be used for the remainder of the demo.", MsgBoxStyle.Information, APPLICATION_NAME)
		End If
	End Sub
	
	''' <summary>
	''' Removes generated files file by file, then removes the x64 and Release folders as whole
	''' trees, then removes the copied libraries, headers and sources. Some groups are removed only
	''' when their mode flags are set. Files not listed here, and files the flags exclude, stay in
	''' the project folder.
	''' </summary>
	Public Sub deleteSourceFiles()
		' Errors are suppressed for the whole routine. A file that is locked, or a path that
		' cannot be read, is skipped silently and the next deletion still runs. The caller gets no
		' sign that a deletion failed.
		On Error Resume Next
		If Dir(g_ProjectLocationPath & "\" & "Breadboard1.cpp") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "Breadboard1.cpp")
		End If
		If Dir(g_ProjectLocationPath & "\" & "MSBuild.exe") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "MSBuild.exe")
		End If
		If Dir(g_ProjectLocationPath & "\" & "MSBuild.exe.config") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "MSBuild.exe.config")
		End If
		If Dir(g_ProjectLocationPath & "\" & "Win32Project1.sln") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "Win32Project1.sln")
		End If
		If Dir(g_ProjectLocationPath & "\" & "Win32Project1.vcxproj") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "Win32Project1.vcxproj")
		End If
		' Each build-output entry is tested with Dir against a path built with x64String, while
		' the Kill path uses a literal "\x64\Release\" segment. Any .obj, .tlog or similar file
		' still left is removed later with the x64 tree.
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Breadboard1.obj") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Breadboard1.obj")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "learn.obj") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "learn.obj")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "recall.obj") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "recall.obj")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "vc140.pdb") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "vc140.pdb")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Win32Project1.dll") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Win32Project1.dll")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Win32Project1.exp") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Win32Project1.exp")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Win32Project1.iobj") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Win32Project1.iobj")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Win32Project1.ipdb") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Win32Project1.ipdb")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Win32Project1.lib") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Win32Project1.lib")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Win32Project1.tlog\CL.command.1.tlog") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Win32Project1.tlog\CL.command.1.tlog")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Win32Project1.tlog\CL.read.1.tlog") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Win32Project1.tlog\CL.read.1.tlog")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Win32Project1.tlog\CL.write.1.tlog") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Win32Project1.tlog\CL.write.1.tlog")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Win32Project1.tlog\link.command.1.tlog") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Win32Project1.tlog\link.command.1.tlog")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Win32Project1.tlog\link.read.1.tlog") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Win32Project1.tlog\link.read.1.tlog")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Win32Project1.tlog\link.write.1.tlog") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Win32Project1.tlog\link.write.1.tlog")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Win32Project1.tlog\Win32Project1.lastbuildstate") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Win32Project1.tlog\Win32Project1.lastbuildstate")
		End If
		If Dir(g_ProjectLocationPath & x64String & "\Release\" & "Win32Project1.tlog\Win32Project1.write.1u.tlog") <> "" Then
			Kill(g_ProjectLocationPath & "\x64\Release\" & "Win32Project1.tlog\Win32Project1.write.1u.tlog")
		End If
		' The True argument deletes the folder recursively, with any contents still in it. Running
		' this after the single-file deletions means the folder is emptied even if earlier checks
		' did not match.
		If System.IO.Directory.Exists(g_ProjectLocationPath & "\x64") Then
			System.IO.Directory.Delete(g_ProjectLocationPath & "\x64", True)
		End If
		If System.IO.Directory.Exists(g_ProjectLocationPath & "\Release") Then
			System.IO.Directory.Delete(g_ProjectLocationPath & "\Release", True)
		End If
		
		
		
		If Dir(g_ProjectLocationPath & "\" & "uuid.lib") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "uuid.lib")
		End If
		If Dir(g_ProjectLocationPath & "\" & "gpuapi.lib") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "gpuapi.lib")
		End If
		
		If Dir(g_ProjectLocationPath & "\" & "gpuapi_multigpucontrol.lib") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "gpuapi_multigpucontrol.lib")
		End If
		If Dir(g_ProjectLocationPath & "\" & "gpuapi_dll.h") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "gpuapi_dll.h")
		End If
		If Dir(g_ProjectLocationPath & "\" & "prec.h") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "prec.h")
		End If
		If Dir(g_ProjectLocationPath & "\" & "precision_specific_prototypes.h") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "precision_specific_prototypes.h")
		End If
		If Dir(g_ProjectLocationPath & "\" & "msvc.lib") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "msvc.lib")
		End If
		If Dir(g_ProjectLocationPath & "\" & "msvc.h") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "msvc.h")
		End If
		
		' The file name is BBName joined directly to "cpp" with no separator added here, so
		' BBName's own value fixes the exact name that is checked.
		If Dir(g_ProjectLocationPath & "\" & BBName & "cpp") <> "" Then
			Kill(g_ProjectLocationPath & "\" & BBName & "cpp")
		End If
		If Dir(g_ProjectLocationPath & "\" & "recall.cpp") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "recall.cpp")
		End If
		If Dir(g_ProjectLocationPath & "\" & "recall.h") <> "" Then
			Kill(g_ProjectLocationPath & "\" & "recall.h")
		End If
		
		
		' network.cpp and network.h are removed only when at least one of g_NDMode, g_TSMode or
		' g_NSForMatlabMode is set. In every other mode they are left in place.
		If g_NDMode Or g_TSMode Or g_NSForMatlabMode Then
			If Dir(g_ProjectLocationPath & "\" & "network.cpp") <> "" Then
				Kill(g_ProjectLocationPath & "\" & "network.cpp")
			End If
			If Dir(g_ProjectLocationPath & "\" & "network.h") <> "" Then
				Kill(g_ProjectLocationPath & "\" & "network.h")
			End If
		End If
		
		' learn.cpp and learn.h are removed only for ntLearning networks. Other network types keep
		' whatever learn files are present.
		If g_OverallNetworkType = NetworkTypeEnum.ntLearning Then
			If Dir(g_ProjectLocationPath & "\" & "learn.cpp") <> "" Then
				Kill(g_ProjectLocationPath & "\" & "learn.cpp")
			End If
			If Dir(g_ProjectLocationPath & "\" & "learn.h") <> "" Then
				Kill(g_ProjectLocationPath & "\" & "learn.h")
			End If
		End If
		
		' VB's And evaluates both flags, and the block runs only when both are True. It removes
		' the NDCP, Spromeps and NDRK files as a group.
		If g_NDMode And g_DeveloperPro Then
			If Dir(g_ProjectLocationPath & "\" & "NDCP.cpp") <> "" Then
				Kill(g_ProjectLocationPath & "\" & "NDCP.cpp")
			End If
			If Dir(g_ProjectLocationPath & "\" & "NDCP.h") <> "" Then
				Kill(g_ProjectLocationPath & "\" & "NDCP.h")
			End If
			If Dir(g_ProjectLocationPath & "\" & "Spromeps.h") <> "" Then
				Kill(g_ProjectLocationPath & "\" & "Spromeps.h")
			End If
			If Dir(g_ProjectLocationPath & "\" & "spromeps.lib") <> "" Then
				Kill(g_ProjectLocationPath & "\" & "spromeps.lib")
			End If
			
			If Dir(g_ProjectLocationPath & "\" & "NDRK.cpp") <> "" Then
				Kill(g_ProjectLocationPath & "\" & "NDRK.cpp")
			End If
			If Dir(g_ProjectLocationPath & "\" & "NDRK.h") <> "" Then
				Kill(g_ProjectLocationPath & "\" & "NDRK.h")
			End If
		End If
		' Restores normal error handling, so errors raised after this routine returns are no
		' longer swallowed.
		On Error GoTo 0
	End Sub
	
	''' <summary>
	''' Sets the caption from the current state of LaunchProjectCheck. A checked box gives "Launch"
	''' and an unchecked box gives "Close". The caption changes only when this is called.
	''' </summary>
	Public Sub UpdateFinishButtonText()
		If LaunchProjectCheck.Checked = True Then
			FinishButton.Text = "Launch"
		Else
			FinishButton.Text = "Close"
		End If
	End Sub
	
	''' <summary>
	''' Walks the string one character at a time with the 1-based Mid and copies it, writing each
	''' backslash twice. For example, "C:\a" (4 characters) becomes "C:\\a" (5 characters). The
	''' result is longer than the input by the number of backslashes. An empty input skips the loop
	''' and returns "".
	''' </summary>
	Public Function convertBackslashToDoubleBackslash(ByVal aString As String) As String
		Dim currentLetter, newString As String
		Dim index As Integer
		newString = ""
		For index = 1 To Len(aString) Step 1
			currentLetter = Mid(aString, index, 1)
			If currentLetter = "\" Then
				newString = newString & "\\"
			Else
				newString = newString & currentLetter
			End If
		Next index
		convertBackslashToDoubleBackslash = newString
	End Function
End Class
