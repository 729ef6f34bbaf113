Public Class SettingsTests
    Inherits FormTest

    Private Sub CloseForm(ParamArray buttons() As String)
        Answer(buttons)
        Form.Close()
        Pump(300)
    End Sub

    <Fact>
    Public Sub Closing_asks_to_save_and_only_Yes_saves()
        OpenForm()
        SetHosts("127.0.0.2")
        CloseForm("No")
        Assert.False(File.Exists(SettingsFile))

        OpenForm()
        SetHosts("127.0.0.3")
        CloseForm("Yes", "OK")
        Assert.Equal({"Save Settings?", "Save Settings?", "Settings Saved"}, Captions)
        OpenForm()
        Assert.Equal("127.0.0.3", Form.ipAddrTextBox.Text)
    End Sub
End Class
