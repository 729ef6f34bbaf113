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
End Class
