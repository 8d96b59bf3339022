' Generates C++ source for a small registry-key wrapper class, and supplies helpers that read
' system paths, activate a window, and query a network model through late-bound text commands.
' NDRegistryKeyCode and NDRegistryKeyhCode each overwrite one file under g_ProjectLocationPath,
' and the .cpp includes the header, so both must run for the output to build. tellMeAxonType maps
' a component's class name to a numeric ID. The two initialize...Flashes functions take IDs 1 to
' 7, turn them back into class names, and emit tab-indented C++ statements that create those
' components. getNormalizationSettings walks a chain of engines to find a File and read its
' normalization settings.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Windows.Forms


Partial Public Class CustomSolutionWizard
    Inherits Form


    'NDRegistryKeyCode
    Public Sub NDRegistryKeyCode()
        ' Passing False overwrites any existing NDRK.cpp instead of appending to it, so rerunning
        ' the wizard regenerates the file cleanly; the path is joined with a literal backslash.
        Dim sw As New StreamWriter(g_ProjectLocationPath & "\NDRK.cpp", False)



        sw.WriteLine("// key.cpp : implementation file")
        sw.WriteLine("//")
        sw.WriteLine("// This is a part of the Microsoft Foundation Classes C++ library.")
        sw.WriteLine("// Copyright (C) 1992-1995 Microsoft Corporation")
        sw.WriteLine("// All rights reserved.")
        sw.WriteLine("//")
        sw.WriteLine("// This source code is only intended as a supplement to the")
        sw.WriteLine("// Microsoft Foundation Classes Reference and related")
        sw.WriteLine("// electronic documentation provided with the library.")
        sw.WriteLine("// See these sources for detailed information regarding the")
        sw.WriteLine("// Microsoft Foundation Classes product.")
        sw.WriteLine("")
        ' The generated source depends on NDRK.h, which only NDRegistryKeyhCode writes; running
        ' one generator without the other leaves the C++ project unable to compile.
        sw.WriteLine("#include ""NDRK.h""")
        sw.WriteLine("")
        ' Every generated method returns VARIANT_BOOL, defined here as short, so the TRUE/FALSE
        ' results and the comparison results are narrowed to short.
        sw.WriteLine("#define VARIANT_BOOL short")
        sw.WriteLine("#define BOOL int")
        sw.WriteLine("")
        sw.WriteLine("#ifdef _DEBUG")
        sw.WriteLine("#undef THIS_FILE")
        sw.WriteLine("static char BASED_CODE THIS_FILE[] = __FILE__;")
        sw.WriteLine("#endif")
        sw.WriteLine("")
        sw.WriteLine("/////////////////////////////////////////////////////////////////////////////")
        sw.WriteLine("// NDRegistryKey")
        sw.WriteLine("")
        sw.WriteLine("void NDRegistryKey::Close()")
        sw.WriteLine("{")
        ' Close checks for NULL and resets the handle afterward, so calling it twice, or from the
        ' destructor after an explicit Close, does nothing the second time.
        sw.WriteLine("	if (m_hKey != NULL)")
        sw.WriteLine("	{")
        sw.WriteLine("		LONG lRes = RegCloseKey(m_hKey);")
        sw.WriteLine("		ASSERT(lRes == ERROR_SUCCESS);")
        sw.WriteLine("		m_hKey = NULL;")
        sw.WriteLine("	}")
        sw.WriteLine("}")
        sw.WriteLine("")
        sw.WriteLine("VARIANT_BOOL NDRegistryKey::Create(HKEY hKey, LPCTSTR lpszKeyName)")
        sw.WriteLine("{")
        sw.WriteLine("	ASSERT(hKey != NULL);")
        ' RegCreateKey opens the key if it already exists and creates it otherwise; Open below
        ' fails instead when the key is absent.
        sw.WriteLine("	return (RegCreateKey(hKey, lpszKeyName, &m_hKey) == ERROR_SUCCESS);")
        sw.WriteLine("}")
        sw.WriteLine("")
        sw.WriteLine("VARIANT_BOOL NDRegistryKey::Open(HKEY hKey, LPCTSTR lpszKeyName)")
        sw.WriteLine("{")
        sw.WriteLine("	ASSERT(hKey != NULL);")
        sw.WriteLine("	return (RegOpenKey(hKey, lpszKeyName, &m_hKey) == ERROR_SUCCESS);")
        sw.WriteLine("}")
        sw.WriteLine("")
        sw.WriteLine("VARIANT_BOOL NDRegistryKey::SetStringValue(LPCTSTR lpszValue, LPCTSTR lpszValueName)")
        sw.WriteLine("{")
        sw.WriteLine("	ASSERT(m_hKey != NULL);")
        sw.WriteLine("	return (RegSetValueEx(m_hKey, lpszValueName, NULL, REG_SZ,")
        ' The byte count includes the terminating null and scales by TCHAR size; for "abc" in a
        ' wide-character build this is (3+1)*2 = 8 bytes.
        sw.WriteLine("		(BYTE * const)lpszValue, (lstrlen(lpszValue)+1)*sizeof(TCHAR)) == ERROR_SUCCESS);")
        sw.WriteLine("}")
        sw.WriteLine("")
        sw.WriteLine("VARIANT_BOOL NDRegistryKey::SetNumericValue(DWORD lpnValue, LPCTSTR lpszValueName)")
        sw.WriteLine("{")
        sw.WriteLine("	ASSERT(m_hKey != NULL);")
        ' The size is fixed at 4, the size of a DWORD, matching the REG_DWORD type.
        sw.WriteLine("	return (RegSetValueEx(m_hKey, lpszValueName, NULL, REG_DWORD, ((BYTE * const)&lpnValue), 4) == ERROR_SUCCESS);")
        sw.WriteLine("}")
        sw.WriteLine("")
        sw.WriteLine("VARIANT_BOOL NDRegistryKey::GetStringValue(CString& str, LPCTSTR lpszValueName)")
        sw.WriteLine("{")
        sw.WriteLine("	ASSERT(m_hKey != NULL);")
        sw.WriteLine("	str.Empty();")
        sw.WriteLine("	DWORD dw = 0;")
        sw.WriteLine("	DWORD dwType = 0;")
        ' The first query passes a NULL data buffer, so it only reports the value's type and its
        ' size in bytes into dw; the buffer is sized from dw before the second query reads the
        ' data.
        sw.WriteLine("	LONG lRes = RegQueryValueEx(m_hKey, (LPTSTR)lpszValueName, NULL, &dwType,")
        sw.WriteLine("		NULL, &dw);")
        sw.WriteLine("	if (lRes == ERROR_SUCCESS)")
        sw.WriteLine("	{")
        sw.WriteLine("		ASSERT(dwType == REG_SZ);")
        sw.WriteLine("		LPTSTR lpsz = str.GetBufferSetLength(dw);")
        sw.WriteLine("		lRes = RegQueryValueEx(m_hKey, (LPTSTR)lpszValueName, NULL, &dwType, (BYTE*)lpsz, &dw);")
        sw.WriteLine("		ASSERT(lRes == ERROR_SUCCESS);")
        ' ReleaseBuffer recomputes the CString length up to the first null, so the string does not
        ' keep the terminator or any unused buffer space.
        sw.WriteLine("		str.ReleaseBuffer();")
        sw.WriteLine("		return TRUE;")
        sw.WriteLine("	}")
        ' A value that is missing or unreadable returns FALSE and leaves str empty, because str
        ' was cleared before the query.
        sw.WriteLine("	return FALSE;")
        sw.WriteLine("}")
        sw.WriteLine("")
        sw.WriteLine("")
        sw.WriteLine("VARIANT_BOOL NDRegistryKey::GetNumericValue(int *anInt, LPCTSTR lpszValueName)")
        sw.WriteLine("{")
        sw.WriteLine("	ASSERT(m_hKey != NULL);")
        sw.WriteLine("	DWORD dw = 0;")
        sw.WriteLine("	DWORD dwType = 0;")
        sw.WriteLine("	LONG lRes = RegQueryValueEx(m_hKey, (LPTSTR)lpszValueName, NULL, &dwType,")
        sw.WriteLine("		NULL, &dw);")
        sw.WriteLine("	if (lRes == ERROR_SUCCESS)")
        sw.WriteLine("	{")
        sw.WriteLine("		ASSERT(dwType == REG_DWORD);")
        ' The second query writes the DWORD straight into the caller's int through the pointer; on
        ' FALSE the caller's int is left untouched.
        sw.WriteLine("		lRes = RegQueryValueEx(m_hKey, (LPTSTR)lpszValueName, NULL, &dwType, (BYTE*)anInt, &dw);")
        sw.WriteLine("		ASSERT(lRes == ERROR_SUCCESS);")
        sw.WriteLine("		return TRUE;")
        sw.WriteLine("	}")
        sw.WriteLine("	return FALSE;")
        sw.WriteLine("}")

        ' Closing flushes the buffered writer; without it, the generated file could be left
        ' incomplete.
        sw.Close()
    End Sub

    'NDRegistryKeyhCode
    Public Sub NDRegistryKeyhCode()
        ' This writes the header that the generated .cpp includes, and it also overwrites any
        ' existing copy.
        Dim sw As New StreamWriter(g_ProjectLocationPath & "\NDRK.h", False)

        sw.WriteLine("// NDRegistryKey.h : header file")
        sw.WriteLine("//")
        sw.WriteLine("// This is a part of the Microsoft Foundation Classes C++ library.")
        sw.WriteLine("// Copyright (C) 1992-1995 Microsoft Corporation")
        sw.WriteLine("// All rights reserved.")
        sw.WriteLine("//")
        sw.WriteLine("// This source code is only intended as a supplement to the")
        sw.WriteLine("// Microsoft Foundation Classes Reference and related")
        sw.WriteLine("// electronic documentation provided with the library.")
        sw.WriteLine("// See these sources for detailed information regarding the")
        sw.WriteLine("// Microsoft Foundation Classes product.")
        sw.WriteLine("")
        sw.WriteLine("/////////////////////////////////////////////////////////////////////////////")
        sw.WriteLine("// NDRegistryKey")
        sw.WriteLine("")
        sw.WriteLine("#include <afx.h>")
        sw.WriteLine("")
        sw.WriteLine("#define VARIANT_BOOL short")
        sw.WriteLine("#define BOOL int")
        sw.WriteLine("")
        sw.WriteLine("class NDRegistryKey")
        sw.WriteLine("{")
        sw.WriteLine("public:")
        ' The constructor starts with a NULL handle and the destructor calls Close, so a key
        ' opened by an instance is released when the instance goes out of scope.
        sw.WriteLine("	NDRegistryKey() {m_hKey = NULL;}")
        sw.WriteLine("	~NDRegistryKey() {Close();}")
        sw.WriteLine("")
        sw.WriteLine("// Attributes")
        sw.WriteLine("public:")
        sw.WriteLine("	HKEY m_hKey;")
        ' A NULL value name, the default here, addresses the key's unnamed default value.
        sw.WriteLine("	VARIANT_BOOL GetStringValue(CString& str, LPCTSTR lpszValueName = NULL);")
        sw.WriteLine("	VARIANT_BOOL GetNumericValue(int *anInt, LPCTSTR lpszValueName);")
        sw.WriteLine("	VARIANT_BOOL SetStringValue(LPCTSTR lpszValue, LPCTSTR lpszValueName = NULL);")
        sw.WriteLine("	VARIANT_BOOL SetNumericValue(DWORD lpnValue, LPCTSTR lpszValueName);")
        sw.WriteLine("")
        sw.WriteLine("// Operations")
        sw.WriteLine("public:")
        sw.WriteLine("	VARIANT_BOOL Create(HKEY hKey, LPCTSTR lpszKeyName);")
        sw.WriteLine("	VARIANT_BOOL Open(HKEY hKey, LPCTSTR lpszKeyName);")
        sw.WriteLine("	void Close();")
        sw.WriteLine("")
        sw.WriteLine("// Overrides")
        sw.WriteLine("")
        sw.WriteLine("// Implementation")
        sw.WriteLine("protected:")
        sw.WriteLine("};")
        sw.WriteLine("")
        sw.WriteLine("/////////////////////////////////////////////////////////////////////////////")

        sw.Close()
    End Sub

    ''' <summary>
    ''' Returns True and sets the ByRef argument only when windir has a non-empty value; on False
    ''' the caller's variable keeps its previous value.
    ''' </summary>
    Public Function getWindowsPath(ByRef returnedWindowsPath As String) As Boolean
        Dim tmpStr As String


        tmpStr = Environment.GetEnvironmentVariable("windir")
        If tmpStr.Length > 0 Then
            returnedWindowsPath = tmpStr
            getWindowsPath = True
        Else
            getWindowsPath = False
        End If

    End Function
    Public Function getSystemPath(ByRef returnedSystemPath As String) As Boolean
        Dim tmpStr As String

        tmpStr = System.Environment.SystemDirectory()
        ' The fallback to SystemRoot runs only when SystemDirectory is empty, and concatenating ""
        ' turns a missing variable into an empty string, so the length test below does not see
        ' Nothing.
        If tmpStr = "" Then tmpStr = Environ("SystemRoot") & ""
        If tmpStr.Length > 0 Then
            returnedSystemPath = tmpStr
            getSystemPath = True
        Else
            getSystemPath = False
        End If
    End Function
    ' Activates the given application
    Public Sub ActivateApplication(ByVal titleBarText As String)
        ' AppActivate raises an error when no window matches the title; Resume Next ignores that,
        ' and GoTo 0 restores normal error handling afterward.
        On Error Resume Next ' Some exception which we're ignoring
        AppActivate(titleBarText)
        On Error GoTo 0
    End Sub

    Public Sub getNormalizationSettings(ByRef normMin As Double, ByRef normMax As Double, ByRef autoComputeNormCoeff As Boolean, ByRef normalizeByChannel As Boolean, ByRef BB As Object, ByRef nameOfInputOrCriterionAxon As String, ByRef accessPoint As String)
        Dim nextDimension As String

        ' These defaults are the result when no axon name is given or when the engine chain has no
        ' File: a range of -1 to 1, no automatic coefficients, and normalization per channel.
        normMax = 1
        normMin = -1
        autoComputeNormCoeff = False
        normalizeByChannel = True
        If (nameOfInputOrCriterionAxon <> "") Then
            ' Each query is built as a text expression and sent through BB.send; the access point
            ' is wrapped in doubled quotes so that it reaches the expression as a string literal.
            nextDimension = BB.send(nameOfInputOrCriterionAxon & ".engineAtAccessPoint(""" & accessPoint & """)")
            ' The walk stops when send returns an empty name, meaning the chain ended without a
            ' File, or through Exit While at the first File found; only that first File supplies
            ' the settings.
            While nextDimension <> ""
                If BB.send(nextDimension & ".isKindOf(""File"")") = True Then
                    normMax = BB.send(nextDimension & ".upperBound()")
                    normMin = BB.send(nextDimension & ".lowerBound()")
                    ' A read-only normalization file forces automatic coefficient computation off,
                    ' whatever normalize() would report.
                    If BB.send(nextDimension & ".normalizationFileReadOnly()") = True Then
                        autoComputeNormCoeff = False
                    Else
                        autoComputeNormCoeff = BB.send(nextDimension & ".normalize()")
                    End If
                    normalizeByChannel = BB.send(nextDimension & ".normalizeByChannel()")
                    Exit While
                Else
                    ' An engine that is not a File is skipped by following the engine stacked at
                    ' its "Stacked Access" point.
                    nextDimension = BB.send(nextDimension & ".engineAtAccessPoint(""Stacked Access"")")
                End If
            End While
        End If

    End Sub

    Public Function ConvertCommaToDecimal(ByVal aString As String) As String
        Dim commaPosition As Long

        ' Search for a "," in string
        commaPosition = InStr(1, aString, ",", CompareMethod.Text)
        ' in this case aString is a decimal number whose decimal separator is ","
        If commaPosition > 0 Then
            ' reconstruct the string with "." in place of the ","
            ConvertCommaToDecimal = aString.Substring(0, commaPosition - 1) & "." & aString.Substring(commaPosition, (Len(aString) - commaPosition))
        Else
            ConvertCommaToDecimal = aString
        End If
    End Function

    ''' <summary>
    ''' The numeric IDs 1 to 7 here are the same codes that the two initialize...Flashes functions
    ''' accept; IDs 8 to 16 and the -1 returned for unknown class names are rejected by both of
    ''' them.
    ''' </summary>
    Public Function tellMeAxonType(ByRef axonName As String) As Integer
        Dim className As String
        className = NSBB.send(axonName & ".className()")
        Select Case className
            Case "Axon"
                tellMeAxonType = 1
            Case "BiasAxon"
                tellMeAxonType = 2
            Case "LinearAxon"
                tellMeAxonType = 3
            Case "SigmoidAxon"
                tellMeAxonType = 4
            Case "TanhAxon"
                tellMeAxonType = 5
            Case "LinearSigmoidAxon"
                tellMeAxonType = 6
            Case "LinearTanhAxon"
                tellMeAxonType = 7
            Case "SoftMaxAxon"
                tellMeAxonType = 8
            Case "WinnerTakeAllAxon"
                tellMeAxonType = 9
            Case "ThresholdAxon"
                tellMeAxonType = 10
            Case "GaussianAxon"
                tellMeAxonType = 11
            Case "BellFuzzyAxon"
                tellMeAxonType = 12
            Case "GaussianFuzzyAxon"
                tellMeAxonType = 13
            Case "NormalizedSigmoidAxon"
                tellMeAxonType = 14
            Case "NormalizedAxon"
                tellMeAxonType = 15
            Case "CombinerAxon"
                tellMeAxonType = 16
            Case Else
                tellMeAxonType = -1
        End Select

    End Function

    ''' <summary>
    ''' Converts an ID from tellMeAxonType into C++ statements for the output layer. For example, ID
    ''' 4 creates a SigmoidAxon and, when requested, a BackSigmoidAxon, then sets the output
    ''' normalization range to 0.05..0.95.
    ''' </summary>
    Public Function initializeOutputAxonFlashes(ByRef transferFunctionID As Integer, ByRef backpropComponent As Boolean, ByRef gradientName As String) As String
        Dim tmpStr, outputAxonString, backpropAxonString, NDOutputMinValue, NDOutputMaxValue As String


        Select Case transferFunctionID
            Case 1
                outputAxonString = "Axon"
                backpropAxonString = "BackAxon"
                NDOutputMinValue = "-1"
                NDOutputMaxValue = "1"
            Case 2
                outputAxonString = "BiasAxon"
                backpropAxonString = "BackBiasAxon"
                NDOutputMinValue = "-1"
                NDOutputMaxValue = "1"
            Case 3
                outputAxonString = "LinearAxon"
                backpropAxonString = "BackLinearAxon"
                NDOutputMinValue = "-1"
                NDOutputMaxValue = "1"
            Case 4
                outputAxonString = "SigmoidAxon"
                backpropAxonString = "BackSigmoidAxon"
                NDOutputMinValue = "0.05"
                NDOutputMaxValue = "0.95"
            Case 5
                outputAxonString = "TanhAxon"
                backpropAxonString = "BackTanhAxon"
                NDOutputMinValue = "-0.9"
                NDOutputMaxValue = "0.9"
            Case 6
                outputAxonString = "LinearSigmoidAxon"
                ' LinearSigmoidAxon and LinearTanhAxon reuse the backprop classes of their
                ' non-linear counterparts, but each gets its own output range.
                backpropAxonString = "BackSigmoidAxon"
                NDOutputMinValue = "0"
                NDOutputMaxValue = "1"
            Case 7
                outputAxonString = "LinearTanhAxon"
                backpropAxonString = "BackTanhAxon"
                NDOutputMinValue = "-1"
                NDOutputMaxValue = "1"
            Case Else
                MsgBox("Invalid Axon type passed to GetSetOutputLayerTransferFunctionFlashesHelper")
                ' For an unsupported ID, the message is shown and the function returns Nothing
                ' rather than an empty string.
                Exit Function
        End Select

        tmpStr = ""
        ' Every emitted statement is indented by three tabs and ends with vbLf, so the returned
        ' text is meant to be spliced into a generated method body.
        tmpStr = tmpStr & "			" & OutputAxonName & "= new " & outputAxonString & ";" & vbLf
        If backpropComponent = True Then
            tmpStr = tmpStr & "			" & OutputAxonBackpropName & "= new " & backpropAxonString & ";" & vbLf
            ' Gradients on the backprop component are disabled only for the plain Axon (ID 1), and
            ' only when a gradient name is supplied.
            If transferFunctionID = 1 AndAlso gradientName <> "" Then
                tmpStr = tmpStr & "			" & OutputAxonBackpropName & "->setGradientsEnabled(FALSE);" & vbLf
            End If
        End If
        ' The generated code returns from the enclosing C++ function as soon as either
        ' normalization call yields a nonzero error code, so the max is never set if the min
        ' fails.
        tmpStr = tmpStr & "			norm_errorcode = setOutputNormMin (" & NDOutputMinValue & ");" & vbLf
        tmpStr = tmpStr & "			if(norm_errorcode != 0)" & vbLf
        tmpStr = tmpStr & "				return  norm_errorcode;" & vbLf
        tmpStr = tmpStr & "			norm_errorcode = setOutputNormMax (" & NDOutputMaxValue & ");" & vbLf
        tmpStr = tmpStr & "			if(norm_errorcode != 0)" & vbLf
        tmpStr = tmpStr & "				return  norm_errorcode;" & vbLf


        initializeOutputAxonFlashes = tmpStr
    End Function
    ''' <summary>
    ''' hiddenAxonNumber is a zero-based index into the position-ordered hidden axon names, and at
    ''' most one axon is emitted per call.
    ''' </summary>
    Public Function initializeHiddenAxonFlashes(ByRef hiddenAxonNumber As Integer, ByRef axonType As Integer, ByRef isDualPresent As Boolean) As String
        Dim axonString, backpropAxonString, tmpStr, dualName As String
        Dim hiddenAxonNames As String()
        Dim i As Integer
        tmpStr = ""

        'call the ordering function
        hiddenAxonNames = getHiddenAxonArrayOrderedByPosition(NSBB)

        Select Case axonType
            Case 1
                axonString = "Axon"
                backpropAxonString = "BackAxon"
            Case 2
                axonString = "BiasAxon"
                backpropAxonString = "BackBiasAxon"
            Case 3
                axonString = "LinearAxon"
                backpropAxonString = "BackLinearAxon"
            Case 4
                axonString = "SigmoidAxon"
                backpropAxonString = "BackSigmoidAxon"
            Case 5
                axonString = "TanhAxon"
                backpropAxonString = "BackTanhAxon"
            Case 6
                axonString = "LinearSigmoidAxon"
                backpropAxonString = "BackSigmoidAxon"
            Case 7
                axonString = "LinearTanhAxon"
                backpropAxonString = "BackTanhAxon"
            Case Else
                MsgBox("Invalid Axon type passed to initializeHiddenAxonFlashes")
                ' Unlike the output-layer version, an unsupported type here returns an empty
                ' string.
                Return tmpStr
        End Select


        ' The loop emits text only when i equals hiddenAxonNumber; an index outside 0 to
        ' NumberOfHiddenLayers - 1 therefore produces an empty string.
        For i = 0 To NumberOfHiddenLayers - 1
            If hiddenAxonNumber = i Then
                tmpStr = tmpStr & "			" & hiddenAxonNames(i) & " = new " & axonString & ";" & vbLf
                If isDualPresent = True Then
                    ' The backprop partner's name is asked of the model through NSBB rather than
                    ' derived from the axon's own name.
                    dualName = NSBB.send(hiddenAxonNames(i) & ".dualName()")
                    tmpStr = tmpStr & "			" & dualName & " = new " & backpropAxonString & ";" & vbLf
                    If axonType = 1 Then
                        tmpStr = tmpStr & "			" & dualName & "->setGradientsEnabled(FALSE);" & vbLf
                    End If
                End If
            End If
        Next

        initializeHiddenAxonFlashes = tmpStr
    End Function

End Class
