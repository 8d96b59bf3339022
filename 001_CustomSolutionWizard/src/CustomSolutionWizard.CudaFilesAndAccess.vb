' Prepares a new project folder on disk and fills an Access database from text files.
' CopyCUDAFilesForCSharp builds the bin\x64\Debug and bin\x64\Release folder tree under
' g_ProjectLocationPath, then copies the same GPU support files from the ProjectShells folder
' under g_CSWPath into both. launchAccessAndLoadData starts a hidden Access instance, opens a
' shell database and hands that instance to the import helpers for the Input, Desired and globals
' data. It reports success as a single Boolean.
Imports System.IO

Partial Public Class CustomSolutionWizard


    Inherits System.Windows.Forms.Form

    '****************************************************************************************************************************************************************************************************
    Public Sub CopyCUDAFilesForCSharp()
        'need the following folders to exist in the project folder:
        '\bin
        '\bin\x64
        '\bin\x64\Debug
        '\bin\x64\Release

        If Not File.Exists(g_ProjectLocationPath & "\bin") Then
            ' On Error Resume Next lets MkDir fail quietly, for example when the folder already
            ' exists, and On Error GoTo 0 turns normal error raising back on. Parents are created
            ' before children because MkDir makes one level at a time.
            On Error Resume Next
            MkDir(g_ProjectLocationPath & "\bin")
            On Error GoTo 0
        End If
        If Not File.Exists(g_ProjectLocationPath & "\bin\x64") Then
            On Error Resume Next
            MkDir(g_ProjectLocationPath & "\bin\x64")
            On Error GoTo 0
        End If
        If Not File.Exists(g_ProjectLocationPath & "\bin\x64\Debug") Then
            On Error Resume Next
            MkDir(g_ProjectLocationPath & "\bin\x64\Debug")
            On Error GoTo 0
        End If
        If Not File.Exists(g_ProjectLocationPath & "\bin\x64\Release") Then
            On Error Resume Next
            MkDir(g_ProjectLocationPath & "\bin\x64\Release")
            On Error GoTo 0
        End If

        ' FileCopy raises an error if a source file is absent, and it overwrites any existing copy
        ' at the destination.
        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\x64\Debug\hessian_queued_nocache.clenc")
        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\x64\Debug\hessian_queued_nocache_double.clenc")
        FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\bin\x64\Debug\cublas64_50_35.dll")
        FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\bin\x64\Debug\cudart64_50_35.dll")
        ' The "-64" suffix is dropped, so the copy is named gpuapi.dll in the output folder.
        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\bin\x64\Debug\gpuapi.dll")
        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\bin\x64\Debug\gpuapi_multigpucontrol.dll")

        ' Release gets exactly the same six files and names as Debug.
        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache.clenc", g_ProjectLocationPath & "\bin\x64\Release\hessian_queued_nocache.clenc")
        FileCopy(g_CSWPath & "\ProjectShells\hessian_queued_nocache_double.clenc", g_ProjectLocationPath & "\bin\x64\Release\hessian_queued_nocache_double.clenc")
        FileCopy(g_CSWPath & "\ProjectShells\cublas64_50_35.dll", g_ProjectLocationPath & "\bin\x64\Release\cublas64_50_35.dll")
        FileCopy(g_CSWPath & "\ProjectShells\cudart64_50_35.dll", g_ProjectLocationPath & "\bin\x64\Release\cudart64_50_35.dll")
        FileCopy(g_CSWPath & "\ProjectShells\gpuapi-64.dll", g_ProjectLocationPath & "\bin\x64\Release\gpuapi.dll")
        FileCopy(g_CSWPath & "\ProjectShells\gpuapi_multigpucontrol-64.dll", g_ProjectLocationPath & "\bin\x64\Release\gpuapi_multigpucontrol.dll")
    End Sub


    ''' <summary>
    ''' Starts as True, and each failed import sets it to False without stopping the imports that
    ''' follow, so one failure still lets the rest run. The ByRef arguments are only read here.
    ''' </summary>
    Public Function launchAccessAndLoadData(ByRef shellFileAndPath As String, ByRef inputsFileAndPath As String, ByRef desiredFileAndPath As String, ByRef globalsFileAndPath As String,
                                            ByRef recallModeOnly As Boolean, ByRef accessVersion As Integer) As Boolean


      'variables
        launchAccessAndLoadData = True
        Dim objAccess
        ' Versions 8 to 12, 14 and 15 map to a version-specific ProgID. Any other value, such as
        ' 13 or 0, falls back to whichever Access is registered by default.
        If accessVersion = 8 Then
            objAccess = CreateObject("Access.Application.8")
        ElseIf accessVersion = 9 Then
            objAccess = CreateObject("Access.Application.9")
        ElseIf accessVersion = 10 Then
            objAccess = CreateObject("Access.Application.10")
        ElseIf accessVersion = 11 Then
            objAccess = CreateObject("Access.Application.11")
        ElseIf accessVersion = 12 Then
            objAccess = CreateObject("Access.Application.12")
        ElseIf accessVersion = 14 Then
            objAccess = CreateObject("Access.Application.14")
        ElseIf accessVersion = 15 Then
            objAccess = CreateObject("Access.Application.15")
        Else
            objAccess = CreateObject("Access.Application")
        End If
        ' The Finally block quits Access even if opening or importing throws. An exception still
        ' passes to the caller after cleanup.
        Try
        objAccess.Visible = False
        objAccess.OpenCurrentDatabase(shellFileAndPath) 'this just provides names for all the tables, relationships, queries, reports, etc.
     
        If Not importCommaDelimFileToAccessTable(inputsFileAndPath, "Input", True, objAccess) Then launchAccessAndLoadData = False
        ' In recall mode only Input and the globals are loaded, and the Desired table is left as
        ' it is in the shell.
        If Not recallModeOnly Then
            If Not importCommaDelimFileToAccessTable(desiredFileAndPath, "Desired", True, objAccess) Then launchAccessAndLoadData = False
        End If
        If Not importGlobalsToAccessShell(globalsFileAndPath, objAccess, accessVersion) Then launchAccessAndLoadData = False
        objAccess.CloseCurrentDatabase()
        Finally
        ' Quit is what shuts down the Access instance. Setting the variable to Nothing alone does
        ' not end it.
        objAccess.Quit()
        objAccess = Nothing
        End Try
        Return launchAccessAndLoadData
    End Function

End Class
