Imports System.Drawing
Imports System.Threading
Imports System.Windows.Forms
Imports WelbeRa
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class WelcomeScreenTests

    <Fact>
    Public Sub StartShowsAnUnregisteredProductWithTheLaunchTilesDisabledAndCloses()
        Using New LauncherState(True)
            Dim form As New frmWelcomeScreen()
            form.Show()
            ' The first refresh runs on the first tick of the form's timer after Load.
            Dim deadline = Now.AddSeconds(20)
            While form.lblManageRegistration.Text <> "Register for Free Trial" AndAlso Now < deadline
                Application.DoEvents()
                Thread.Sleep(20)
            End While

            Assert.Equal("This Product is Unregistered", form.lblRegistrationHeader.Text)
            Assert.Equal("Register for Free Trial", form.lblManageRegistration.Text)
            Assert.Equal("Activate Purchase", form.lblManageLicenses.Text)
            Assert.Equal("7.0.0", form.lblCurVerNum.Text)
            Assert.False(form.btnNS4XL.Enabled)
            Assert.False(form.btnCaldeNex.Enabled)
            Assert.False(form.btnNeuralExpert.Enabled)
            Assert.False(form.btnNeuralBuilder.Enabled)
            Assert.True(form.btnInfinity.Enabled)
            ' The first-run check ran the host stand-in beside the launcher and recorded it.
            Assert.Equal("1", Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\GallaVan, Inc.\UserOptions", "NSInitialLaunch", ""))
            Assert.NotEqual(Color.Red, form.lblStatus.ForeColor)

            ' Closing logs the failed prospect, which the server refuses; the form closes anyway.
            form.Close()
            Assert.True(form.IsDisposed)
        End Using
    End Sub

End Class
