Imports System.Diagnostics
Imports System.IO
Imports Xunit

' Starts the built program as users do; the share path lands on /fileserver.example/ under MONO_IOMAP=all.
Public Class AccessLogTests
    Implements IDisposable

    Private ReadOnly share As String = "/fileserver.example/Exact/sp_tool_open/sp_tool_data/"
    Private ReadOnly logFile As String = share & "Exact_access.txt"

    Public Sub New()
        ' xUnit builds a new instance for each test, so clearing here means every test starts
        ' without a leftover share tree.
        Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deletes recursively, removing the log file and any directory a test created in its
        ' place.
        If Directory.Exists("/fileserver.example") Then Directory.Delete("/fileserver.example", True)
    End Sub

    Private Function Start() As String
        Dim info As New ProcessStartInfo("mono", _
            Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DirectCode.exe"))
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        ' A fixed machine name makes the start of each log line predictable for the assertion
        ' below.
        info.EnvironmentVariables("ComputerName") = "testpc"
        Using p As Process = Process.Start(info)
            ' Reads all output before waiting, so a full output pipe cannot block the child while
            ' the test waits for it to exit.
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            ' A crash or nonzero exit fails the test even when the output looks right.
            Assert.Equal(0, p.ExitCode)
            Return output
        End Using
    End Function

    <Fact>
    Public Sub EachStartAppendsOneLine()
        Directory.CreateDirectory(share)
        Start()
        Start()
        Dim lines As String() = File.ReadAllLines(logFile)
        ' Two starts giving two lines shows that the log is appended to, not overwritten.
        Assert.Equal(2, lines.Length)
        Assert.All(lines, Sub(l) Assert.StartsWith("testpc,Exact, Ver. 1.0.0.0,", l))
    End Sub

    <Fact>
    Public Sub MissingShareWritesNothing()
        ' Without the share, the program prints nothing and must not create the folders itself.
        Assert.Equal("", Start())
        Assert.False(Directory.Exists("/fileserver.example"))
    End Sub

    <Fact>
    Public Sub FailedWritePrintsErrLine()
        ' A directory at the log file's path makes the write fail.
        Directory.CreateDirectory(logFile)
        Assert.Contains("err!", Start())
    End Sub
End Class
