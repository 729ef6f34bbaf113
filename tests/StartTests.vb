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
End Class
