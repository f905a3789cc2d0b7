<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Starts the program as its Sub Main does (My.Application.Run, which makes the default instance of
' Form1 the main form), on a UI thread of its own, and runs code on that thread.
Friend Class App
    Implements IDisposable

    Public ReadOnly Form As Form1
    Private ReadOnly uiThread As Thread
    Private ReadOnly invoker As Control

    Public Sub New()
        Dim mainForm As Form1 = Nothing
        Dim uiInvoker As Control = Nothing
        uiThread = New Thread(Sub()
                                  Dim target As New Control()
                                  target.CreateControl()
                                  uiInvoker = target
                                  mainForm = EeeHelper.My.Forms.Form1
                                  EeeHelper.My.Application.Run(New String() {})
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.Start()
        Do While mainForm Is Nothing
            Thread.Sleep(20)
        Loop
        Form = mainForm
        invoker = uiInvoker
        Ui(Sub() Return)
    End Sub

    Public Sub Ui(ByVal work As Action)
        invoker.Invoke(work)
    End Sub

    Public Function Ended() As Boolean
        Return uiThread.Join(5000)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If uiThread.IsAlive Then Ui(AddressOf Application.Exit)
        Assert.True(Ended())
    End Sub

    ' Waits up to ten seconds for a condition that another thread or process makes true.
    Public Shared Function Eventually(ByVal condition As Func(Of Boolean)) As Boolean
        For i As Integer = 1 To 200
            If condition() Then Return True
            Thread.Sleep(50)
        Next
        Return False
    End Function

    ' The lines that the user32 stand-in wrote since the last Clear.
    Public Shared Function StandInLines() As String()
        Dim name As String = Environment.GetEnvironmentVariable("USER32_LOG")
        Return If(File.Exists(name), File.ReadAllLines(name), New String() {})
    End Function

    Public Shared Sub Clear(ByVal variable As String)
        File.Delete(Environment.GetEnvironmentVariable(variable))
    End Sub
End Class
