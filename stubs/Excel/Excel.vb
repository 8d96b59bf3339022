' Stands in for Microsoft Excel and its interop assembly (namespace Microsoft.Office.Interop.Excel):
' no registry serves Excel, so this plain stand-in holds only the members that the parts call.
' Its add-ins are kept in a text file, one add-in a line as "<file name>=<True|False>" (installed
' or not): <application data>/Excel/AddIns.txt, or the file that EXCEL_ADDINS_FILE names.
' A workbook is a text file (see Workbook): its sheets' cells and its imported code modules.
Imports System.IO
Imports System.Runtime.InteropServices

Public Class _Application

    Public ReadOnly Property Version As String = "16.0"
    Public ReadOnly Property Build As Integer = 4266
    Public Property Visible As Boolean
    Public Property DisplayAlerts As Boolean = True
    Public ReadOnly Property AddIns As New AddIns()
    Public ReadOnly Property Workbooks As Workbooks
    Public ReadOnly Property VBE As VBE

    Public Sub New()
        Workbooks = New Workbooks(AddIns)
        VBE = New VBE(Workbooks)
    End Sub

    Public ReadOnly Property ActiveWorkbook As Workbook
        Get
            Return Workbooks.Active
        End Get
    End Property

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

' Excel 2016 under its versioned ProgId.
<ProgId("Excel.Application.16")>
Public Class ApplicationClass16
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
    Private ReadOnly opened As New List(Of Workbook)

    Friend Sub New(ByVal addIns As AddIns)
        Me.addIns = addIns
    End Sub

    ' An installed workbook add-in (.xla, .xlam) is open as a hidden workbook under its file name;
    ' an .xll add-in is a library, not a workbook. Any other name is an error.
    Default Public ReadOnly Property Item(ByVal Index As Object) As Workbook
        Get
            For Each addIn As AddIn In addIns
                Dim extension = Path.GetExtension(addIn.Name).ToUpperInvariant()
                If addIn.Installed AndAlso (extension = ".XLA" OrElse extension = ".XLAM") AndAlso String.Equals(addIn.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then
                    Return New Workbook(addIn.Name)
                End If
            Next
            Throw New ArgumentException("No workbook is named " & CStr(Index) & ".")
        End Get
    End Property

    ' The workbook opened last and not yet closed.
    Friend ReadOnly Property Active As Workbook
        Get
            Return If(opened.Count = 0, Nothing, opened(opened.Count - 1))
        End Get
    End Property

    ' Opens a workbook file and makes it the active workbook.
    Public Function Open(ByVal Filename As String) As Workbook
        Dim book As New Workbook(Path.GetFileName(Filename), Filename, Me)
        Dim sheet As Worksheet = Nothing
        Dim component As VBComponent = Nothing
        For Each line In File.ReadAllLines(Filename)
            If line.StartsWith("[Sheet ") AndAlso line.EndsWith("]") Then
                sheet = book.AddSheet(line.Substring(7, line.Length - 8))
                component = Nothing
            ElseIf line.StartsWith("[Module ") AndAlso line.EndsWith("]") Then
                component = book.VBProject.VBComponents.Add(line.Substring(8, line.Length - 9))
                sheet = Nothing
            ElseIf sheet IsNot Nothing Then
                sheet.AddRow(line.Split(ControlChars.Tab))
            ElseIf component IsNot Nothing Then
                component.Lines.Add(line)
            End If
        Next
        opened.Add(book)
        Return book
    End Function

    ' Opens a text file as a workbook of one sheet named after the file, one row a line; with Tab
    ' a line is split into cells at its tabs, else it stays in one cell.
    Public Sub OpenText(ByVal Filename As String, Optional ByVal Tab As Boolean = False)
        Dim book As New Workbook(Path.GetFileName(Filename), Filename, Me)
        Dim sheet = book.AddSheet(Path.GetFileNameWithoutExtension(Filename))
        For Each line In File.ReadAllLines(Filename)
            sheet.AddRow(If(Tab, line.Split(ControlChars.Tab), {line}))
        Next
        opened.Add(book)
    End Sub

    Friend Sub Remove(ByVal book As Workbook)
        opened.Remove(book)
    End Sub

End Class

' A workbook file holds, one after the other, its sheets, each a line "[Sheet <name>]" followed by
' its rows, cells separated by tabs, and its code modules, each a line "[Module <name>]" followed
' by its code.
Public Class Workbook

    Private ReadOnly owner As Workbooks
    Private ReadOnly sheetList As New List(Of Worksheet)

    Friend Sub New(ByVal name As String)
        Me.Name = name
    End Sub

    Friend Sub New(ByVal name As String, ByVal fullName As String, ByVal owner As Workbooks)
        Me.New(name)
        Me.FullName = fullName
        Me.owner = owner
    End Sub

    Public ReadOnly Property Name As String
    Public ReadOnly Property FullName As String
    Public ReadOnly Property VBProject As New VBProject()

    ' A sheet by its name in any case, or by its number from 1.
    Public ReadOnly Property Sheets(ByVal Index As Object) As Worksheet
        Get
            If TypeOf Index Is String Then
                For Each sheet In sheetList
                    If String.Equals(sheet.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return sheet
                Next
                Throw New ArgumentException("No sheet is named " & CStr(Index) & ".")
            End If
            Return sheetList(CInt(Index) - 1)
        End Get
    End Property

    Public ReadOnly Property ActiveSheet As Worksheet
        Get
            Return sheetList(0)
        End Get
    End Property

    Friend Function AddSheet(ByVal name As String) As Worksheet
        Dim sheet As New Worksheet(name, sheetList)
        sheetList.Add(sheet)
        Return sheet
    End Function

    ' Closes the workbook, first writing it back to its file when SaveChanges is True.
    Public Sub Close(Optional ByVal SaveChanges As Boolean = False)
        If SaveChanges Then
            Dim text As New List(Of String)
            For Each sheet In sheetList
                text.Add("[Sheet " & sheet.Name & "]")
                text.AddRange(sheet.Rows.Select(Function(row) String.Join(ControlChars.Tab, row)))
            Next
            For Each component In VBProject.VBComponents
                text.Add("[Module " & component.Name & "]")
                text.AddRange(component.Lines)
            Next
            File.WriteAllLines(FullName, text)
        End If
        owner.Remove(Me)
    End Sub

End Class

Public Class Worksheet

    Private ReadOnly sheetList As List(Of Worksheet)
    Friend ReadOnly Rows As New List(Of List(Of String))

    Friend Sub New(ByVal name As String, ByVal sheetList As List(Of Worksheet))
        Me.Name = name
        Me.sheetList = sheetList
    End Sub

    Public ReadOnly Property Name As String

    Public Sub Delete()
        sheetList.Remove(Me)
    End Sub

    Public ReadOnly Property Cells(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
        Get
            Return New Range(Me, RowIndex, ColumnIndex, RowIndex, ColumnIndex)
        End Get
    End Property

    ' A cell by its address, such as "A1".
    Public ReadOnly Property Range(ByVal Cell1 As String) As Range
        Get
            Dim letters = New String(Cell1.TakeWhile(AddressOf Char.IsLetter).ToArray()).ToUpperInvariant()
            Dim column = letters.Aggregate(0, Function(n, c) n * 26 + AscW(c) - AscW("A"c) + 1)
            Dim row = CInt(Cell1.Substring(letters.Length))
            Return New Range(Me, row, column, row, column)
        End Get
    End Property

    Friend Sub AddRow(ByVal cells As IEnumerable(Of String))
        Rows.Add(cells.ToList())
    End Sub

    Friend Function GetValue(ByVal row As Integer, ByVal column As Integer) As String
        If row < 1 OrElse row > Rows.Count OrElse column < 1 OrElse column > Rows(row - 1).Count Then Return ""
        Return Rows(row - 1)(column - 1)
    End Function

    Friend Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As String)
        While Rows.Count < row
            Rows.Add(New List(Of String))
        End While
        While Rows(row - 1).Count < column
            Rows(row - 1).Add("")
        End While
        Rows(row - 1)(column - 1) = value
    End Sub

End Class

' A block of cells from (top, left) to (bottom, right), numbered from 1.
Public Class Range

    Private ReadOnly sheet As Worksheet
    Private ReadOnly top, left, bottom, right As Integer

    Friend Sub New(ByVal sheet As Worksheet, ByVal top As Integer, ByVal left As Integer, ByVal bottom As Integer, ByVal right As Integer)
        Me.sheet = sheet
        Me.top = top
        Me.left = left
        Me.bottom = bottom
        Me.right = right
    End Sub

    ' The range grown until every row and column around it is empty.
    Public ReadOnly Property CurrentRegion As Range
        Get
            Dim t = top, l = left, b = bottom, r = right
            Dim grown = True
            While grown
                grown = False
                If t > 1 AndAlso Used(t - 1, l - 1, t - 1, r + 1) Then t -= 1 : grown = True
                If Used(b + 1, l - 1, b + 1, r + 1) Then b += 1 : grown = True
                If l > 1 AndAlso Used(t - 1, l - 1, b + 1, l - 1) Then l -= 1 : grown = True
                If Used(t - 1, r + 1, b + 1, r + 1) Then r += 1 : grown = True
            End While
            Return New Range(sheet, t, l, b, r)
        End Get
    End Property

    Private Function Used(ByVal t As Integer, ByVal l As Integer, ByVal b As Integer, ByVal r As Integer) As Boolean
        For row = Math.Max(t, 1) To b
            For column = Math.Max(l, 1) To r
                If sheet.GetValue(row, column) <> "" Then Return True
            Next
        Next
        Return False
    End Function

    ' Copies the values to the cells that start at the destination's first cell.
    Public Sub Copy(ByVal Destination As Range)
        For row = top To bottom
            For column = left To right
                Destination.sheet.SetValue(Destination.top + row - top, Destination.left + column - left, sheet.GetValue(row, column))
            Next
        Next
    End Sub

End Class

' The Visual Basic editor: its active project is the active workbook's.
Public Class VBE

    Private ReadOnly books As Workbooks

    Friend Sub New(ByVal books As Workbooks)
        Me.books = books
    End Sub

    Public ReadOnly Property ActiveVBProject As VBProject
        Get
            Return books.Active.VBProject
        End Get
    End Property

End Class

Public Class VBProject
    Public ReadOnly Property VBComponents As New VBComponents()
End Class

Public Class VBComponents
    Implements IEnumerable(Of VBComponent)

    Private ReadOnly list As New List(Of VBComponent)

    Friend Function Add(ByVal name As String) As VBComponent
        Dim component As New VBComponent(name)
        list.Add(component)
        Return component
    End Function

    ' Imports a code file as a module; its line Attribute VB_Name = "<name>" names the module, else
    ' the file's name does.
    Public Function Import(ByVal FileName As String) As VBComponent
        Dim lines = File.ReadAllLines(FileName).ToList()
        Dim nameLine = lines.FirstOrDefault(Function(line) line.StartsWith("Attribute VB_Name = "))
        Dim component = Add(If(nameLine Is Nothing, Path.GetFileNameWithoutExtension(FileName), nameLine.Substring(20).Trim(""""c)))
        lines.Remove(nameLine)
        component.Lines.AddRange(lines)
        Return component
    End Function

    Public Function GetEnumerator() As IEnumerator(Of VBComponent) Implements IEnumerable(Of VBComponent).GetEnumerator
        Return list.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return list.GetEnumerator()
    End Function

End Class

Public Class VBComponent

    Friend Sub New(ByVal name As String)
        Me.Name = name
    End Sub

    Public ReadOnly Property Name As String
    Friend ReadOnly Property Lines As New List(Of String)

End Class
