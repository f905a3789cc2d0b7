<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.电源方案ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.显示主窗口ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Ls0ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ls1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Ls2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Ls3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Ls4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Ls5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Ls6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Ls7ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.整点报时ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.选项ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.退出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.电源方案ToolStripMenuItem, Me.显示主窗口ToolStripMenuItem, Me.Ls0ToolStripMenuItem, Me.ls1ToolStripMenuItem, Me.Ls2ToolStripMenuItem, Me.Ls3ToolStripMenuItem, Me.Ls4ToolStripMenuItem, Me.Ls5ToolStripMenuItem, Me.Ls6ToolStripMenuItem, Me.Ls7ToolStripMenuItem, Me.ToolStripMenuItem1, Me.整点报时ToolStripMenuItem, Me.ToolStripMenuItem2, Me.选项ToolStripMenuItem, Me.退出ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(149, 328)
        '
        '电源方案ToolStripMenuItem
        '
        Me.电源方案ToolStripMenuItem.Name = "电源方案ToolStripMenuItem"
        Me.电源方案ToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.电源方案ToolStripMenuItem.Text = "电源计划"
        Me.电源方案ToolStripMenuItem.Visible = False
        '
        '显示主窗口ToolStripMenuItem
        '
        Me.显示主窗口ToolStripMenuItem.Name = "显示主窗口ToolStripMenuItem"
        Me.显示主窗口ToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.显示主窗口ToolStripMenuItem.Text = "显示主窗口"
        Me.显示主窗口ToolStripMenuItem.Visible = False
        '
        'Ls0ToolStripMenuItem
        '
        Me.Ls0ToolStripMenuItem.Name = "Ls0ToolStripMenuItem"
        Me.Ls0ToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.Ls0ToolStripMenuItem.Text = "ls0"
        Me.Ls0ToolStripMenuItem.Visible = False
        '
        'ls1ToolStripMenuItem
        '
        Me.ls1ToolStripMenuItem.Name = "ls1ToolStripMenuItem"
        Me.ls1ToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.ls1ToolStripMenuItem.Text = "ls1"
        Me.ls1ToolStripMenuItem.Visible = False
        '
        'Ls2ToolStripMenuItem
        '
        Me.Ls2ToolStripMenuItem.Name = "Ls2ToolStripMenuItem"
        Me.Ls2ToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.Ls2ToolStripMenuItem.Text = "ls2"
        Me.Ls2ToolStripMenuItem.Visible = False
        '
        'Ls3ToolStripMenuItem
        '
        Me.Ls3ToolStripMenuItem.Name = "Ls3ToolStripMenuItem"
        Me.Ls3ToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.Ls3ToolStripMenuItem.Text = "ls3"
        Me.Ls3ToolStripMenuItem.Visible = False
        '
        'Ls4ToolStripMenuItem
        '
        Me.Ls4ToolStripMenuItem.Name = "Ls4ToolStripMenuItem"
        Me.Ls4ToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.Ls4ToolStripMenuItem.Text = "ls4"
        Me.Ls4ToolStripMenuItem.Visible = False
        '
        'Ls5ToolStripMenuItem
        '
        Me.Ls5ToolStripMenuItem.Name = "Ls5ToolStripMenuItem"
        Me.Ls5ToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.Ls5ToolStripMenuItem.Text = "ls5"
        Me.Ls5ToolStripMenuItem.Visible = False
        '
        'Ls6ToolStripMenuItem
        '
        Me.Ls6ToolStripMenuItem.Name = "Ls6ToolStripMenuItem"
        Me.Ls6ToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.Ls6ToolStripMenuItem.Text = "ls6"
        Me.Ls6ToolStripMenuItem.Visible = False
        '
        'Ls7ToolStripMenuItem
        '
        Me.Ls7ToolStripMenuItem.Name = "Ls7ToolStripMenuItem"
        Me.Ls7ToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.Ls7ToolStripMenuItem.Text = "ls7"
        Me.Ls7ToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(145, 6)
        '
        '整点报时ToolStripMenuItem
        '
        Me.整点报时ToolStripMenuItem.Name = "整点报时ToolStripMenuItem"
        Me.整点报时ToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.整点报时ToolStripMenuItem.Text = "整点报时"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(145, 6)
        '
        '选项ToolStripMenuItem
        '
        Me.选项ToolStripMenuItem.Name = "选项ToolStripMenuItem"
        Me.选项ToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.选项ToolStripMenuItem.Text = "选项..."
        '
        '退出ToolStripMenuItem
        '
        Me.退出ToolStripMenuItem.Name = "退出ToolStripMenuItem"
        Me.退出ToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.退出ToolStripMenuItem.Text = "退出"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 800
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(583, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(188, 133)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 22)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "隐藏窗口"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(188, 71)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(94, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(30, 28)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(152, 160)
        Me.ListBox1.TabIndex = 3
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(30, 194)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(252, 128)
        Me.TextBox1.TabIndex = 4
        Me.TextBox1.Text = "哈哈，这里都被你发现了。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "这是调试程序时用的临时窗口，看到它说明程序出现问题了。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "发个邮" & _
            "件和我说一声吧。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "我的邮箱是helper@mail.example" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "谢谢了！"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(583, 388)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 退出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 电源方案ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Ls0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ls1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示主窗口ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ls2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ls3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ls4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ls5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ls6ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ls7ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 整点报时ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 选项ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
