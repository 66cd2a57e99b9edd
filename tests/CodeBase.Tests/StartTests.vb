Imports System.Diagnostics
Imports System.IO
Imports System.Threading

' The real start: the program, run as the user runs it (mono CodeBase.exe on the test's display), sets
' itself up behind its checks and shows its main window with a new, untitled model or the model named
' on its command line.
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheMainWindow()
        ' The start makes the workspace the primary window, which names it in the title.
        Assert.True(RunUntilWindow("", " - Untitled (Workspace)"), "the main window was not shown")
    End Sub

    ' Opening a model: the program started with a model file on its command line reads it and
    ' shows its name in the main window's title; a file it cannot read leaves the model untitled.
    <Fact>
    Public Sub StartWithAModelOpensIt()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "CodeBaseOpen" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(folder)
        Dim model As String = Path.Combine(folder, "Two tanks.aro")
        File.Copy(Path.Combine(ProgramFolder(), "Data", "Two tanks.aro"), model, True)
        Try
            Assert.True(RunUntilWindow("""" & model & """", " - Two tanks.aro"), "the model was not opened")
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    Private Shared Function ProgramFolder() As String
        Return Path.GetDirectoryName(GetType(StartForm).Assembly.Location)
    End Function

    ' Runs mono CodeBase.exe with the arguments until a window whose name holds the text shows,
    ' the program ends or three minutes pass; then ends the program.
    Private Shared Function RunUntilWindow(ByVal arguments As String, ByVal nameEnd As String) As Boolean
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(ProgramFolder(), "CodeBase.exe") & """ " & arguments)
        info.WorkingDirectory = ProgramFolder()
        info.UseShellExecute = False
        ' Windows already on the display (the program other tests run in this process) do not count.
        Dim before As List(Of String) = Windows().Select(Function(w) w.Key).ToList()
        Dim program As Process = Process.Start(info)
        Try
            Dim shown As Boolean
            Dim until As Date = Now.AddSeconds(180)
            Do While Now < until AndAlso Not program.HasExited AndAlso Not shown
                ' This process keeps answering the display (its clipboard, which the started program asks for).
                Dim pause As Date = Now.AddSeconds(2)
                Do While Now < pause
                    Application.DoEvents()
                    Thread.Sleep(50)
                Loop
                shown = Windows().Any(Function(w) Not before.Contains(w.Key) AndAlso w.Value.Contains(nameEnd))
            Loop
            Assert.False(program.HasExited, "the program ended during its start")
            Return shown
        Finally
            If Not program.HasExited Then
                program.Kill()
                program.WaitForExit()
            End If
        End Try
    End Function

    ' The windows on the display (id and name), as the X server lists them.
    Private Shared Function Windows() As List(Of KeyValuePair(Of String, String))
        Dim info As New ProcessStartInfo("xwininfo", "-root -tree")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using p As Process = Process.Start(info)
            Dim text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text.Split(ControlChars.Lf).Where(Function(l) l.Contains("""")).Select(Function(l) New KeyValuePair(Of String, String)(l.Trim().Split(" "c)(0), l.Split(""""c)(1))).ToList()
        End Using
    End Function

End Class
