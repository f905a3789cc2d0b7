''' <summary>
''' Presses Num Lock and Caps Lock with xdotool, then waits for the tray icon to step through the
''' four lock-state icons and come back to the first.
''' </summary>
Public Class LockTests

    Private Shared Function Colour(ByVal icon As Drawing.Icon) As Drawing.Color
        ' Icons are told apart by the colour of this one pixel alone, so two resources that share
        ' it there would pass for each other.
        Return icon.ToBitmap().GetPixel(8, 8)
    End Function

    Private Shared Sub PressKey(ByVal key As String)
        Process.Start("xdotool", "key " & key).WaitForExit()
    End Sub

    <Fact>
    Public Sub TrayIconFollowsCapsLockAndNumLock()
        Using app As New App()
            Dim shows = Function(icon As Drawing.Icon) App.Eventually(Function()
                                                                          Dim same As Boolean
                                                                          ' The icon is read on the UI thread through app.Ui.
                                                                          ' A missing icon counts as no match instead of
                                                                          ' throwing.
                                                                          app.Ui(Sub() same = app.Form.NotifyIcon1.Icon IsNot Nothing AndAlso Colour(app.Form.NotifyIcon1.Icon) = Colour(icon))
                                                                          Return same
                                                                      End Function)
            Assert.True(shows(EeeHelper.My.Resources.AcNc))
            PressKey("Num_Lock")
            Assert.True(shows(EeeHelper.My.Resources.AcNo))
            PressKey("Caps_Lock")
            Assert.True(shows(EeeHelper.My.Resources.AoNo))
            PressKey("Num_Lock")
            Assert.True(shows(EeeHelper.My.Resources.AoNc))
            PressKey("Caps_Lock")
            Assert.True(shows(EeeHelper.My.Resources.AcNc))
        End Using
    End Sub
End Class
