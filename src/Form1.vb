' Runs as a hidden tray utility: a notify icon whose image tracks the Caps Lock and Num Lock
' states, a tray menu that lists the machine's power schemes from the registry and switches
' between them through powercfg, an optional on-the-hour balloon and sound, and Ctrl+F9/F10/F11
' volume keys. Form1_Load sets the shared state in a fixed order: it reads the user settings,
' builds PowerActiveValue from the registry, calls GetPowerList, which needs that value to tick
' the active scheme, and then registers the hotkeys. Hotkey presses arrive in WndProc, which acts
' on them only while bEnableHotkeys is set. Each scheme menu click runs its stored command,
' records it as active and rebuilds the menu.
Imports Microsoft.Win32

Public Class Form1

    Public Const WM_HOTKEY As Integer = &H312
    Public Const MOD_Nothing As Integer = 0
    Public Const MOD_ALT As Integer = &H1
    Public Const MOD_CONTROL As Integer = &H2
    Public Const MOD_SHIFT As Integer = &H4
    Public Const GWL_WNDPROC As Integer = (-4)
    Private Const WM_APPCOMMAND As Integer = &H319
    Private Const APPCOMMAND_VOLUME_UP As Integer = &HA
    Private Const APPCOMMAND_VOLUME_DOWN As Integer = &H9
    Private Const APPCOMMAND_VOLUME_MUTE As Integer = &H8
    Private blnOnStart As Boolean
    Private PowerCount As Integer
    ''' <summary>
    ''' Each filled slot holds a complete command, "powercfg -setactive " plus a scheme subkey name,
    ''' at the same index as the tray item Ls0..Ls7 that runs it.
    ''' </summary>
    Private PowerIDList(10) As String
    Private CurrentPowerID As String
    ''' <summary>
    ''' Built with the same prefix as the PowerIDList entries, so GetPowerList can find the active
    ''' scheme by plain string equality.
    ''' </summary>
    Private PowerActiveValue As String
    Public bClockSound As Boolean
    Public bEnableHotkeys As Boolean
    ''' <summary>
    ''' Midnight of today plus the last announced hour, for example today 14:00 after the 14:00
    ''' chime; it starts at Date's default value, so the first whole hour reached always differs
    ''' from it.
    ''' </summary>
    Private LastClockHour As Date

    Declare Auto Function RegisterHotKey Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Boolean
    Declare Auto Function UnRegisterHotKey Lib "user32.dll" Alias "UnregisterHotKey" (ByVal hwnd As IntPtr, ByVal id As Integer) As Boolean

    ''' <summary>
    ''' Registers ids 0, 1 and 2 on this window whether or not bEnableHotkeys is set; WndProc
    ''' decides on each press, and Form1_FormClosed unregisters the same three ids.
    ''' </summary>
    Private Sub RegHotkeys()
        '注册热键处理函数
        RegisterHotKey(Me.Handle, 0, MOD_CONTROL, Keys.F9)
        RegisterHotKey(Me.Handle, 1, MOD_CONTROL, Keys.F10)
        RegisterHotKey(Me.Handle, 2, MOD_CONTROL, Keys.F11)
    End Sub

    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer


    ''' <summary>
    ''' The hotkey id from RegHotkeys arrives in WParam and selects a volume command, which is sent
    ''' back to this same window as WM_APPCOMMAND. MyBase.WndProc runs for every message, including
    ''' the hotkey and the resent command, so the form's normal message handling is never skipped.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        '处理热键的实际函数
        If (m.Msg = WM_HOTKEY And bEnableHotkeys) Then
            Select Case m.WParam.ToInt32()
                Case 0
                    ' lParam carries the app command in its high word, so Ctrl+F9/F10/F11 map to
                    ' down/up/mute.
                    SendMessage(CType(Me.Handle, Integer), WM_APPCOMMAND, &H30292, APPCOMMAND_VOLUME_DOWN << 16)
                Case 1
                    ' Shifting moves the command into the high word: APPCOMMAND_VOLUME_UP, &HA,
                    ' becomes &HA0000.
                    SendMessage(CType(Me.Handle, Integer), WM_APPCOMMAND, &H30292, APPCOMMAND_VOLUME_UP << 16)
                Case 2
                    SendMessage(CType(Me.Handle, Integer), WM_APPCOMMAND, &H200EB0, APPCOMMAND_VOLUME_MUTE << 16)
            End Select
        End If
        MyBase.WndProc(m)
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '注销热键
        On Error Resume Next
        UnRegisterHotKey(Me.Handle, 0)
        UnRegisterHotKey(Me.Handle, 1)
        UnRegisterHotKey(Me.Handle, 2)
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '窗体加载
        blnOnStart = True
        Me.Left = -100000                               '不能用Visible函数隐藏窗体，所以移到窗体外面
        Me.ShowInTaskbar = False                        '不要在任务栏显示窗体
        NotifyIcon1.Text = My.Application.Info.Title    '托盘图标滑动提示
        bClockSound = GetMySetting("ClockSound")        '加载用户设置，是否启用整点报时
        bEnableHotkeys = GetMySetting("EnableHotkeys")  '加载用户设置，是否启用热键

        整点报时ToolStripMenuItem.Checked = bClockSound '托盘菜单上的菜单选项和该设置同步

        If Not IsDebugMode() Then                       '是调试模式吗？不是的话，隐藏程序窗体。
            Me.Hide()
        End If

        ' Must run before GetPowerList below, which compares each scheme's command to this string;
        ' the two only match when the ActivePowerScheme value equals one of the enumerated subkey
        ' names.
        PowerActiveValue = "powercfg -setactive " & CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Power\User\PowerSchemes", "ActivePowerScheme", Microsoft.VisualBasic.VariantType.Null))

        GetPowerList()
        ' Registered last, with the form's window handle; reading Me.Handle creates the handle if
        ' it does not exist yet.
        RegHotkeys()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '定时器（800毫秒）
        If Not My.Computer.Keyboard.CapsLock And Not My.Computer.Keyboard.NumLock Then
            NotifyIcon1.Icon = My.Resources.AcNc
        ElseIf Not My.Computer.Keyboard.CapsLock And My.Computer.Keyboard.NumLock Then
            NotifyIcon1.Icon = My.Resources.AcNo
        ElseIf My.Computer.Keyboard.CapsLock And Not My.Computer.Keyboard.NumLock Then
            NotifyIcon1.Icon = My.Resources.AoNc
        ElseIf My.Computer.Keyboard.CapsLock And My.Computer.Keyboard.NumLock Then
            NotifyIcon1.Icon = My.Resources.AoNo
        End If

        '整点报时
        ' The timer can tick twice within the zero second, so each hour chimes only once.
        If Minute(Now()) = 0 And Second(Now()) = 0 And bClockSound And LastClockHour <> Today.AddHours(Hour(Now())) Then
            LastClockHour = Today.AddHours(Hour(Now()))
            NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info           '信息
            NotifyIcon1.BalloonTipTitle = "整点报时"                '标题
            ' The minute has just been checked as 0, so the text reads like 现在时间14:0！ with no zero
            ' padding.
            NotifyIcon1.BalloonTipText = "现在时间" & Hour(Now()) & ":" & Minute(Now()) & "！"
            NotifyIcon1.ShowBalloonTip(6000)
            ' Background mode returns at once, so the UI thread is not held while the sound plays.
            My.Computer.Audio.Play(My.Resources.Notify, AudioPlayMode.Background)
        End If
    End Sub

    Private Sub Form1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub

    Private Sub 退出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出ToolStripMenuItem.Click
        ' Ends the whole application; the form's FormClosed handler still runs and unregisters the
        ' hotkeys.
        Application.Exit()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Hides without closing, so the timer, the tray icon and the hotkeys keep running.
        Me.Hide()
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
    End Sub

    Private Sub 显示主窗口ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示主窗口ToolStripMenuItem.Click
        blnOnStart = False
        ' The division yields a Double that is rounded on assignment; a 1920-pixel screen and a
        ' 300-pixel form give Left = 810, which replaces the off-screen -100000 set at load.
        Me.Left = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2                        '得到屏幕宽度给窗体选择宽度，窗体就可以安置在屏幕中央
        Me.Top = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2                '得到屏幕高度给窗体选择高度，窗体就可以安置在屏幕中央
        Me.ShowInTaskbar = True
        Me.Show()
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            ' Minimizing sends the form back to the tray instead of leaving it on the taskbar.
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the tray scheme items from the subkeys of PowerSchemes: it clears every check mark,
    ''' fills PowerIDList in enumeration order, shows and labels one item per scheme, and checks the
    ''' item whose command equals PowerActiveValue. Items are only made visible here, never hidden.
    ''' </summary>
    Private Sub GetPowerList()
        Dim key As RegistryKey
        Dim subkey As RegistryKey
        Dim sPowerName As String
        Dim intSubKeyCount, i As Integer
        Dim sSubKeyList() As String
        '初始化LST
        Ls0ToolStripMenuItem.Checked = False
        Ls1ToolStripMenuItem.Checked = False
        Ls2ToolStripMenuItem.Checked = False
        Ls3ToolStripMenuItem.Checked = False
        Ls4ToolStripMenuItem.Checked = False
        Ls5ToolStripMenuItem.Checked = False
        Ls6ToolStripMenuItem.Checked = False
        Ls7ToolStripMenuItem.Checked = False

        key = Registry.LocalMachine
        key = key.OpenSubKey("SYSTEM")
        ' OpenSubKey returns Nothing if the path is absent, and the next use of key or subkey
        ' then throws.
        subkey = key.OpenSubKey("CurrentControlSet\Control\Power\User\PowerSchemes")
        key.Close()

        '开始遍历PowerSchemes
        intSubKeyCount = subkey.SubKeyCount
        sSubKeyList = subkey.GetSubKeyNames()
        subkey.Close()

        For i = 0 To intSubKeyCount - 1
            PowerIDList(i) = "powercfg -setactive " & sSubKeyList(i)
            ' Reads each scheme's FriendlyName through its full registry path, because the subkey
            ' handle has already been closed.
            sPowerName = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Power\User\PowerSchemes\" & sSubKeyList(i), "FriendlyName", Microsoft.VisualBasic.VariantType.Null))

            ' Each check tests the name as already replaced, so the first matching marker decides
            ' the label; a name containing both -11 and -15 ends up as 节能*.
            If InStr(sPowerName, "-11") <> 0 Then sPowerName = "节能*"
            If InStr(sPowerName, "-13") <> 0 Then sPowerName = "高性能*"
            If InStr(sPowerName, "-15") <> 0 Then sPowerName = "平衡*"

            ' Both strings carry the same powercfg prefix, so this compares the subkey name with
            ' the scheme that was read at load or set by the last click.
            If PowerIDList(i) = PowerActiveValue Then
                '写入lst菜单
                Select Case i
                    Case 0
                        Ls0ToolStripMenuItem.Checked = True
                    Case 1
                        Ls1ToolStripMenuItem.Checked = True
                    Case 2
                        Ls2ToolStripMenuItem.Checked = True
                    Case 3
                        Ls3ToolStripMenuItem.Checked = True
                    Case 4
                        Ls4ToolStripMenuItem.Checked = True
                    Case 5
                        Ls5ToolStripMenuItem.Checked = True
                    Case 6
                        Ls6ToolStripMenuItem.Checked = True
                    Case 7
                        Ls7ToolStripMenuItem.Checked = True
                End Select
            End If

            '写lst名称
            Select Case i
                Case 0
                    Ls0ToolStripMenuItem.Visible = True
                    Ls0ToolStripMenuItem.Text = sPowerName
                Case 1
                    ls1ToolStripMenuItem.Visible = True
                    ls1ToolStripMenuItem.Text = sPowerName
                Case 2
                    Ls2ToolStripMenuItem.Visible = True
                    Ls2ToolStripMenuItem.Text = sPowerName
                Case 3
                    Ls3ToolStripMenuItem.Visible = True
                    Ls3ToolStripMenuItem.Text = sPowerName
                Case 4
                    Ls4ToolStripMenuItem.Visible = True
                    Ls4ToolStripMenuItem.Text = sPowerName
                Case 5
                    Ls5ToolStripMenuItem.Visible = True
                    Ls5ToolStripMenuItem.Text = sPowerName
                Case 6
                    Ls6ToolStripMenuItem.Visible = True
                    Ls6ToolStripMenuItem.Text = sPowerName
                Case 7
                    Ls7ToolStripMenuItem.Visible = True
                    Ls7ToolStripMenuItem.Text = sPowerName
            End Select

        Next

    End Sub

    ''' <summary>
    ''' Rereads ActivePowerScheme from the registry on each call instead of using PowerActiveValue.
    ''' It reports whether sPowerID, a full command string in the form stored in PowerIDList, names
    ''' that scheme.
    ''' </summary>
    Private Function bCheckPowerState(ByVal sPowerID As String) As Boolean
        Dim sActiveValue As String

        sActiveValue = "powercfg -setactive " & CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Power\User\PowerSchemes", "ActivePowerScheme", Microsoft.VisualBasic.VariantType.Null))

        If sActiveValue = sPowerID Then
            bCheckPowerState = True
        Else
            bCheckPowerState = False
        End If

    End Function


    Private Sub Ls0ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ls0ToolStripMenuItem.Click
        ' Shell starts powercfg hidden and returns without waiting, so the active value is taken
        ' from the clicked entry rather than reread from the registry; GetPowerList then moves the
        ' check mark to item 0.
        Shell(PowerIDList(0), AppWinStyle.Hide)
        PowerActiveValue = PowerIDList(0)
        GetPowerList()
    End Sub

    Private Sub Ls1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ls1ToolStripMenuItem.Click
        ' Same steps as item 0, using index 1; the handlers for items 2 to 7 follow the same
        ' pattern with their own index.
        Shell(PowerIDList(1), AppWinStyle.Hide)
        PowerActiveValue = PowerIDList(1)
        GetPowerList()
    End Sub

    Private Sub Ls2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ls2ToolStripMenuItem.Click
        Shell(PowerIDList(2), AppWinStyle.Hide)
        PowerActiveValue = PowerIDList(2)
        GetPowerList()
    End Sub

    Private Sub Ls3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ls3ToolStripMenuItem.Click
        Shell(PowerIDList(3), AppWinStyle.Hide)
        PowerActiveValue = PowerIDList(3)
        GetPowerList()
    End Sub

    Private Sub Ls4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ls4ToolStripMenuItem.Click
        Shell(PowerIDList(4), AppWinStyle.Hide)
        PowerActiveValue = PowerIDList(4)
        GetPowerList()
    End Sub

    Private Sub Ls5ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ls5ToolStripMenuItem.Click
        Shell(PowerIDList(5), AppWinStyle.Hide)
        PowerActiveValue = PowerIDList(5)
        GetPowerList()
    End Sub

    Private Sub Ls6ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ls6ToolStripMenuItem.Click
        Shell(PowerIDList(6), AppWinStyle.Hide)
        PowerActiveValue = PowerIDList(6)
        GetPowerList()
    End Sub

    Private Sub Ls7ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ls7ToolStripMenuItem.Click
        Shell(PowerIDList(7), AppWinStyle.Hide)
        PowerActiveValue = PowerIDList(7)
        GetPowerList()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Plays the chime synchronously, which blocks the UI until it ends, and stays silent while
        ' the hourly chime is switched off.
        If bClockSound Then My.Computer.Audio.Play(My.Resources.Notify, AudioPlayMode.WaitToComplete)
    End Sub

    Private Sub 整点报时ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 整点报时ToolStripMenuItem.Click
        整点报时ToolStripMenuItem.Checked = Not 整点报时ToolStripMenuItem.Checked
        bClockSound = 整点报时ToolStripMenuItem.Checked
        SaveMySetting(bClockSound, bEnableHotkeys)
    End Sub

    Private Sub 选项ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 选项ToolStripMenuItem.Click
        ' Opens the options form without blocking the tray form.
        frmSetting.Show()
    End Sub
End Class
