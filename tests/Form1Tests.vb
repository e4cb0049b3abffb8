Imports System.IO
Imports Xunit

' The forms share one UI thread, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests
    <Fact>
    Public Sub EntryPointRunsForm1WithItsIconAndBanner()
        Dim visible As Boolean, icon As Drawing.Icon = Nothing, banner As Drawing.Image = Nothing
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each form As Form1 In Application.OpenForms.OfType(Of Form1)().ToList()
                        timer.Stop()
                        visible = form.Visible : icon = form.Icon : banner = form.PictureBox1.Image
                        form.Close()
                    Next
                End Sub
            timer.Start()
            GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        End Using
        Assert.True(visible)
        Assert.NotNull(icon)
        Assert.NotNull(banner)
    End Sub
End Class
