''' <summary>
''' Checks that Form1 starts at the expected Left, out of the taskbar and shown in the tray. It also
''' checks that 显示主窗口 shows Form1 centred on the primary screen until Button1 hides it.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartsHiddenInTheTray()
        Using app As New App()
            app.Ui(Sub()
                       Assert.Equal(-100000, app.Form.Left)
                       Assert.False(app.Form.ShowInTaskbar)
                       Assert.True(app.Form.NotifyIcon1.Visible)
                       Assert.Equal("EeeHelper", app.Form.NotifyIcon1.Text)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub DebugWindowShowsCentredAndHides()
        Using app As New App()
            Dim form As Form1 = app.Form
            app.Ui(Sub()
                       form.显示主窗口ToolStripMenuItem.PerformClick()
                       Assert.True(form.Visible)
                       Assert.True(form.ShowInTaskbar)
                       ' The expected centre is half the leftover width, rounded by CInt to the
                       ' even integer on a tie. For example, 1920 - 301 = 1619 gives 809.5, which
                       ' rounds to 810.
                       Assert.Equal(CInt((Screen.PrimaryScreen.Bounds.Width - form.Width) / 2), form.Left)
                       Assert.Equal(CInt((Screen.PrimaryScreen.Bounds.Height - form.Height) / 2), form.Top)
                       form.Button1.PerformClick()
                       Assert.False(form.Visible)
                   End Sub)
        End Using
    End Sub
End Class
