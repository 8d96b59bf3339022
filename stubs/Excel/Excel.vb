' Stands in for Microsoft Excel and its interop assembly (namespace Microsoft.Office.Interop.Excel):
' no registry serves Excel, so this plain stand-in holds only the members that the parts call.
' Its add-ins are kept in a text file, one add-in a line as "<file name>=<True|False>" (installed
' or not): <application data>/Excel/AddIns.txt, or the file that EXCEL_ADDINS_FILE names.
Imports System.IO
Imports System.Runtime.InteropServices

Public Class _Application

    Public ReadOnly Property Version As String = "16.0"
    Public ReadOnly Property Build As Integer = 4266
    Public Property Visible As Boolean
    Public ReadOnly Property AddIns As New AddIns()
    Public ReadOnly Property Workbooks As Workbooks

    Public Sub New()
        Workbooks = New Workbooks(AddIns)
    End Sub

    ' The macros live in workbooks that are not here, so the stand-in reports the macro it is
    ' asked to run.
    Public Function Run(ByVal Macro As Object, ParamArray Args() As Object) As Object
        Console.WriteLine("Excel runs macro " & CStr(Macro))
        Return Nothing
    End Function

    ' Add-in changes are written when they are made, so nothing is left to save.
    Public Sub Quit()
    End Sub

End Class

Public Class Application
    Inherits _Application
End Class

<ProgId("Excel.Application")>
Public Class ApplicationClass
    Inherits Application
End Class

Public Class AddIns
    Implements IEnumerable

    Private ReadOnly fileName As String = Environment.GetEnvironmentVariable("EXCEL_ADDINS_FILE")
    Private ReadOnly list As New List(Of AddIn)

    Friend Sub New()
        If String.IsNullOrEmpty(fileName) Then
            fileName = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Excel", "AddIns.txt")
        End If
        If File.Exists(fileName) Then
            For Each line In File.ReadAllLines(fileName)
                Dim i = line.LastIndexOf("="c)
                If i > 0 Then list.Add(New AddIn(Me, line.Substring(0, i).Trim(), Boolean.Parse(line.Substring(i + 1).Trim())))
            Next
        End If
    End Sub

    ' An add-in is found by its file name in any case; an unknown name is an error.
    Default Public ReadOnly Property Item(ByVal Index As Object) As AddIn
        Get
            For Each addIn In list
                If String.Equals(addIn.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return addIn
            Next
            Throw New ArgumentException("No add-in is named " & CStr(Index) & ".")
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return list.GetEnumerator()
    End Function

    Friend Sub Save()
        File.WriteAllLines(fileName, list.Select(Function(addIn) addIn.Name & "=" & addIn.Installed.ToString()))
    End Sub

End Class

Public Class AddIn

    Private ReadOnly owner As AddIns
    Private isInstalled As Boolean

    Friend Sub New(ByVal owner As AddIns, ByVal name As String, ByVal installed As Boolean)
        Me.owner = owner
        Me.Name = name
        isInstalled = installed
    End Sub

    Public ReadOnly Property Name As String

    ' A change is written back to the add-ins file at once.
    Public Property Installed As Boolean
        Get
            Return isInstalled
        End Get
        Set(ByVal value As Boolean)
            If value <> isInstalled Then
                isInstalled = value
                owner.Save()
            End If
        End Set
    End Property

End Class

Public Class Workbooks

    Private ReadOnly addIns As AddIns

    Friend Sub New(ByVal addIns As AddIns)
        Me.addIns = addIns
    End Sub

    ' An installed workbook add-in (.xla, .xlam) is open as a hidden workbook under its file name;
    ' an .xll add-in is a library, not a workbook. Any other name is an error.
    Default Public ReadOnly Property Item(ByVal Index As Object) As Workbook
        Get
            For Each addIn As AddIn In addIns
                Dim kind = Path.GetExtension(addIn.Name).ToUpperInvariant()
                If addIn.Installed AndAlso (kind = ".XLA" OrElse kind = ".XLAM") AndAlso String.Equals(addIn.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then
                    Return New Workbook(addIn.Name)
                End If
            Next
            Throw New ArgumentException("No workbook is named " & CStr(Index) & ".")
        End Get
    End Property

End Class

Public Class Workbook

    Friend Sub New(ByVal name As String)
        Me.Name = name
    End Sub

    Public ReadOnly Property Name As String

End Class
