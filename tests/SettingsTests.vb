''' <summary>
''' Checks how settings are saved and loaded. The base constructor removes any existing settings
''' file, so each test starts without one. A test writes settings with the Save button or by
''' answering Yes when the form closes, then opens a new form through the same launcher and compares
''' its boxes and timers with what was saved. CloseForm queues the answers before calling Close,
''' because closing shows the save prompt, and it pumps the loop so that the prompt is answered and
''' the form finishes closing.
''' </summary>
Public Class SettingsTests
    Inherits FormTest

    Private Sub CloseForm(ParamArray buttons() As String)
        Answer(buttons)
        Form.Close()
        Pump(300)
    End Sub

    Private Sub SaveSettings()
        Form.TabControl1.SelectedTab = Form.SettingsTabPage
        ' OK answers the "Settings Saved" message that Save shows.
        Answer("OK")
        Form.SaveButton.PerformClick()
    End Sub

    <Fact>
    Public Sub Without_a_settings_file_the_events_box_says_so()
        OpenForm()
        ' No settings file exists at this point, so loading fails and the form reports it in the
        ' events box.
        Assert.Contains("Unable to load preferences from preference file! ", Form.pingResultsTextBox.Text)
    End Sub

    <Fact>
    Public Sub A_settings_file_holding_other_types_is_not_loaded()
        ' Written with the program's own serializer, so only the ArrayList value differs from a
        ' real settings file and causes the rejection.
        Dim other As New Hashtable From {{"ipAddrTextBox", "127.0.0.6"}, {"intervalTextBox", New ArrayList}}
        Module1.SerializeHashTable(SettingsFile, other)
        OpenForm()
        Assert.Contains("Unable to load preferences from preference file! Failed to deserialize hashtable: ", Form.pingResultsTextBox.Text)
        ' The string value in the rejected file is not applied either.
        Assert.NotEqual("127.0.0.6", Form.ipAddrTextBox.Text)
    End Sub

    <Fact>
    Public Sub Save_Settings_writes_every_settings_value_and_the_next_start_reads_them_back()
        OpenForm()
        ' The empty second host checks that an empty box also survives the save and reload.
        SetHosts("127.0.0.4", "", "127.0.0.5", "localhost")
        Form.intervalTextBox.Text = "3"
        Form.threshholdTextBox.Text = "120"
        Form.NumDataPointsTextBox.Text = "60"
        SaveSettings()
        Assert.Equal({"Settings Saved"}, Captions)
        ' The close prompt is answered No so that it does not save again over the file just
        ' written.
        CloseForm("No")

        OpenForm()
        Assert.Equal({"127.0.0.4", "", "127.0.0.5", "localhost", "3", "120", "60"},
                     {Form.ipAddrTextBox.Text, Form.ipAddrTextBox2.Text, Form.ipAddrTextBox3.Text, Form.ipAddrTextBox4.Text, Form.intervalTextBox.Text, Form.threshholdTextBox.Text, Form.NumDataPointsTextBox.Text})
        ' Without auto-logging saved, the reloaded form does not start pinging on its own.
        Assert.False(Form.pingTimer.Enabled)
    End Sub

    <Fact>
    Public Sub Saved_start_options_start_logging_and_minimize_at_the_next_start()
        OpenForm()
        SetHosts("127.0.0.1")
        Form.AutoLogCheckBox.Checked = True
        Form.StartMinimizedCheckBox.Checked = True
        SaveSettings()
        CloseForm("No")

        OpenForm(show:=False)
        Form.Show()
        ' Read at once: the X server under Xvfb never minimizes the window, and its next resize
        ' brings the window back to the taskbar.
        Assert.False(Form.ShowInTaskbar)
        Assert.True(Form.AutoLogCheckBox.Checked And Form.StartMinimizedCheckBox.Checked)
        ' The saved auto-log option starts pinging at load, and the host box is locked just as
        ' Start locks it.
        Assert.True(Form.pingTimer.Enabled)
        Assert.False(Form.ipAddrTextBox.Enabled)
    End Sub

    <Fact>
    Public Sub Closing_asks_to_save_and_only_Yes_saves()
        OpenForm()
        SetHosts("127.0.0.2")
        ' Answering No writes no settings file.
        CloseForm("No")
        Assert.False(File.Exists(SettingsFile))

        OpenForm()
        SetHosts("127.0.0.3")
        ' Yes saves, and OK answers the "Settings Saved" message that follows.
        CloseForm("Yes", "OK")
        ' Captions gather across both forms in this test, so both prompts and the confirmation are
        ' listed in order.
        Assert.Equal({"Save Settings?", "Save Settings?", "Settings Saved"}, Captions)
        OpenForm()
        Assert.Equal("127.0.0.3", Form.ipAddrTextBox.Text)
    End Sub
End Class
