Imports WelbeRa
Imports WelbeRa.clsNDLicensing_Enums
Imports Xunit

Public Class LicensingTests

    ''' <summary>
    ''' Reaches the evaluation store and the last known server time, as the access-code path and
    ''' the server time lookup write them.
    ''' </summary>
    Friend Class EvaluationLicensing
        Inherits clsNDLicensing

        Public Sub SetEvaluationStart(start As Date)
            SetEvaluationStartTime(RalmeLio.CaldeNex, "", start)
        End Sub

        Public Shared Sub SetLastServerTime(serverTime As Date)
            Dim root = clsNDRegistry.HKeyFromEnum(REGISTRY_KEY_EVALUATION)
            SetSecureTime(root, REGISTRY_SUBKEY_EVALUATION, REGISTRY_SUBKEY_EVALUATION_LASTSERVER_SERVERTIME, serverTime)
            SetSecureTime(root, REGISTRY_SUBKEY_EVALUATION, REGISTRY_SUBKEY_EVALUATION_LASTSERVER_LOCALTIME, Now)
        End Sub
    End Class

    Private Shared Function Registered() As clsNDLicensing
        Dim licensing As New clsNDLicensing()
        Dim info As New clsNDLicensing_Registration With {.Email = "pat@example.com", .ServerPassword = "pw", .ServerPasswordConfirmed = True}
        Assert.True(licensing.SetRegistrationInformation(info))
        Return New clsNDLicensing()
    End Function

    <Fact>
    Public Sub ActivationLevelFromLicenseFiles()
        Using New LauncherState()
            Dim message As String = ""

            Assert.Equal(NDProductLevel.Unset, Registered().GetProductActivationLevel(RalmeLio.CaldeNex, #12/30/1899#, "", message))
            Assert.Equal("", message)

            LauncherState.WriteLicenseFile("5488_123.lfx")
            Assert.Equal(NDProductLevel.Invalid, Registered().GetProductActivationLevel(RalmeLio.CaldeNex, #12/30/1899#, "", message))
            Assert.Contains("License #123 for Product #5488 could not be loaded", message)

            IO.File.Delete(IO.Path.Combine(LauncherState.LicenseFolder, "5488_123.lfx"))
            LauncherState.WriteLicenseFile("9999_1.lfx")
            Assert.Equal(NDProductLevel.Invalid, Registered().GetProductActivationLevel(RalmeLio.CaldeNex, #12/30/1899#, "", message))
            Assert.Equal("Unexpected license file '9999_1.lfx'", message)
        End Using
    End Sub

    <Fact>
    Public Sub LicenseFilesAreNotReadWithoutAConfirmedRegistration()
        Using New LauncherState()
            LauncherState.WriteLicenseFile("5488_123.lfx")
            Dim message As String = ""
            Assert.Equal(NDProductLevel.Unset, New clsNDLicensing().GetProductActivationLevel(RalmeLio.CaldeNex, #12/30/1899#, "", message))
            Assert.Equal("", message)
        End Using
    End Sub

    <Fact>
    Public Sub EvaluationStateIsReadBackFromTheRegistry()
        Using New LauncherState()
            Dim licensing As New EvaluationLicensing()
            Assert.False(licensing.HaveRequestedEvaluation(RalmeLio.CaldeNex))

            ' Requested but not started: no days are counted and the product stays unset.
            licensing.SetEvaluationStart(#1/1/1890#)
            licensing = New EvaluationLicensing()
            Assert.True(licensing.HaveRequestedEvaluation(RalmeLio.CaldeNex))
            Assert.Equal(-1, licensing.EvaluationDaysRemaining(RalmeLio.CaldeNex))
            Assert.Equal(NDProductLevel.Unset, licensing.GetProductActivationLevel(RalmeLio.CaldeNex))

            ' Started three days ago: the server refuses its time, and with no earlier server time
            ' to go by the days left can't be counted, so the evaluation counts as expired.
            licensing.SetEvaluationStart(Now.AddDays(-3))
            licensing = New EvaluationLicensing()
            Assert.Equal(0, licensing.EvaluationDaysRemaining(RalmeLio.CaldeNex))
            Assert.Equal(NDProductLevel.EvaluationExpired, licensing.GetProductActivationLevel(RalmeLio.CaldeNex))

            ' With a server time seen earlier, the local clock stands in for it.
            EvaluationLicensing.SetLastServerTime(Now)
            licensing = New EvaluationLicensing()
            Assert.Equal(11, licensing.EvaluationDaysRemaining(RalmeLio.CaldeNex))
            Assert.Equal(NDProductLevel.Evaluation, licensing.GetProductActivationLevel(RalmeLio.CaldeNex))

            Assert.True(licensing.ClearEvaluation(RalmeLio.CaldeNex))
            Assert.False(licensing.HaveRequestedEvaluation(RalmeLio.CaldeNex))
        End Using
    End Sub

    <Fact>
    Public Sub ActivationLevelIsCachedUntilCleared()
        Using New LauncherState()
            EvaluationLicensing.SetLastServerTime(Now)
            Dim licensing As New EvaluationLicensing()
            licensing.SetEvaluationStart(Now.AddDays(-3))
            Assert.Equal(NDProductLevel.Evaluation, licensing.GetProductActivationLevel(RalmeLio.CaldeNex))

            licensing.SetEvaluationStart(Now.AddDays(-20))
            Assert.Equal(NDProductLevel.Evaluation, licensing.GetProductActivationLevel(RalmeLio.CaldeNex))

            licensing.ClearActivationLevelCache()
            Assert.Equal(NDProductLevel.EvaluationExpired, licensing.GetProductActivationLevel(RalmeLio.CaldeNex))
        End Using
    End Sub

    <Fact>
    Public Sub LicenseFileNames()
        Assert.Equal(123, clsNDLicensing_Configuration.ExtractLicenseIDFromLicenseFileName("5488_123.lfx"))
        Assert.Equal(SOLOProductID.CaldeNex, clsNDLicensing_Configuration.ExtractSoloProductIDFromLicenseFileName("5488_123.lfx"))
        Assert.Equal(SOLOProductID.Unset, clsNDLicensing_Configuration.ExtractSoloProductIDFromLicenseFileName("9999_1.lfx"))
        Assert.Equal(0, clsNDLicensing_Configuration.ExtractLicenseIDFromLicenseFileName("5512_x.lfx"))
        Assert.Equal(SOLOProductID.Infinity, clsNDLicensing_Configuration.ExtractSoloProductIDFromLicenseFileName("5512_x.lfx"))
        Assert.Equal(0, clsNDLicensing_Configuration.ExtractLicenseIDFromLicenseFileName("license.lfx"))
        Assert.Equal(SOLOProductID.Unset, clsNDLicensing_Configuration.ExtractSoloProductIDFromLicenseFileName("license.lfx"))

        Dim path = New clsNDLicensing_Configuration(SOLOProductID.Infinity2, False).LicenseFilePath(42)
        Assert.Equal(IO.Path.Combine(clsNDLicensing_Configuration.LicenseDirectory, "5800_42.lfx"), path)
        Assert.Equal(42, clsNDLicensing_Configuration.ExtractLicenseIDFromLicenseFileName(IO.Path.GetFileName(path)))
    End Sub

End Class
