Public Class SoundTests

    ' True once the sound-device stand-in has written more than a WAV header.
    Private Shared Function Played() As Boolean
        Dim sound As New FileInfo(Environment.GetEnvironmentVariable("EEEHELPER_SOUND"))
        Return sound.Exists AndAlso sound.Length > 44
    End Function

    <Fact>
    Public Sub ChimePlaysOnceOnTheHour()
        SaveMySetting(True, False)
        App.Clear("EEEHELPER_SOUND")
        App.Clear("USER32_LOG")
        ' The program as the README starts it, from its own build folder with its own .exe.config.
        Dim program As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/bin/Debug/net48/EeeHelper.exe"))
        ' libfaketime gives the program the time that this file holds: a running clock until it has
        ' started, then one that stands where the test sets it, so the 800 ms timer ticks at 14:00:00
        ' and again at 14:00:00.9.
        Dim sound As String = Environment.GetEnvironmentVariable("EEEHELPER_SOUND")
        Dim clock As String = Path.Combine(Path.GetDirectoryName(sound), "clock")
        Dim setClock As Action(Of String) = Sub(time)
                                                File.WriteAllText(clock & ".new", time)
                                                File.Replace(clock & ".new", clock, Nothing)
                                            End Sub
        File.WriteAllText(clock, "@2026-12-15 13:30:00")
        Dim start As New ProcessStartInfo("mono", """" & program & """") With {.UseShellExecute = False}
        start.EnvironmentVariables("LD_PRELOAD") = "/usr/$LIB/faketime/libfaketime.so.1"
        start.EnvironmentVariables("FAKETIME_TIMESTAMP_FILE") = clock
        start.EnvironmentVariables("FAKETIME_NO_CACHE") = "1"
        start.EnvironmentVariables("FAKETIME_DONT_FAKE_MONOTONIC") = "1"
        Using running As Process = Process.Start(start)
            ' Form1_Load registers the hotkeys once the timer has started.
            Dim started As Boolean = App.Eventually(Function() App.StandInLines().Length > 0)
            setClock("2026-12-15 14:00:00")
            Dim chimed As Boolean = App.Eventually(AddressOf Played)
            setClock("2026-12-15 14:00:00.9")
            Thread.Sleep(2000)
            ' The sound stand-in writes each further play to a numbered file beside the first.
            Dim plays As Integer = Directory.GetFiles(Path.GetDirectoryName(sound), Path.GetFileName(sound) & "*").Length
            If Not running.HasExited Then running.Kill()
            Assert.True(started)
            Assert.True(chimed)
            Assert.Equal(1, plays)
        End Using
    End Sub

    <Fact>
    Public Sub TestSoundPlaysOnlyWithTheChimeOn()
        SaveMySetting(False, False)
        App.Clear("EEEHELPER_SOUND")
        Using app As New App()
            app.Ui(Sub()
                       app.Form.显示主窗口ToolStripMenuItem.PerformClick()
                       app.Form.Button2.PerformClick()
                       Assert.False(Played())
                       app.Form.整点报时ToolStripMenuItem.PerformClick()
                       app.Form.Button2.PerformClick()
                       Assert.True(Played())
                   End Sub)
        End Using
    End Sub
End Class
