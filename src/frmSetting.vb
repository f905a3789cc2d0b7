''' <summary>
''' Loads Form1's chime and hotkey flags into the two check boxes. Button1 writes them back, syncs
''' the 整点报时 menu check, saves both through SaveMySetting and closes; closing any other way changes
''' nothing.
''' </summary>
Public Class frmSetting

    Private Sub frmSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '显示当前设置
        CheckBox1.Checked = Form1.bClockSound
        CheckBox2.Checked = Form1.bEnableHotkeys
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '确定：更新主窗体的设置和托盘菜单，并保存
        Form1.bClockSound = CheckBox1.Checked
        Form1.bEnableHotkeys = CheckBox2.Checked
        Form1.整点报时ToolStripMenuItem.Checked = Form1.bClockSound
        SaveMySetting(Form1.bClockSound, Form1.bEnableHotkeys)
        Me.Close()
    End Sub
End Class
