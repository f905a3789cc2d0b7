''' <summary>
''' Checks that the program registers three hotkeys at start, and that each hotkey sends a volume
''' command only while bEnableHotkeys is set. It also checks that exiting unregisters all three,
''' reading each call from the log file named by USER32_LOG.
''' </summary>
Public Class HotkeyTests

    ' Delivers WM_HOTKEY to Form1's WndProc, as Windows does when a registered hotkey is pressed.
    Private Shared Sub PressHotkey(ByVal form As Form1, ByVal id As Integer)
        Dim message As Message = Message.Create(form.Handle, Form1.WM_HOTKEY, New IntPtr(id), IntPtr.Zero)
        ' WndProc is not public, so it is reached through reflection. The call runs on whichever
        ' thread calls PressHotkey, which is why callers wrap it in app.Ui.
        GetType(Form1).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, New Object() {message})
    End Sub

    <Fact>
    Public Sub HotkeysSendVolumeCommandsOnlyWhenEnabled()
        SaveMySetting(False, True)
        App.Clear("USER32_LOG")
        Using app As New App()
            Assert.Contains("RegisterHotKey id=0 modifiers=2 key=120", App.StandInLines())
            Assert.Contains("RegisterHotKey id=1 modifiers=2 key=121", App.StandInLines())
            Assert.Contains("RegisterHotKey id=2 modifiers=2 key=122", App.StandInLines())
            ' Clearing here leaves only the lines that the presses write. The fourth press comes
            ' after bEnableHotkeys is cleared, so it must add nothing to the three expected lines.
            App.Clear("USER32_LOG")
            app.Ui(Sub()
                       PressHotkey(app.Form, 0)
                       PressHotkey(app.Form, 1)
                       PressHotkey(app.Form, 2)
                       app.Form.bEnableHotkeys = False
                       PressHotkey(app.Form, 0)
                   End Sub)
            Assert.Equal(New String() {"SendMessageA WM_APPCOMMAND volume down", "SendMessageA WM_APPCOMMAND volume up", "SendMessageA WM_APPCOMMAND mute"}, App.StandInLines())
        End Using
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgramAndUnregistersTheHotkeys()
        Using app As New App()
            App.Clear("USER32_LOG")
            app.Ui(Sub() app.Form.退出ToolStripMenuItem.PerformClick())
            Assert.True(app.Ended())
            Assert.Equal(New String() {"UnregisterHotKey id=0", "UnregisterHotKey id=1", "UnregisterHotKey id=2"}, App.StandInLines())
        End Using
    End Sub
End Class
