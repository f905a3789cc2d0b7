' Stand-in for three rules of .NET's Windows Forms that Mono's lacks, as Form1 meets them:
' - Once Load has run it is not raised again. Mono raises it each time the handle is recreated, as
'   setting ShowInTaskbar does: in 显示主窗口 that would run Form1_Load again and hide the debug
'   window at once. (Form1_Load's own ShowInTaskbar = False still raises it once more, nested.)
' - A recreated window keeps its place; Mono puts it at a default place.
' - Application.Exit raises FormClosed; Mono raises only FormClosing.
' src/EeeHelper.vbproj compiles this file in only where the OS is not Windows.
Partial Class Form1
    Private bLoadRaised As Boolean

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        If bLoadRaised Then Return
        MyBase.OnLoad(e)
        bLoadRaised = True
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            If bLoadRaised Then
                cp.X = Me.Left
                cp.Y = Me.Top
            End If
            Return cp
        End Get
    End Property

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        If Not e.Cancel AndAlso e.CloseReason = CloseReason.ApplicationExitCall Then
            OnFormClosed(New FormClosedEventArgs(e.CloseReason))
        End If
    End Sub
End Class
