Imports System.Runtime.InteropServices

' The exports of the network DLL that the Custom Solution Wizard built (DLL_PATH_NAME in Globals),
' and the data files that it wrote beside it.
Module VBShell

    Public Const NS_RECALL_NETWORK As Integer = 0
    Public Const NS_LEARNING_NETWORK As Integer = 1

    <DllImport(DLL_PATH_NAME, CallingConvention:=CallingConvention.Cdecl)>
    Public Function createNetwork(ByRef aNN As IntPtr, ByVal networkType As Integer, ByVal password As String) As Integer
    End Function

    <DllImport(DLL_PATH_NAME, CallingConvention:=CallingConvention.Cdecl)>
    Public Function destroyNetwork(ByVal aNN As IntPtr) As Integer
    End Function

    <DllImport(DLL_PATH_NAME, CallingConvention:=CallingConvention.Cdecl)>
    Public Function loadWeights(ByVal aNN As IntPtr, ByVal weightsPathName As String) As Integer
    End Function

    <DllImport(DLL_PATH_NAME, CallingConvention:=CallingConvention.Cdecl)>
    Public Function saveWeights(ByVal aNN As IntPtr, ByVal weightsPathName As String) As Integer
    End Function

    <DllImport(DLL_PATH_NAME, CallingConvention:=CallingConvention.Cdecl)>
    Public Function getInputOutputInfo(ByVal aNN As IntPtr, ByRef inputs As Integer, ByRef outputs As Integer) As Integer
    End Function

    <DllImport(DLL_PATH_NAME, CallingConvention:=CallingConvention.Cdecl)>
    Public Function getResponse(ByVal aNN As IntPtr, ByVal exemplars As Integer, ByVal inputData() As Double, <Out()> ByVal outputData() As Double) As Integer
    End Function

    <DllImport(DLL_PATH_NAME, CallingConvention:=CallingConvention.Cdecl)>
    Public Function train(ByVal aNN As IntPtr, ByVal epochs As Integer, ByVal exemplars As Integer, ByVal inputData() As Double, ByVal desiredData() As Double,
                          ByVal CVExemplars As Integer, ByVal CVInputData() As Double, ByVal CVDesiredData() As Double) As Integer
    End Function

    ' Reads a tab-delimited data file (see schema.ini) into one array, exemplar after exemplar.
    Public Function ReadData(ByVal fileName As String) As Double()
        Return IO.File.ReadAllLines(IO.Path.Combine(DATA_PATH, fileName)).Skip(1).Where(Function(line) line.Trim() <> "") _
            .SelectMany(Function(line) line.Split(ControlChars.Tab)) _
            .Select(Function(value) Double.Parse(value, Globalization.CultureInfo.InvariantCulture)).ToArray()
    End Function

End Module
