' Example host: does Excel's part in loading the add-in and no more. It creates the add-in
' module as Excel does, hands it the Excel stand-in as its host application, prints the command
' bar and ribbon tab it finds, and clicks the button named on the command line by its caption or
' its path, the captions of the controls that hold it and its own joined with " / ", whole or its end:
'   NSForExcel.exe [commandbar|ribbon <caption or path>]
Imports AddinExpress.MSO

Module Host

    Sub Main(ByVal args() As String)
        Dim addin As ADXAddinModule = CreateObject("NSForExcel.AddinModule")
        addin.OnConnection(CreateObject("Excel.Application"))
        Dim buttons As New List(Of KeyValuePair(Of String, Object))
        For Each component In addin.GetContainer().Components
            If TypeOf component Is ADXCommandBar Then
                Console.WriteLine("Command bar " & component.CommandBarName)
                Show(component.Controls, "  ", "", buttons)
            ElseIf TypeOf component Is ADXRibbonTab Then
                Console.WriteLine("Ribbon tab " & component.Caption)
                Show(component.Controls, "  ", "", buttons)
            End If
        Next
        If args.Length < 2 Then Return
        Dim onRibbon = args(0).Equals("ribbon", StringComparison.OrdinalIgnoreCase)
        Dim caption = String.Join(" ", args.Skip(1))
        For Each button In buttons
            If TypeOf button.Value Is ADXRibbonButton = onRibbon AndAlso button.Key.EndsWith(" / " & caption) Then
                Console.WriteLine("Click " & args(0) & " button """ & caption & """")
                button.Value.PerformClick()
                Return
            End If
        Next
        Console.WriteLine("No " & args(0) & " button is captioned """ & caption & """: nothing was run.")
    End Sub

    ' Prints the captions of the controls and of those they hold, and collects the buttons by path.
    Private Sub Show(ByVal controls As IEnumerable, ByVal indent As String, ByVal path As String, ByVal buttons As List(Of KeyValuePair(Of String, Object)))
        For Each control In controls
            If TypeOf control Is ADXRibbonMenuSeparator Then
                Console.WriteLine(indent & "-----")
            ElseIf TypeOf control Is ADXCommandBarButton OrElse TypeOf control Is ADXRibbonButton Then
                Console.WriteLine(indent & control.Caption)
                buttons.Add(New KeyValuePair(Of String, Object)(path & " / " & control.Caption, control))
            Else
                Console.WriteLine(indent & control.Caption)
                Show(control.Controls, indent & "  ", path & " / " & control.Caption, buttons)
            End If
        Next
    End Sub

End Module
