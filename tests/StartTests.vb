Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub Opens_the_main_window_with_its_tabs_and_icons()
        OpenForm()
        Assert.True(Form.Visible)
        Assert.Equal("Ping Logger", Form.Text)
        Assert.Equal({"Status", "Settings"}, Form.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
        Assert.NotNull(Form.Icon)
        Assert.NotNull(Form.NotifyIcon1.Icon)
        Assert.True(Form.NotifyIcon1.Visible)
    End Sub

    <Theory>
    <InlineData("250ms", "500")>
    <InlineData("300", "300")>
    Public Sub Start_keeps_a_whole_number_threshold_and_resets_any_other(typed As String, kept As String)
        OpenForm()
        SetHosts("127.0.0.1")
        Form.intervalTextBox.Text = "1"
        Form.threshholdTextBox.Text = typed
        Form.startButton.PerformClick()
        Pump(2500)
        Assert.Equal(kept, Form.threshholdTextBox.Text)
        Assert.Equal("", Form.pingResultsTextBox.Text)
        Assert.Equal("Beginning of logfile", LogText().Trim())
    End Sub

    <Theory>
    <InlineData("10", 10)>
    <InlineData("500", 500)>
    <InlineData("many", 2000)>
    Public Sub Start_fills_each_series_with_the_chosen_number_of_points(typed As String, points As Integer)
        OpenForm()
        SetHosts()
        Form.NumDataPointsTextBox.Text = typed
        Form.startButton.PerformClick()
        For seriesIndex As Integer = 0 To 3
            Assert.Equal(points, Series(seriesIndex).Points.Count)
        Next
    End Sub
End Class
