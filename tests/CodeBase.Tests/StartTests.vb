Imports System.Diagnostics
Imports System.IO
Imports System.Threading

' The real start: the program, run as the user runs it (mono CodeBase.exe on the test's display), sets
' itself up behind its checks and shows its main window with a new, untitled model.
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheMainWindow()
        Dim dir As String = Path.GetDirectoryName(GetType(StartForm).Assembly.Location)
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(dir, "CodeBase.exe") & """")
        info.WorkingDirectory = dir
        info.UseShellExecute = False
        Dim program As Process = Process.Start(info)
        Try
            Dim shown As Boolean
            Dim until As Date = Now.AddSeconds(180)
            Do While Now < until AndAlso Not program.HasExited AndAlso Not shown
                Thread.Sleep(2000)
                shown = WindowNames().Any(Function(n) n.EndsWith(" - Untitled"))
            Loop
            Assert.False(program.HasExited, "the program ended during its start")
            Assert.True(shown, "the main window was not shown")
        Finally
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub

    ' The names of the windows on the display, as the X server lists them.
    Private Shared Function WindowNames() As List(Of String)
        Dim info As New ProcessStartInfo("xwininfo", "-root -tree")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using p As Process = Process.Start(info)
            Dim text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text.Split(ControlChars.Lf).Where(Function(l) l.Contains("""")).Select(Function(l) l.Split(""""c)(1)).ToList()
        End Using
    End Function

End Class
