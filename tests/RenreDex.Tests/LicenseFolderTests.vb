Imports System.IO
Imports System.Windows.Forms
Imports RenreDex
Imports Xunit

Public Class LicenseFolderTests

    Private Shared Function StubsPath(name As String) As String
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(dir.FullName, "stubs"))
            dir = dir.Parent
        End While
        Return Path.Combine(dir.FullName, "stubs", name)
    End Function

    <Fact>
    Public Sub StartCreatesTheLicenseFolderGrantsItAndCloses()
        Dim licensePath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "GallaVan", "Licenses")
        ' Other test projects keep licence files there: take the grant away instead of the folder.
        If Directory.Exists(licensePath) Then Process.Start("chmod", "755 """ & licensePath & """").WaitForExit()
        Dim oldPath = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", StubsPath("icacls") & Path.PathSeparator & oldPath)
        Try
            Dim form As New frmLicenseFolderCreator()
            form.Show()
            Application.DoEvents()
            Assert.True(Directory.Exists(licensePath))
            Assert.True(form.IsDisposed)
            If Path.DirectorySeparatorChar = "/"c Then
                Dim stat = Process.Start(New ProcessStartInfo("stat", "-c %A """ & licensePath & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Assert.Equal("drwxrwxrwx", stat.StandardOutput.ReadToEnd().Trim())
            End If
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
    End Sub

    <Fact>
    Public Sub FolderExistsRules()
        Dim form As New frmLicenseFolderCreator()
        Dim root = Path.Combine(Path.GetTempPath(), "renredex-" & Guid.NewGuid().ToString("N"))
        Dim nested = Path.Combine(root, "a", "b")
        Assert.False(form.FileSystem_FolderExists(""))
        Assert.False(form.FileSystem_FolderExists(nested))
        Assert.True(form.FileSystem_FolderExists(nested & Path.DirectorySeparatorChar, True))
        Assert.True(Directory.Exists(nested))
        Assert.True(form.FileSystem_FolderExists(root & Path.DirectorySeparatorChar))
        Directory.Delete(root, True)
    End Sub

    <Fact>
    Public Sub ExecuteCommandReportsAFailingExitCode()
        Dim form As New frmLicenseFolderCreator()
        Dim message As String = "old"
        Assert.True(form.FileSystem_ExecuteCommand(StubsPath("icacls/icacls"), "x /grant y", message))
        Assert.Equal("", message)
        Assert.False(form.FileSystem_ExecuteCommand(StubsPath("icacls/icacls"), "x /grant y", message, False, True))
        Assert.Contains("RC=87", message)
        Assert.False(form.FileSystem_ExecuteCommand("no-such-program-here", "", message))
        Assert.StartsWith("Exception executing", message)
    End Sub

End Class
