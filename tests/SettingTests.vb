''' <summary>
''' Checks that the chime and hotkey settings survive a restart, and that the options dialog changes
''' Form1 and the store only on OK. Each test saves known values with SaveMySetting before starting
''' App. It then reads the store with GetMySetting after the Using block has ended the program.
''' </summary>
Public Class SettingTests

    <Fact>
    Public Sub ChimeToggleIsSavedAndReadAtTheNextStart()
        ' An entry that was never written reads as False, the default that GetMySetting passes.
        Assert.False(GetMySetting("NeverSaved"))
        SaveMySetting(False, True)
        Using app As New App()
            app.Ui(Sub()
                       Assert.False(app.Form.整点报时ToolStripMenuItem.Checked)
                       ' The flipped flag must reach the store by the time the program ends, since
                       ' the checks after this Using block read the store.
                       app.Form.整点报时ToolStripMenuItem.PerformClick()
                       Assert.True(app.Form.整点报时ToolStripMenuItem.Checked)
                       Assert.True(app.Form.bClockSound)
                   End Sub)
        End Using
        Assert.True(GetMySetting("ClockSound"))
        Assert.True(GetMySetting("EnableHotkeys"))
        ' A second App reads the saved values at start, so both flags and the menu check must come
        ' back set.
        Using app As New App()
            app.Ui(Sub()
                       Assert.True(app.Form.整点报时ToolStripMenuItem.Checked)
                       Assert.True(app.Form.bClockSound)
                       Assert.True(app.Form.bEnableHotkeys)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsOkAppliesAndSavesBothSettings()
        SaveMySetting(True, False)
        Using app As New App()
            app.Ui(Sub()
                       app.Form.选项ToolStripMenuItem.PerformClick()
                       ' This is the default instance from My.Forms, which the test expects
                       ' 选项ToolStripMenuItem to have shown.
                       Dim dialog As frmSetting = EeeHelper.My.Forms.frmSetting
                       Assert.True(dialog.Visible)
                       Assert.True(dialog.CheckBox1.Checked)
                       Assert.False(dialog.CheckBox2.Checked)
                       dialog.CheckBox1.Checked = False
                       dialog.CheckBox2.Checked = True
                       dialog.Button1.PerformClick()
                       Assert.False(dialog.Visible)
                       Assert.False(app.Form.bClockSound)
                       Assert.True(app.Form.bEnableHotkeys)
                       Assert.False(app.Form.整点报时ToolStripMenuItem.Checked)
                   End Sub)
        End Using
        Assert.False(GetMySetting("ClockSound"))
        Assert.True(GetMySetting("EnableHotkeys"))
    End Sub

    <Fact>
    Public Sub OptionsClosedWithoutOkChangeNothingAndOpenAgain()
        SaveMySetting(True, False)
        Using app As New App()
            app.Ui(Sub()
                       app.Form.选项ToolStripMenuItem.PerformClick()
                       Dim dialog As frmSetting = EeeHelper.My.Forms.frmSetting
                       dialog.CheckBox1.Checked = False
                       dialog.CheckBox2.Checked = True
                       ' Closing without Button1 must leave Form1's flags as loaded. The next 选项
                       ' click must then show the saved values, not the edited check boxes.
                       dialog.Close()
                       Assert.True(app.Form.bClockSound)
                       Assert.False(app.Form.bEnableHotkeys)

                       app.Form.选项ToolStripMenuItem.PerformClick()
                       dialog = EeeHelper.My.Forms.frmSetting
                       Assert.True(dialog.Visible)
                       Assert.True(dialog.CheckBox1.Checked)
                       Assert.False(dialog.CheckBox2.Checked)
                       dialog.Close()
                   End Sub)
        End Using
        Assert.True(GetMySetting("ClockSound"))
        Assert.False(GetMySetting("EnableHotkeys"))
    End Sub
End Class
