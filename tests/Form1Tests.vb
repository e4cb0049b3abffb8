Imports System.IO
Imports Xunit

' The forms share one UI thread, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test drives a live Form1 through its controls, so dialogs and message boxes must be
''' answered by the timer in OnShownForm rather than by a person.
''' </summary>
Public Class Form1Tests
    ' Shows a Form1 and runs act on it, while a timer presses the AcceptButton (or CancelButton)
    ' of every other form that opens: the file dialogs and message boxes.
    Private Shared Sub OnShownForm(accept As Boolean, act As Action(Of Form1))
        ' The Windows Forms timer raises Tick on the UI thread whenever a message loop runs,
        ' including the loop of a modal dialog opened inside act, which is how the dialog gets
        ' answered while act is blocked.
        Using form As New Form1(), timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    ' The list is a snapshot because pressing a button closes forms and would
                    ' change OpenForms during the loop; the form under test is skipped so it stays
                    ' open.
                    For Each other As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                        If accept Then other.AcceptButton.PerformClick() Else other.CancelButton.PerformClick()
                    Next
                End Sub
            ' The form is shown before act runs so its controls behave as on screen, and the timer
            ' starts only once there is a form to exclude.
            form.Show()
            timer.Start()
            act(form)
        End Using
    End Sub

    Private Shared Function TempFile(extension As String, ParamArray lines As String()) As String
        ' ChangeExtension gives a name different from the empty file GetTempFileName created, so
        ' the lines are written to a new file at that name.
        Dim path As String = IO.Path.ChangeExtension(IO.Path.GetTempFileName(), extension)
        File.WriteAllLines(path, lines)
        Return path
    End Function

    <Fact>
    Public Sub EntryPointRunsForm1WithItsIconAndBanner()
        ' These are set inside the Tick handler and read only after the entry point returns.
        Dim visible As Boolean, icon As Drawing.Icon = Nothing, banner As Drawing.Image = Nothing
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each form As Form1 In Application.OpenForms.OfType(Of Form1)().ToList()
                        ' Stopping first keeps a later tick from running the handler again while
                        ' the form closes.
                        timer.Stop()
                        visible = form.Visible : icon = form.Icon : banner = form.PictureBox1.Image
                        ' The test relies on closing this form to end the entry point's run, so
                        ' Invoke returns and the asserts can run.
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

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub SelectButtonsPutTheAcceptedFileIntoTheirBox(accept As Boolean)
        Dim plg As String = TempFile(".plg"), situation As String = TempFile(".txt")
        OnShownForm(accept,
            Sub(form)
                form.txtPlanGFile.Text = "before"
                form.txtSituationFile.Text = "before"
                ' Presetting FileName means an accepted dialog hands back this path; with accept
                ' False the boxes must keep "before".
                form.OpenPLG.FileName = plg
                form.OpenTXT.FileName = situation
                form.BtnOpenPLG.PerformClick()
                form.BtnVS.PerformClick()
                Assert.Equal(If(accept, plg, "before"), form.txtPlanGFile.Text)
                Assert.Equal(If(accept, situation, "before"), form.txtSituationFile.Text)
            End Sub)
    End Sub

    ''' <summary>
    ''' Two tab-separated lines of name, first number and second number, and one line without tabs.
    ''' </summary>
    Private Shared ReadOnly Stations As String() =
        {"A" & vbTab & "10.5" & vbTab & "48.2", "B" & vbTab & "11.0" & vbTab & "47.9", "Note"}

    ' Converts a plan of the stations above, two of three fields and one that isn't, into the
    ' given situation file, and returns the stations that the window lists.
    Private Shared Function Convert(situation As String) As String()
        ' Each station line becomes the text of one Station element in the plan.
        Dim plg As String = TempFile(".plg",
            "<Plan><Stations>" & String.Concat(Stations.Select(Function(station) $"<Station>{station}</Station>")) & "</Stations></Plan>")
        Dim listed As String() = Nothing
        OnShownForm(True,
            Sub(form)
                form.txtPlanGFile.Text = plg
                form.txtSituationFile.Text = situation
                form.BtnConvert.PerformClick()
                listed = form.TextBox1.Lines
            End Sub)
        Return listed
    End Function

    <Fact>
    Public Sub ConvertReplacesOldWaypointsAfterVehicleOwnOnceAndListsStations()
        ' Station A's "10.5" and "48.2" come out as "48.2  10.5", the second number first; the old
        ' waypoint is dropped and both new ones follow the vehicle_own line.
        Dim situation As String = TempFile(".txt", "[situation]", "1.0  2.0  [vehicle_own]", "1.0  1.0  0.100000  [vehicle_waypoint]", "end")
        ' All three plan lines are expected in the list, "Note" included.
        Assert.Equal(Stations, Convert(situation))
        Dim first As String = "48.2  10.5  0.100000  [vehicle_waypoint]"
        Dim second As String = "47.9  11.0  0.100000  [vehicle_waypoint]"
        Assert.Equal({"[situation]", "1.0  2.0  [vehicle_own]", first, second, "end"},
                     File.ReadAllLines(situation))
    End Sub

    <Fact>
    Public Sub ConvertLeavesSituationWithoutVehicleOwnUnchanged()
        Dim situation As String = TempFile(".txt", "[situation]", "end")
        Assert.Empty(Convert(situation))
        Assert.Equal({"[situation]", "end"}, File.ReadAllLines(situation))
    End Sub

    <Fact>
    Public Sub ConvertWithMissingSituationFileFailsWithoutCrashing()
        ' This name differs from the created temp file, so nothing exists at this path.
        Dim situation As String = IO.Path.ChangeExtension(IO.Path.GetTempFileName(), ".missing.txt")
        Assert.Empty(Convert(situation))
        ' A failed conversion must not leave a new file behind.
        Assert.False(File.Exists(situation))
    End Sub
End Class
