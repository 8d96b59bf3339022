Imports System.IO
Imports Xunit

Public Class GeneratorTests

    <Fact>
    Public Sub RecallCode_DeclaresEveryMethodThatMainCodeCalls_AndDefinesEachOnce()
        Dim folder As String = Build("Recall", False, False)
        Dim header As String = Read(folder, "recall.h")
        Dim mainSource As String = Read(folder, "Recall.cpp")
        Assert.Contains("#include ""recall.h""", mainSource)
        Assert.False(File.Exists(Path.Combine(folder, "learn.h")))
        AssertEachDeclarationHasOneBody(header, Read(folder, "recall.cpp"), "NSRecallNetwork")
        Dim declared As Dictionary(Of String, Boolean) = Declarations(header, "NSRecallNetwork")
        Dim calls As List(Of String) = MainCodeCalls(mainSource)
        Assert.True(calls.Count > 100)
        For Each [call] As String In calls
            Assert.True(declared.Keys.Any(Function(d) Accepts(d, [call])), "NSRecallNetwork declares no " & [call])
        Next
        ' The recall fragments of the breadboard land in the class and its bodies.
        Assert.Contains("TanhAxon *hiddenAxon;", header)
        Assert.Contains("hiddenAxon->fire();", Read(folder, "recall.cpp"))
    End Sub

    <Fact>
    Public Sub LearnCode_OverridesWithTheRecallTypes_AndDefinesEachMethodOnce()
        Dim folder As String = Build("Learning", True, True)
        Dim header As String = Read(folder, "learn.h")
        Dim source As String = Read(folder, "learn.cpp")
        AssertEachDeclarationHasOneBody(header, source, "NSLearningNetwork")
        Dim recallDeclared As Dictionary(Of String, Boolean) = Declarations(Read(folder, "recall.h"), "NSRecallNetwork")
        For Each declaration As String In Declarations(header, "NSLearningNetwork").Keys
            Dim name As String = declaration.Substring(0, declaration.IndexOf("("c))
            If recallDeclared.Keys.Any(Function(d) d.StartsWith(name & "(")) Then
                Assert.True(recallDeclared.ContainsKey(declaration), declaration & " does not override NSRecallNetwork's")
            End If
        Next
        Assert.Contains("BackTanhAxon *hiddenAxonBackprop;", header)
        Assert.Contains("controlBackprop->setUpdateEvery(exemplarsPerUpdate);", source)
        Assert.Contains("hiddenAxonBackprop->fire();", source)
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub NetworkCode_DefinesEachMethodThatNetworkHDeclares(superDeveloperPro As Boolean)
        Dim folder As String = Build("Learning", True, superDeveloperPro)
        Dim header As String = Read(folder, "network.h")
        Dim source As String = Read(folder, "network.cpp")
        AssertEachDeclarationHasOneBody(header, source, "NSNetwork")
        Dim recallDeclared As Dictionary(Of String, Boolean) = Declarations(Read(folder, "recall.h"), "NSRecallNetwork")
        For Each declaration As String In Declarations(header, "NSNetwork").Keys.Where(Function(d) Not d.StartsWith("NSNetwork("))
            Assert.True(recallDeclared.ContainsKey(declaration), declaration & " does not override NSRecallNetwork's")
        Next
        Assert.Contains("hiddenAxon->setRows(newVal);", source)
        Assert.Equal(superDeveloperPro, source.Contains("hiddenAxonGradient = new LevenbergMarquardt;"))
        Assert.Equal(superDeveloperPro, source.Contains("hiddenAxon = new SigmoidAxon;"))
    End Sub

End Class
