Imports System.IO
Imports System.Threading

''' <summary>
''' The browser stand-in (stubs/Browser/rundll32) on PATH, and the addresses it was asked to open.
''' </summary>
Friend Module BrowserLog

    Private ReadOnly LogFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".config", "Browser", "opened.txt")

    ''' <summary>Puts the stand-in first on PATH and starts an empty log.</summary>
    Public Sub StartBrowserLog()
        Dim root = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(root, "stubs", "Browser"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        End While
        Dim folder = Path.Combine(root, "stubs", "Browser")
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(folder & ":") Then
            Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        File.Delete(LogFile)
    End Sub

    ''' <summary>The addresses opened since the log was started, once there is one.</summary>
    Public Function OpenedAddresses() As String()
        Dim deadline = Now.AddSeconds(10)
        While Not File.Exists(LogFile) AndAlso Now < deadline
            Thread.Sleep(50)
        End While
        Return If(File.Exists(LogFile), File.ReadAllLines(LogFile), New String() {})
    End Function

End Module
