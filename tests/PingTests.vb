Imports System.Text.RegularExpressions

''' <summary>
''' Checks what MainForm does while it pings. StartPinging opens the form, types the hosts, sets a
''' one-second interval and 10 data points, and clicks Start. Pump then runs the message loop so
''' that the ping and chart timers tick. The tests then read the legend texts, point counts and
''' Y-axis maximum, the events box, and the new log file.
''' </summary>
Public Class PingTests
    Inherits FormTest

    Private Sub StartPinging(ParamArray hosts() As String)
        OpenForm()
        SetHosts(hosts)
        Form.intervalTextBox.Text = "1"
        ' A small point count keeps the expected counts short: Start fills each series with 10
        ' points.
        Form.NumDataPointsTextBox.Text = "10"
        Form.startButton.PerformClick()
    End Sub

    <Fact>
    Public Sub Each_chart_tick_adds_a_reply_per_host_and_scales_the_Y_axis()
        StartPinging("127.0.0.1", "", "127.0.0.2")
        ' The maximum is set before any tick, so the value checked later must come from the chart
        ' timer's rescaling.
        Form.Chart1.ChartAreas(0).AxisY.Maximum = 50
        Pump(2500)
        Assert.Matches("^127\.0\.0\.1 \(\d+ms\)$", Series(0).LegendText)
        Assert.Matches("^127\.0\.0\.2 \(\d+ms\)$", Series(2).LegendText)
        Assert.False(Series(1).IsVisibleInLegend)
        ' The test expects every series, including the one for the empty host, to hold 11 points
        ' after 2.5 seconds of ticks.
        Assert.Equal({11, 11, 11, 11}, Form.Chart1.Series.Select(Function(s) s.Points.Count))
        Dim highest As Double = Form.Chart1.Series.Max(Function(s) s.Points.Max())
        ' The maximum is the highest point times 1.1, rounded by CInt; for example, a highest
        ' reply of 20 ms gives 22, and all-zero replies give 0.
        Assert.Equal(CInt(highest * 1.1), Form.Chart1.ChartAreas(0).AxisY.Maximum)
        Assert.Equal("", Form.pingResultsTextBox.Text)
    End Sub

    <Fact>
    Public Sub A_host_that_does_not_resolve_shows_Err_and_is_logged()
        ' The .invalid top-level domain is reserved and never resolves, so every ping to this host
        ' fails.
        StartPinging("nohost.invalid")
        Pump(2500)
        Assert.Equal("nohost.invalid (Err)", Series(0).LegendText)
        ' A failed ping is plotted as 0.
        Assert.Equal(0, Series(0).Points.Last())
        Assert.Contains("An error occurred: ", Form.pingResultsTextBox.Text)
        Assert.Contains("An error occurred: ", LogText())
    End Sub

    <Fact>
    Public Sub A_reply_over_the_threshold_is_logged_with_address_time_and_TTL()
        StartPinging("127.0.0.1")
        ' Loopback replies take 0 ms, so only a threshold below 0 is exceeded; Start would reset it.
        Form.threshholdTextBox.Text = "-1"
        Pump(1500)
        ' The pattern matches the program's line for a slow reply, which gives the address, the
        ' reply time and the TTL.
        Dim slowReply As New Regex("\) Address 127\.0\.0\.1 replied in \d+ ms\. TTL=\d+")
        Assert.Matches(slowReply, Form.pingResultsTextBox.Text)
        Assert.Matches(slowReply, LogText())
    End Sub
End Class
