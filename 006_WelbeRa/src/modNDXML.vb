' Reads, writes and compares typed values stored under XmlNode parents. Each reader takes the
' first child element with the given name, falls back to an attribute of that name, and returns
' its default only when neither exists. Badly formed text in a node that does exist raises the
' conversion's exception, except in the Date reader. Each XML_SetValue overload appends a new
' element holding invariant-culture text. The CompareValueToXML functions only ever clear
' allValuesMatch and only ever append to reportString, so a caller sets both once and then runs
' several comparisons.
Imports System.Xml

Module modNDXML

    ''' <summary>
    ''' Number of decimal places both sides are rounded to in CompareValueToXML_Double before the
    ''' equality test.
    ''' </summary>
    Public Const COMPARE_DOUBLE_DECIMALS As Integer = 6

    ''' <summary>
    ''' AppendChild moves childNode if it already has a parent. It throws if childNode was created
    ''' by a different XmlDocument than the one that owns parentNode.
    ''' </summary>
    Sub XML_AppendNode(ByRef parentNode As XmlNode, ByRef childNode As XmlNode)
        parentNode.AppendChild(childNode)
    End Sub

    ''' <summary>
    ''' Despite the parameter name, this takes the owning document. The element it returns is not
    ''' attached anywhere until it is appended.
    ''' </summary>
    Function XML_CreateNewNode(ByRef parentNode As XmlDocument, ByVal name As String) As XmlNode
        Return parentNode.CreateElement(name)
    End Function

    ''' <summary>
    ''' Only direct children are counted. Name includes any namespace prefix, so "x:item" does not
    ''' match "item".
    ''' </summary>
    Function XML_GetChildNodeNameCount(ByRef parentNode As XmlNode, ByVal name As String) As Integer
        Dim count As Integer = 0

        Dim childNode As XmlNode
        For Each childNode In parentNode.ChildNodes
            If childNode.Name = name Then
                count = count + 1
            End If
        Next

        Return count
    End Function

    ''' <summary>
    ''' occurance counts from 1, and values below 1 return the first match, so 0 and 1 behave alike.
    ''' Example: for children a, b, a with name "a" and occurance 2, the first a lowers the count to
    ''' 1 and the second a lowers it to 0 and is returned. With occurance 3 the matches run out and
    ''' the result is Nothing.
    ''' </summary>
    Function XML_GetChildNode(ByRef parentNode As XmlNode, ByVal name As String, Optional occurance As Integer = 0) As XmlNode
        If occurance < 1 Then
            Return parentNode(name)
        Else
            Dim childNode As XmlNode
            For Each childNode In parentNode.ChildNodes
                If childNode.Name = name Then
                    occurance -= 1
                    If occurance = 0 Then
                        Return childNode
                    End If
                End If
            Next
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' First looks for a top-level node of the document with this name, then among the children of
    ''' the document's first node. If that first node is an XML declaration, it has no children and
    ''' the result is Nothing.
    ''' </summary>
    Function XML_GetChildNodeFromDocument(ByRef parentDoc As XmlDocument, ByVal name As String) As XmlNode
        ' This is to stop a harmless unhandled exception introduced in .NET 2.0
        Dim node As XmlNode

        node = parentDoc(name)
        If node Is Nothing Then
            node = parentDoc.FirstChild(name)
        End If

        Return node
    End Function

    ''' <summary>
    ''' CBool accepts "True" or "False" in any case and numeric text, where nonzero means True. Any
    ''' other text throws InvalidCastException rather than returning defaultValue.
    ''' </summary>
    Function XML_GetValueAsBoolean(ByRef parentNode As XmlNode, ByVal name As String, Optional ByVal defaultValue As Boolean = False) As Boolean
        ' This is to stop a harmless unhandled exception introduced in .NET 2.0
        Dim node As XmlNode

        node = parentNode(name)
        If node Is Nothing Then
            node = parentNode.Attributes(name)
        End If

        If Not (node Is Nothing) Then
            Return CBool(node.InnerText)
        End If

        Return defaultValue
    End Function

    ''' <summary>
    ''' A missing node and unparseable text both give the OLE Automation zero date, so a caller
    ''' cannot tell either case from a stored zero date.
    ''' </summary>
    Function XML_GetValueAsDate(ByRef parentNode As XmlNode, ByVal name As String, Optional ByVal correctTimeOnlyValues As Boolean = True) As Date
        ' This is to stop a harmless unhandled exception introduced in .NET 2.0
        Dim node As XmlNode

        node = parentNode(name)
        If node Is Nothing Then
            node = parentNode.Attributes(name)
        End If

        If Not (node Is Nothing) Then
            Dim result As Date

            result = System.DateTime.FromOADate(0)
            If Date.TryParse(node.InnerText, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, result) = False Then
                ' On failure TryParse sets result to DateTime.MinValue, so the zero date is
                ' restored here. Without this line, a failed parse with correctTimeOnlyValues
                ' False would return MinValue.
                result = System.DateTime.FromOADate(0)
            End If

            ' CaldeNexFE version 5.0 had a bug concerning time only setting in the launcher.  When only the time is set in the launcher,
            ' the OADate resolves to FromOADate(0).  Add this only difference bug fix to correct time only values.
            If correctTimeOnlyValues = True AndAlso result.Date = Nothing Then
                ' Only a date part equal to DateTime.MinValue's triggers this step. For example,
                ' the invariant text of MinValue plus 14:30 becomes the OLE zero date at 14:30. A
                ' bare "14:30" parses onto the current date under DateTimeStyles.None, so it is
                ' never moved.
                result = System.DateTime.FromOADate(0) + result.TimeOfDay
            End If

            Return result
        Else
            Return System.DateTime.FromOADate(0)
        End If

    End Function

    ''' <summary>
    ''' Invariant parsing allows comma group separators, so text such as "1,5" written with a comma
    ''' as the decimal separator is read as 15 rather than rejected.
    ''' </summary>
    Function XML_GetValueAsDouble(ByRef parentNode As XmlNode, ByVal name As String, Optional ByVal defaultValue As Double = 0) As Double
        ' This is to stop a harmless unhandled exception introduced in .NET 2.0
        Dim node As XmlNode

        node = parentNode(name)
        If node Is Nothing Then
            node = parentNode.Attributes(name)
        End If

        If Not (node Is Nothing) Then
            Return Double.Parse(node.InnerText, Globalization.CultureInfo.InvariantCulture)
        End If

        Return defaultValue
    End Function

    ''' <summary>
    ''' CInt rounds fractional numbers half to even and throws InvalidCastException for text it
    ''' cannot read as a number.
    ''' </summary>
    Function XML_GetValueAsInteger(ByRef parentNode As XmlNode, ByVal name As String, Optional ByVal defaultValue As Integer = 0) As Integer
        ' This is to stop a harmless unhandled exception introduced in .NET 2.0
        Dim node As XmlNode

        node = parentNode(name)
        If node Is Nothing Then
            node = parentNode.Attributes(name)
        End If

        If Not (node Is Nothing) Then
            Return CInt(node.InnerText)
        End If

        Return defaultValue
    End Function

    ''' <summary>
    ''' An element that exists but is empty returns "", not defaultValue.
    ''' </summary>
    Function XML_GetValueAsString(ByRef parentNode As XmlNode, ByVal name As String, Optional ByVal defaultValue As String = "") As String
        ' This is to stop a harmless unhandled exception introduced in .NET 2.0
        Dim node As XmlNode

        node = parentNode(name)
        If node Is Nothing Then
            node = parentNode.Attributes(name)
        End If

        If Not (node Is Nothing) Then
            Return CStr(node.InnerText)
        End If

        Return defaultValue
    End Function

    ''' <summary>
    ''' xmlState must be the document that owns parentNode, or AppendChild throws. Each call adds
    ''' another element, so writing the same name twice leaves two children, and the readers return
    ''' the first.
    ''' </summary>
    Sub XML_SetValue(ByRef xmlState As XmlDocument, ByRef parentNode As XmlNode, ByVal name As String, ByVal booleanValue As Boolean)
        Dim subNode As XmlNode

        subNode = xmlState.CreateElement(name)
        subNode.InnerText = booleanValue.ToString(Globalization.CultureInfo.InvariantCulture)

        parentNode.AppendChild(subNode)
    End Sub

    ''' <summary>
    ''' The invariant format writes whole seconds only, so fractional seconds and DateTimeKind are
    ''' lost. XML_GetValueAsDate parses the text back with the same culture.
    ''' </summary>
    Sub XML_SetValue(ByRef xmlState As XmlDocument, ByRef parentNode As XmlNode, ByVal name As String, ByVal dateValue As Date)
        Dim subNode As XmlNode

        subNode = xmlState.CreateElement(name)
        subNode.InnerText = dateValue.ToString(Globalization.CultureInfo.InvariantCulture)

        parentNode.AppendChild(subNode)
    End Sub

    Sub XML_SetValue(ByRef xmlState As XmlDocument, ByRef parentNode As XmlNode, ByVal name As String, ByVal doubleValue As Double)
        Dim subNode As XmlNode

        subNode = xmlState.CreateElement(name)
        subNode.InnerText = doubleValue.ToString(Globalization.CultureInfo.InvariantCulture)

        parentNode.AppendChild(subNode)
    End Sub

    ''' <summary>
    ''' An Integer argument resolves to this overload, because Long is the narrowest widening match
    ''' among the overloads.
    ''' </summary>
    Sub XML_SetValue(ByRef xmlState As XmlDocument, ByRef parentNode As XmlNode, ByVal name As String, ByVal longValue As Long)
        Dim subNode As XmlNode

        subNode = xmlState.CreateElement(name)
        subNode.InnerText = longValue.ToString(Globalization.CultureInfo.InvariantCulture)

        parentNode.AppendChild(subNode)
    End Sub

    ''' <summary>
    ''' Assigning InnerText escapes characters such as &lt; and &amp;, so they are stored as text
    ''' rather than parsed as markup.
    ''' </summary>
    Sub XML_SetValue(ByRef xmlState As XmlDocument, ByRef parentNode As XmlNode, ByVal name As String, ByVal stringValue As String)
        Dim subNode As XmlNode

        subNode = xmlState.CreateElement(name)
        subNode.InnerText = stringValue

        parentNode.AppendChild(subNode)
    End Sub

#Region "Compare"

    ''' <summary>
    ''' Returns False only when node is Nothing. A missing child still returns True with nodeFound
    ''' False and leaves allValuesMatch and reportString unchanged. The other three compare
    ''' functions follow the same contract. Date text that does not parse under the invariant
    ''' culture throws.
    ''' </summary>
    Function CompareValueToXML_Date(ByVal node As System.Xml.XmlNode, _
                                    ByVal name As String, _
                                    ByVal value As Date, _
                                    ByRef nodeFound As Boolean, _
                                    ByRef nodeValuesMatch As Boolean, _
                                    ByRef allValuesMatch As Boolean, _
                                    ByRef reportString As String, _
                                    ByVal reportStringLabel As String, _
                                    Optional ByVal compareDateOnly As Boolean = False) As Boolean

        Dim result As Boolean

        result = True
        nodeFound = False
        nodeValuesMatch = False

        If Not node Is Nothing Then
            Dim nodeChild As System.Xml.XmlNode
            Dim nodeValue As Date

            nodeChild = node(name)
            If Not nodeChild Is Nothing Then
                nodeFound = True
                nodeValue = Date.Parse(nodeChild.InnerText, Globalization.CultureInfo.InvariantCulture)
                ' With compareDateOnly, two values on the same day but at different times match.
                If compareDateOnly = False AndAlso nodeValue = value Then
                    nodeValuesMatch = True
                ElseIf compareDateOnly = True AndAlso nodeValue.Date = value.Date Then
                    nodeValuesMatch = True
                Else
                    allValuesMatch = False
                    If reportString <> "" Then
                        reportString = reportString + vbCrLf
                    End If
                    ' Report lines are joined with CRLF. The Date values are turned into text by
                    ' VB's string conversion, which follows the current culture.
                    reportString = reportString & reportStringLabel & ": " & name & " is " & value & ", server value is " & nodeValue
                End If
            End If
        Else
            result = False
        End If

        Return result
    End Function

    ''' <summary>
    ''' Both values are rounded and then tested for equality, which is not a tolerance check. For
    ''' example, 1.0000004 and 1.0000001 both round to 1 and match. But 1.0000006 and 1.0000004
    ''' round to 1.000001 and 1 and do not match, even though they are closer together.
    ''' </summary>
    Function CompareValueToXML_Double(ByVal node As System.Xml.XmlNode, _
                                      ByVal name As String, _
                                      ByVal value As Double, _
                                      ByRef nodeFound As Boolean, _
                                      ByRef nodeValuesMatch As Boolean, _
                                      ByRef allValuesMatch As Boolean, _
                                      ByRef reportString As String, _
                                      ByVal reportStringLabel As String, _
                                      Optional ByVal allowScaling As Double = 0, _
                                      Optional ByVal suppressReport As Boolean = False) As Boolean

        Dim result As Boolean

        result = True
        nodeFound = False
        nodeValuesMatch = False

        If Not node Is Nothing Then
            Dim nodeChild As System.Xml.XmlNode
            Dim nodeValue As Double

            nodeChild = node(name)
            If Not nodeChild Is Nothing Then
                nodeFound = True
                nodeValue = Double.Parse(nodeChild.InnerText, Globalization.CultureInfo.InvariantCulture)
                If Math.Round(nodeValue, COMPARE_DOUBLE_DECIMALS) = Math.Round(value, COMPARE_DOUBLE_DECIMALS) Then
                    nodeValuesMatch = True
                ElseIf allowScaling > 0 AndAlso Math.Round(nodeValue, COMPARE_DOUBLE_DECIMALS) = Math.Round(value / allowScaling, COMPARE_DOUBLE_DECIMALS) Then
                    nodeValuesMatch = True
                Else
                    allValuesMatch = False
                    ' suppressReport only hides the report line; allValuesMatch has already been
                    ' cleared.
                    If suppressReport = False Then
                        If reportString <> "" Then
                            reportString = reportString + vbCrLf
                        End If
                        ' The difference is the local value minus the server value, so a positive
                        ' number means the local value is larger.
                        reportString = reportString & reportStringLabel & ": " & name & " is " & Math.Round(value, COMPARE_DOUBLE_DECIMALS) & ", server value is " & Math.Round(nodeValue, COMPARE_DOUBLE_DECIMALS) & ", difference is " & Math.Round(value - nodeValue, COMPARE_DOUBLE_DECIMALS)
                    End If
                End If
            End If
        Else
            result = False
        End If

        Return result
    End Function

    Function CompareValueToXML_Integer(ByVal node As System.Xml.XmlNode, _
                                       ByVal name As String, _
                                       ByVal value As Integer, _
                                       ByRef nodeFound As Boolean, _
                                       ByRef nodeValuesMatch As Boolean, _
                                       ByRef allValuesMatch As Boolean, _
                                       ByRef reportString As String, _
                                       ByVal reportStringLabel As String) As Boolean

        Dim result As Boolean

        result = True
        nodeFound = False
        nodeValuesMatch = False

        If Not node Is Nothing Then
            Dim nodeChild As System.Xml.XmlNode
            Dim nodeValue As Integer

            nodeChild = node(name)
            If Not nodeChild Is Nothing Then
                nodeFound = True
                nodeValue = CInt(nodeChild.InnerText)
                If nodeValue = value Then
                    nodeValuesMatch = True
                Else
                    allValuesMatch = False
                    If reportString <> "" Then
                        reportString = reportString + vbCrLf
                    End If
                    reportString = reportString & reportStringLabel & ": " & name & " is " & value & ", server value is " & nodeValue
                End If
            End If
        Else
            result = False
        End If

        Return result
    End Function

    Function CompareValueToXML_String(ByVal node As System.Xml.XmlNode, _
                                      ByVal name As String, _
                                      ByVal value As String, _
                                      ByRef nodeFound As Boolean, _
                                      ByRef nodeValuesMatch As Boolean, _
                                      ByRef allValuesMatch As Boolean, _
                                      ByRef reportString As String, _
                                      ByVal reportStringLabel As String) As Boolean

        Dim result As Boolean

        result = True
        nodeFound = False
        nodeValuesMatch = False

        If Not node Is Nothing Then
            Dim nodeChild As System.Xml.XmlNode
            Dim nodeValue As String

            nodeChild = node(name)
            If Not nodeChild Is Nothing Then
                nodeFound = True
                nodeValue = nodeChild.InnerText
                ' VB's = on strings treats Nothing and "" as equal, so a Nothing value matches an
                ' empty element. Case handling follows the project's Option Compare setting.
                If nodeValue = value Then
                    nodeValuesMatch = True
                Else
                    allValuesMatch = False
                    If reportString <> "" Then
                        reportString = reportString + vbCrLf
                    End If
                    reportString = reportString & reportStringLabel & ": " & name & " is " & value & ", server value is " & nodeValue
                End If
            End If
        Else
            result = False
        End If

        Return result
    End Function

#End Region

End Module
