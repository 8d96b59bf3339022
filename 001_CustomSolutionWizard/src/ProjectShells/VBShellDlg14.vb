' Trains the network on the input and desired data and tests it on the input data.
Public Class VBShellDlg

    Private network As IntPtr

    Private Sub VBShellDlg_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        TrainButton.Enabled = Not RECALL_ONLY_NETWORK
        Dim code = createNetwork(network, If(RECALL_ONLY_NETWORK, NS_RECALL_NETWORK, NS_LEARNING_NETWORK), Nothing)
        If code = 0 Then code = loadWeights(network, WEIGHTS_PATH_NAME)
        OutputBox.Text = If(code = 0, "Network loaded from " & WEIGHTS_PATH_NAME, "Network error " & code)
    End Sub

    Private Sub TrainButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TrainButton.Click
        Dim code = train(network, NUMBER_OF_EPOCHS, NUMBER_OF_EXEMPLARS, ReadData(INPUT_FILE_NAME), ReadData(DESIRED_FILE_NAME), 0, Nothing, Nothing)
        If code = 0 Then code = saveWeights(network, WEIGHTS_PATH_NAME)
        OutputBox.Text = If(code = 0, "Trained " & NUMBER_OF_EPOCHS & " epochs; best weights in " & BEST_WEIGHTS_PATH_NAME, "Network error " & code)
    End Sub

    Private Sub TestButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TestButton.Click
        Dim inputs, outputs As Integer
        getInputOutputInfo(network, inputs, outputs)
        Dim output(NUMBER_OF_EXEMPLARS * outputs - 1) As Double
        Dim code = getResponse(network, NUMBER_OF_EXEMPLARS, ReadData(INPUT_FILE_NAME), output)
        If code <> 0 Then
            OutputBox.Text = "Network error " & code
            Exit Sub
        End If
        OutputBox.Clear()
        For exemplar = 0 To NUMBER_OF_EXEMPLARS - 1
            OutputBox.AppendText(String.Join(vbTab, output.Skip(exemplar * outputs).Take(outputs)) & vbCrLf)
        Next
    End Sub

    Private Sub VBShellDlg_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        If network <> IntPtr.Zero Then destroyNetwork(network)
    End Sub

End Class
