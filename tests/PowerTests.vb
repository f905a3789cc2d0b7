''' <summary>
''' Checks the tray's eight power-plan items against the plans and active scheme stored under
''' MONO_REGISTRY_PATH. It also checks that clicking a plan moves the menu check and changes the
''' stored active plan.
''' </summary>
Public Class PowerTests

    Private Shared Function PlanItems(ByVal form As Form1) As ToolStripMenuItem()
        ' The tests depend on this order: the first four items hold the plans and the last four
        ' must stay hidden.
        Return New ToolStripMenuItem() {form.Ls0ToolStripMenuItem, form.ls1ToolStripMenuItem, form.Ls2ToolStripMenuItem, form.Ls3ToolStripMenuItem,
                                        form.Ls4ToolStripMenuItem, form.Ls5ToolStripMenuItem, form.Ls6ToolStripMenuItem, form.Ls7ToolStripMenuItem}
    End Function

    ' The FriendlyName entry of the plan that the stand-in store's ActivePowerScheme names.
    Private Shared Function ActivePlan() As String
        Dim schemes As String = Path.Combine(Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH"), "LocalMachine/system/currentcontrolset/control/power/user/powerschemes")
        ' The regex takes the text between the ActivePowerScheme value's opening tag and the next
        ' "<". That text then serves as the name of the plan's subfolder.
        Dim active As String = Text.RegularExpressions.Regex.Match(File.ReadAllText(Path.Combine(schemes, "values.xml")), "ActivePowerScheme"" type=""string"">([^<]*)<").Groups(1).Value
        Return File.ReadAllText(Path.Combine(schemes, active, "values.xml"))
    End Function

    <Fact>
    Public Sub ListsThePlansWithTheActiveOneChecked()
        Using app As New App()
            app.Ui(Sub()
                       Dim items As ToolStripMenuItem() = PlanItems(app.Form)
                       ' The texts are sorted before comparing, so the order in which the menu
                       ' lists the plans does not matter.
                       Assert.Equal(New String() {"安静模式", "平衡*", "节能*", "高性能*"}, items.Take(4).Select(Function(item) item.Text).OrderBy(Function(text) text))
                       Assert.All(items.Take(4), Sub(item) Assert.True(item.Available))
                       Assert.All(items.Skip(4), Sub(item) Assert.False(item.Available))
                       Assert.Equal("平衡*", items.Single(Function(item) item.Checked).Text)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SwitchingRunsPowercfgAndMovesTheCheck()
        Using app As New App()
            app.Ui(Sub()
                       Dim saver As ToolStripMenuItem = PlanItems(app.Form).Single(Function(item) item.Text = "节能*")
                       saver.PerformClick()
                       Assert.Same(saver, PlanItems(app.Form).Single(Function(item) item.Checked))
                   End Sub)
            ' The switch is checked in the stored plan rather than the menu. It is polled because
            ' it may land after the click returns.
            Assert.True(App.Eventually(Function() ActivePlan().Contains(",-11,")))

            app.Ui(Sub() PlanItems(app.Form).Single(Function(item) item.Text = "平衡*").PerformClick())
            Assert.True(App.Eventually(Function() ActivePlan().Contains(",-15,")))
        End Using
    End Sub
End Class
