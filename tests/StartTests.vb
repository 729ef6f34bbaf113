''' <summary>
''' Checks the main window as it opens and what Start and Stop change. Each test types hosts and
''' settings into the boxes and clicks Start, and sometimes Stop. It then checks which settings
''' boxes are locked, the legend entries, the timer intervals, the point counts, the threshold box,
''' and the log file that Start began, which holds only its header while nothing is logged.
''' </summary>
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
        ' The tray icon is shown as soon as the window opens, not only when it is minimized.
        Assert.True(Form.NotifyIcon1.Visible)
    End Sub

    <Fact>
    Public Sub Start_locks_the_settings_boxes_shows_the_hosts_and_begins_a_log()
        OpenForm()
        SetHosts("127.0.0.1", "", "127.0.0.2")
        Form.intervalTextBox.Text = "3"
        Form.startButton.PerformClick()
        ' Start disables every text box on the Settings tab.
        Assert.All(Form.SettingsTabPage.Controls.OfType(Of TextBox), Sub(box) Assert.False(box.Enabled))
        ' Series whose host box is empty are hidden from the legend.
        Assert.Equal({True, False, True, False}, Form.Chart1.Series.Select(Function(s) s.IsVisibleInLegend))
        ' Before the first reply, a legend entry is just the host, with no time in brackets.
        Assert.Equal("127.0.0.2", Series(2).LegendText)
        Assert.Equal("", Form.pingResultsTextBox.Text)
        ' An interval of 3 is read as seconds: each of the four ping timers and the chart timer is
        ' set to 3000 ms.
        Assert.Equal({3000, 3000, 3000, 3000, 3000}, {Form.pingTimer.Interval, Form.PingTimer2.Interval, Form.pingTimer3.Interval, Form.pingTimer4.Interval, Form.ChartUpdateTimer.Interval})
        Assert.True(Form.pingTimer.Enabled And Form.PingTimer2.Enabled And Form.pingTimer3.Enabled And Form.pingTimer4.Enabled And Form.ChartUpdateTimer.Enabled)
        Assert.Equal("Beginning of logfile", LogText().Trim())
    End Sub

    <Fact>
    Public Sub Stop_halts_pinging_and_the_chart_and_unlocks_the_settings_boxes()
        OpenForm()
        SetHosts("127.0.0.1")
        Form.intervalTextBox.Text = "1"
        Form.startButton.PerformClick()
        Form.stopButton.PerformClick()
        Pump(1500)
        ' With a one-second interval, 1.5 s would have let a timer tick, yet the series still
        ' holds the 180 points that Start filled in.
        Assert.Equal(180, Series(0).Points.Count)
        Assert.Equal("Beginning of logfile", LogText().Trim())
        ' Stop unlocks the boxes that Start locked.
        Assert.All(Form.SettingsTabPage.Controls.OfType(Of TextBox), Sub(box) Assert.True(box.Enabled))
    End Sub

    ''' <summary>
    ''' "250ms" is not a whole number, so Start resets it to 500, while "300" is kept.
    ''' </summary>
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
        ' Loopback replies stay under either threshold, so neither the events box nor the log gets
        ' an entry.
        Assert.Equal("", Form.pingResultsTextBox.Text)
        Assert.Equal("Beginning of logfile", LogText().Trim())
    End Sub

    ''' <summary>
    ''' A typed count is used as given, while text that is not a number fills each series with 2000
    ''' points.
    ''' </summary>
    <Theory>
    <InlineData("10", 10)>
    <InlineData("500", 500)>
    <InlineData("many", 2000)>
    Public Sub Start_fills_each_series_with_the_chosen_number_of_points(typed As String, points As Integer)
        OpenForm()
        ' All host boxes are cleared, yet Start still fills every series with the chosen number of
        ' points.
        SetHosts()
        Form.NumDataPointsTextBox.Text = typed
        Form.startButton.PerformClick()
        For seriesIndex As Integer = 0 To 3
            Assert.Equal(points, Series(seriesIndex).Points.Count)
        Next
    End Sub
End Class
