' Example host: does Excel's part in loading the add-in and no more. It creates the add-in
' module as Excel does, hands it the Excel stand-in as its host application, prints the command
' bar and ribbon tab it finds, and clicks the button named on the command line:
'   NSForExcel.exe [commandbar|ribbon <caption>]
Imports AddinExpress.MSO

Module Host

    Sub Main(ByVal args() As String)
        Dim addin As ADXAddinModule = CreateObject("NSForExcel.AddinModule")
        addin.OnConnection(CreateObject("Excel.Application"))
        Dim buttons As New List(Of Object)
        For Each component In addin.GetContainer().Components
            If TypeOf component Is ADXCommandBar Then
                Console.WriteLine("Command bar " & component.CommandBarName)
                Show(component.Controls, "  ", buttons)
            ElseIf TypeOf component Is ADXRibbonTab Then
                Console.WriteLine("Ribbon tab " & component.Caption)
                Show(component.Controls, "  ", buttons)
            End If
        Next
        If args.Length < 2 Then Return
        Dim onRibbon = args(0).Equals("ribbon", StringComparison.OrdinalIgnoreCase)
        Dim caption = String.Join(" ", args.Skip(1))
        For Each button In buttons
            If TypeOf button Is ADXRibbonButton = onRibbon AndAlso button.Caption = caption Then
                Console.WriteLine("Click " & args(0) & " button """ & caption & """")
                button.PerformClick()
                Return
            End If
        Next
        Console.WriteLine("No " & args(0) & " button is captioned """ & caption & """: nothing was run.")
    End Sub

    ' Prints the captions of the controls and of those they hold, and collects the buttons.
    Private Sub Show(ByVal controls As IEnumerable, ByVal indent As String, ByVal buttons As List(Of Object))
        For Each control In controls
            If TypeOf control Is ADXRibbonMenuSeparator Then
                Console.WriteLine(indent & "-----")
            ElseIf TypeOf control Is ADXCommandBarButton OrElse TypeOf control Is ADXRibbonButton Then
                Console.WriteLine(indent & control.Caption)
                buttons.Add(control)
            Else
                Console.WriteLine(indent & control.Caption)
                Show(control.Controls, indent & "  ", buttons)
            End If
        Next
    End Sub

End Module
