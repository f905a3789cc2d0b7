''' <summary>
''' Checks that the chime sounds when an hour turns, and that Button2 sounds only while the chime is
''' on. Each is judged by the sound file that Played inspects.
''' </summary>
Public Class SoundTests

    ' True once the sound-device stand-in has written more than a WAV header.
    Private Shared Function Played() As Boolean
        Dim sound As New FileInfo(Environment.GetEnvironmentVariable("EEEHELPER_SOUND"))
        Return sound.Exists AndAlso sound.Length > 44
    End Function

    <Fact>
    Public Sub ChimePlaysOnTheHour()
        SaveMySetting(True, False)
        App.Clear("EEEHELPER_SOUND")
        ' The program as the README starts it, from its own build folder with its own .exe.config.
        Dim program As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/bin/Debug/net48/EeeHelper.exe"))
        ' faketime starts the clock a few seconds before an hour turns, so the chime should fall
        ' within the ten seconds that Eventually waits. The monotonic clock is left real.
        Dim start As New ProcessStartInfo("faketime", """2026-12-15 13:59:57"" mono """ & program & """") With {.UseShellExecute = False}
        start.EnvironmentVariables("FAKETIME_DONT_FAKE_MONOTONIC") = "1"
        Using running As Process = Process.Start(start)
            Dim chimed As Boolean = App.Eventually(AddressOf Played)
            ' The process is killed before asserting, so a failed wait does not leave it running.
            If Not running.HasExited Then running.Kill()
            Assert.True(chimed)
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
                       ' With the chime off, Button2 writes nothing; once this click turns the
                       ' chime on, the same Button2 click must play.
                       app.Form.整点报时ToolStripMenuItem.PerformClick()
                       app.Form.Button2.PerformClick()
                       Assert.True(Played())
                   End Sub)
        End Using
    End Sub
End Class
