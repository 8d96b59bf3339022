Option Strict Off
Option Explicit On
Module mainModule

    Private g_ExcelApp As Microsoft.Office.Interop.Excel.Application

    Public Structure OSVERSIONINFO
        Dim dwOSVersionInfoSize As Integer
        Dim dwMajorVersion As Integer
        Dim dwMinorVersion As Integer
        Dim dwBuildNumber As Integer
        Dim dwPlatformId As Integer
        <VBFixedString(128), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=128)> Dim szCSDVersion() As Char
    End Structure

    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer

    Public Sub Main()
        Dim oAddIn As Object
        Dim oAddInName As String

        ' A failure on one add-in, for example setting Installed, moves on to the next statement,
        ' so the loop keeps going.
        On Error Resume Next

        Dim isRunningReference As Boolean = GetRunningReference()
        If Not isRunningReference Then
            If Not LaunchExcel() Then
                Return
            End If
        End If

        ' Check if add-ins exist and are added to "Tools" > "Add-Ins" dropdown
        For Each oAddIn In g_ExcelApp.AddIns

            ' Names are upper-cased before comparing, so the match ignores case.
            oAddInName = CStr(oAddIn.Name)
            oAddInName = oAddInName.ToUpper()
            If oAddInName = "ANALYS32.XLL" Then
                oAddIn.Installed = True
            End If

            If oAddInName = "ATPVBAEN.XLAM" Then
                oAddIn.Installed = True
            End If

        Next

        ' Only an instance this program started is closed. An instance it attached to stays open.
        If Not isRunningReference Then
            g_ExcelApp.Quit()
        End If
        g_ExcelApp = Nothing

    End Sub

    Function CheckIfAppIsRunning(ByRef applicationClass As String) As Boolean

        Dim hwnd As Integer

        ' A nonzero handle means a top-level window of this class exists.
        hwnd = FindWindow(applicationClass, vbNullString)
        If (hwnd = 0) Then
            Return False
        Else
            Return True
        End If

    End Function

    '"Function GetRunningReference" uses "GetActiveObject" to set "g_ExcelApp" (global instance name for Excel application) to a REFERENCE pointing to an already running Excel application
    ' "Function GetRunningReference" returns a boolean value indicating whether the "g_ExcelApp" was found and successfully set
    Function GetRunningReference() As Boolean

        'If no error occurs in the following instruction then "g_ExcelApp" is set to the same "object" as the running "Excel.Application" object.
        ' Note: If multiple "excel.application" objects are running, "g_ExcelApp" refers to one of them. With Windows, you can't specify which one is set to "g_ExcelApp"
        On Error Resume Next
        g_ExcelApp = System.Runtime.InteropServices.Marshal.GetActiveObject("Excel.application") 'no try-catch block here because "On Error Resume Next" leaves "g_ExcelApp" as Nothing if no running object is found
        If Not g_ExcelApp Is Nothing Then

            'If the version of the running Excel cannot be read, no reference is returned
            On Error GoTo GetRunningReferenceFalse

            ' Only versions starting 8., 9., 10., 11., 12., 14., 15. or 16. are kept, and 8.x
            ' build 3515 is also refused. Any other version clears g_ExcelApp and returns False,
            ' so Main starts its own instance instead.
            If g_ExcelApp.Version Like "8.*" Or g_ExcelApp.Version Like "9.*" Or g_ExcelApp.Version Like "10.*" Or g_ExcelApp.Version Like "11.*" Or g_ExcelApp.Version Like "12.*" Or g_ExcelApp.Version Like "14.*" Or g_ExcelApp.Version Like "15.*" Or g_ExcelApp.Version Like "16.*" Then
                If g_ExcelApp.Version Like "8.*" And g_ExcelApp.Build = 3515 Then
                    'This Excel build is unsupported
                    g_ExcelApp = Nothing
                    GetRunningReference = False
                Else
                    'The Excel version is supported
                    GetRunningReference = True
                End If
            Else
                'The Excel version is unsupported
                g_ExcelApp = Nothing
                GetRunningReference = False
            End If

            On Error GoTo 0
        Else
            GetRunningReference = False 'if "g_ExcelApp" is not set, it's not a running instance
        End If

        On Error GoTo 0 'close On Error Resume Next
        Return GetRunningReference

' Reached when reading Version or Build raises an error.
GetRunningReferenceFalse:
        GetRunningReference = False
        Return GetRunningReference
    End Function

    Function LaunchExcel() As Boolean

        ' 429 (“ActiveX component can’t create object”) is a catchall error when the object can’t be created, but the two most common reasons are 
        ' (1) the ProgID is missing, misspelled, or points to a class that is not provided by the component, and 
        ' (2) the component was not registered. If the component is part of your application you can register it in your setup program.
        On Error GoTo GetObjectException

        ' A new instance is requested, never an attach to a running one. Error 429 means this
        ' request failed, so a new instance is created directly. Any other error returns False.
        g_ExcelApp = GetObject("", "Excel.Application")
        g_ExcelApp.Visible = True
        Return True

GetObjectException:
        If Err.Number = 429 Then

            On Error GoTo -1
            On Error GoTo CreateObjectException
            ' If creation fails, control falls to CreateObjectException and Main returns without
            ' touching add-ins.
            g_ExcelApp = New Microsoft.Office.Interop.Excel.ApplicationClass
            g_ExcelApp.Visible = True
            Return True

        End If

CreateObjectException:
        Return False

    End Function

    Function CheckIfAddInIsAdded(ByRef addInName As String) As Boolean
        ' returns true if the specified Add-In is added
        Dim addInFullName As String

        On Error Resume Next
        ' Only whether Item raises an error matters here. A name missing from AddIns gives False.
        addInFullName = g_ExcelApp.AddIns.Item(addInName).Name
        ' Handle exception here
        If Err.Number() <> 0 Then
            CheckIfAddInIsAdded = False
        Else
            CheckIfAddInIsAdded = True
        End If

        On Error GoTo 0
        Return CheckIfAddInIsAdded

    End Function

    Function CheckIfAddInIsOpen(ByRef addInName As String) As Boolean
        ' returns true if the specified Add-In is Open
        Dim addInWorkbook As Object

        On Error Resume Next
        ' Counts as open only when a workbook with the add-in's name exists. An unknown add-in or
        ' no such workbook gives False.
        addInWorkbook = g_ExcelApp.Workbooks.Item(g_ExcelApp.AddIns.Item(addInName).Name)
        If Err.Number() <> 0 Then
            CheckIfAddInIsOpen = False
        Else
            CheckIfAddInIsOpen = True
        End If

        On Error GoTo 0
        Return CheckIfAddInIsOpen

    End Function

End Module
