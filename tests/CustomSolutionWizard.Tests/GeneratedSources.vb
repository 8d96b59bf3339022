Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit
Imports Wizard = CustomSolutionWizard.CustomSolutionWizard

''' <summary>
''' Runs the wizard's MakeDLL on a sample breadboard of the host stand-in and reads the C++ it
''' writes: the methods each class declares and defines, and the calls of mainCode's exports.
''' </summary>
Friend Module GeneratedSources

    Private ReadOnly folders As New Dictionary(Of String, String)

    Friend Function Build(sample As String, learning As Boolean, superDeveloperPro As Boolean) As String
        Dim key As String = sample & learning & superDeveloperPro
        SyncLock folders
            If folders.ContainsKey(key) Then Return folders(key)
            Dim folder As String = Path.Combine(Path.GetTempPath(), "csw-tests-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(folder)
            ' getSystemPath falls back on SystemRoot where the system folder is unknown.
            If Environ("SystemRoot") = "" Then Environment.SetEnvironmentVariable("SystemRoot", folder)
            Dim breadboard As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Samples", sample & ".nsb")
            Dim form As New Wizard()
            form.NSApp = CreateObject("CaldeNex.Application")
            form.NSBB = form.NSApp.openBreadboard(breadboard)
            form.BBPathName = breadboard
            form.BBName = sample & "."
            form.InputAxonName = "inputAxon"
            form.OutputAxonName = "outputAxon"
            form.ControlName = "control"
            form.CriterionName = If(learning, "criterion", "")
            form.CriterionBackpropName = If(learning, "criterionBackprop", "")
            form.g_OverallNetworkType = If(learning, Wizard.NetworkTypeEnum.ntLearning, Wizard.NetworkTypeEnum.ntRecall)
            ' network.h builds on learn.h, so the TradingSolutions sources come with learning only.
            form.g_TSMode = learning
            form.g_SuperDeveloperPro = superDeveloperPro
            form.g_LeaveSourceCode = True
            form.g_TestMode = True
            form.g_ProjectLocationPath = folder
            form.g_CSWPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
            ' Without the compiler MakeDLL stops at a message box before writing any source.
            Dim ignoredPath As String = "", ignoredVersion As Integer
            Assert.True(form.getVisualCPPPaths(ignoredPath, ignoredPath, ignoredPath, ignoredPath, ignoredPath, ignoredPath, ignoredPath, ignoredPath, ignoredPath, ignoredPath, ignoredPath, ignoredVersion), "Visual C++ not found: run stubs/VisualCpp/setup-registry.sh")
            form.MakeDLL()
            form.Dispose()
            folders(key) = folder
            Return folder
        End SyncLock
    End Function

    Friend Function Read(folder As String, fileName As String) As String
        Dim fullName As String = Path.Combine(folder, fileName)
        Assert.True(File.Exists(fullName), fileName & " was not written")
        Return File.ReadAllText(fullName)
    End Function

    ''' <summary>Parameter types without names or spaces: "double *&amp;x" gives "double*&amp;".</summary>
    Private Function Types(parameters As String, named As Boolean) As String
        Dim result As New List(Of String)
        For Each parameter As String In parameters.Split(","c)
            Dim p As String = parameter.Trim()
            If p = "" Then Continue For
            If named Then p = Regex.Replace(p, "\w+$", "")
            p = Regex.Replace(p.Trim(), "\s*([*&])\s*", "$1")
            result.Add(Regex.Replace(p, "\s+", " "))
        Next
        Return String.Join(",", result)
    End Function

    ''' <summary>
    ''' The methods a class declares: "name(types)" and whether the declaration holds its body.
    ''' </summary>
    Friend Function Declarations(header As String, className As String) As Dictionary(Of String, Boolean)
        Dim start As Integer = Regex.Match(header, "class " & className & "\b").Index
        Assert.True(start > 0, "class " & className & " is not declared")
        Dim body As String = header.Substring(start, header.IndexOf(vbLf & "};", start) - start)
        Dim result As New Dictionary(Of String, Boolean)
        For Each m As Match In Regex.Matches(body, "^\s*(?:virtual\s+)?(?:[\w]+[\s*&]+)?(~?\w+)\(([^)]*)\)\s*(\{.*\};?|;)\s*$", RegexOptions.Multiline)
            Dim signature As String = m.Groups(1).Value & "(" & Types(m.Groups(2).Value, False) & ")"
            Assert.False(result.ContainsKey(signature), signature & " is declared twice")
            result.Add(signature, m.Groups(3).Value.StartsWith("{"))
        Next
        Return result
    End Function

    ''' <summary>The methods that a source file defines for the class, with their counts.</summary>
    Friend Function Definitions(source As String, className As String) As Dictionary(Of String, Integer)
        Dim result As New Dictionary(Of String, Integer)
        For Each m As Match In Regex.Matches(source, "^[\w\s*&]*?\b" & className & "::(~?\w+)\((.*)\)\s*$", RegexOptions.Multiline)
            Dim signature As String = m.Groups(1).Value & "(" & Types(m.Groups(2).Value, True) & ")"
            result(signature) = If(result.ContainsKey(signature), result(signature), 0) + 1
        Next
        Return result
    End Function

    ''' <summary>
    ''' Every method the class declares without a body has exactly one definition, and every
    ''' definition is of a method declared without a body.
    ''' </summary>
    Friend Sub AssertEachDeclarationHasOneBody(header As String, source As String, className As String)
        Dim declared As Dictionary(Of String, Boolean) = Declarations(header, className)
        Dim defined As Dictionary(Of String, Integer) = Definitions(source, className)
        For Each declaration In declared
            If declaration.Value Then
                Assert.False(defined.ContainsKey(declaration.Key), className & "::" & declaration.Key & " has a second body")
            Else
                Assert.True(defined.ContainsKey(declaration.Key), className & "::" & declaration.Key & " has no body")
                Assert.Equal(1, defined(declaration.Key))
            End If
        Next
        For Each definition As String In defined.Keys
            Assert.True(declared.ContainsKey(definition), className & "::" & definition & " is defined but not declared")
        Next
    End Sub

    ''' <summary>
    ''' The calls that mainCode's exports make on NSRecallNetwork, with the types of their
    ''' arguments taken from the export's parameters ("*" for NULL).
    ''' </summary>
    Friend Function MainCodeCalls(mainSource As String) As List(Of String)
        Dim result As New List(Of String)
        Dim export As New Regex("int (\w+)\(void \*&?aNN,?([^)]*)\)\s*\{(.*?)\n\}", RegexOptions.Singleline)
        For Each m As Match In export.Matches(mainSource)
            Dim parameterTypes As New Dictionary(Of String, String) From {{"NULL", "*"}, {"true", "bool"}, {"false", "bool"}}
            For Each parameter As String In m.Groups(2).Value.Split(","c)
                If parameter.Trim() <> "" Then parameterTypes(Regex.Match(parameter, "\w+\s*$").Value.Trim()) = Types(parameter, True)
            Next
            For Each c As Match In Regex.Matches(m.Groups(3).Value, "NSRecallNetwork\s*\*\)\s*aNN\)->(\w+)\(([^)]*)\)")
                Dim arguments As New List(Of String)
                For Each argument As String In c.Groups(2).Value.Split(","c)
                    If argument.Trim() <> "" Then arguments.Add(parameterTypes(argument.Trim()))
                Next
                result.Add(c.Groups(1).Value & "(" & String.Join(",", arguments) & ")")
            Next
        Next
        Return result
    End Function

    ''' <summary>A call matches a declaration of the same types; a reference takes its type's value and NULL any pointer.</summary>
    Friend Function Accepts(declaration As String, [call] As String) As Boolean
        Dim d As Match = Regex.Match(declaration, "^(\w+)\((.*)\)$"), c As Match = Regex.Match([call], "^(\w+)\((.*)\)$")
        If d.Groups(1).Value <> c.Groups(1).Value Then Return False
        Dim declaredTypes As String() = d.Groups(2).Value.Split(","c), callTypes As String() = c.Groups(2).Value.Split(","c)
        If declaredTypes.Length <> callTypes.Length Then Return False
        For i As Integer = 0 To declaredTypes.Length - 1
            Dim declared As String = declaredTypes(i).TrimEnd("&"c), given As String = callTypes(i).TrimEnd("&"c)
            If Not (declared = given OrElse (given = "*" AndAlso declared.EndsWith("*"))) Then Return False
        Next
        Return True
    End Function

End Module
