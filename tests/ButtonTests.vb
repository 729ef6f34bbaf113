''' <summary>
''' Exercises MainForm's buttons and menus: viewing the log, opening the log folder, saving the
''' chart as a JPEG, restoring from the tray and exiting, and correcting the interval and data-point
''' boxes when focus leaves them. Each test opens the form through FormTest and queues its dialog
''' answers with Answer before the click, because the click shows a modal dialog whose message loop
''' is where the poll timer finds and presses the button. The test then compares the captions of the
''' dialogs it answered.
''' </summary>
Public Class ButtonTests
    Inherits FormTest

    <Fact>
    Public Sub View_log_file_says_when_no_log_exists_yet_and_else_opens_it()
        OpenForm()
        SetHosts()
        ' Both answers are queued up front: the first goes to the message shown before Start, the
        ' second to the one shown after.
        Answer("OK", "OK")
        Form.viewLogButton.PerformClick()
        ' With no hosts set, Start still begins a log file, so the next click finds one to open.
        Form.startButton.PerformClick()
        Form.viewLogButton.PerformClick()
        ' Mono cannot open a document on Linux, so the second click ends in the program's error message.
        Assert.Equal({"No log file", "Error"}, Captions)
    End Sub

    <Fact>
    Public Sub Open_log_folder_reports_when_the_folder_cannot_be_opened()
        OpenForm()
        Answer("OK")
        ' The base constructor has already created the log folder, so it exists when this click
        ' tries to open it.
        Form.OpenLogFolderButton.PerformClick()
        Assert.Equal({"Error"}, Captions)
    End Sub

    <Fact>
    Public Sub Button_and_chart_menu_save_the_chart_as_a_JPEG()
        OpenForm()
        ' Both routes run the same body, so each must show a Save As dialog and write a real JPEG.
        For Each saveChart As Action In New Action() {AddressOf Form.SaveChartButton.PerformClick, AddressOf Form.SaveAsJPGToolStripMenuItem.PerformClick}
            ' FileToType is set before Answer so that the poll timer types this path into the
            ' dialog's combo boxes before it presses Save.
            FileToType = Path.Combine(Path.GetTempPath(), "Ping Logger chart test.jpg")
            Answer("Save")
            saveChart()
            Dim saved As Byte() = File.ReadAllBytes(FileToType)
            File.Delete(FileToType)
            ' Every JPEG file starts with the bytes FF D8, so these two bytes show the chart was
            ' saved as a JPEG.
            Assert.Equal({&HFF, &HD8}, saved.Take(2).Select(Function(b) CInt(b)))
        Next
        Assert.Equal({"Save As", "Save As"}, Captions)
    End Sub

    <Fact>
    Public Sub Tray_menu_and_double_click_restore_the_window_and_Exit_closes_it()
        ' Under Xvfb Mono reports the X server's window state once a form is shown, and the server
        ' never minimizes it; before that it reports the state that the program's code sets.
        OpenForm(show:=False)
        ' The tray icon's handler is reached only through a double-click event, so its non-public
        ' raiser is invoked with a two-click left-button event.
        Dim doubleClick As Action = Sub() GetType(NotifyIcon).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(Form.NotifyIcon1, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
        For Each restore As Action In New Action() {AddressOf Form.RestorePingLoggerToolStripMenuItem.PerformClick, doubleClick}
            ' The window is minimized before each route so that the Normal state checked
            ' afterwards can only come from that route.
            Form.WindowState = FormWindowState.Minimized
            restore()
            Assert.Equal(FormWindowState.Normal, Form.WindowState)
        Next

        Form.Show()
        ' Exit asks whether to save the settings; No closes the window without writing them.
        Answer("No")
        Form.ExitToolStripMenuItem.PerformClick()
        Assert.True(Form.IsDisposed)
        Assert.Equal({"Save Settings?"}, Captions)
    End Sub

    ''' <summary>
    ''' Moving focus to the threshold box makes the given box lose focus, which runs its correction;
    ''' the text returned is the corrected value.
    ''' </summary>
    Private Function Leave(box As TextBox, typed As String) As String
        box.Focus()
        box.Text = typed
        Form.threshholdTextBox.Focus()
        Return box.Text
    End Function

    <Fact>
    Public Sub Leaving_a_box_corrects_the_interval_and_the_number_of_data_points()
        OpenForm()
        ' The Settings tab is selected first so that its boxes are shown and can take focus.
        Form.TabControl1.SelectedTab = Form.SettingsTabPage
        ' 0 is raised to 1, a non-number becomes 2, and 5 is kept.
        Assert.Equal({"1", "2", "5"}, {Leave(Form.intervalTextBox, "0"), Leave(Form.intervalTextBox, "x"), Leave(Form.intervalTextBox, "5")})
        ' 5000 is capped at 2000, 9 is raised to 10, a non-number becomes 180, and 60 is kept.
        Assert.Equal({"2000", "10", "180", "60"}, {Leave(Form.NumDataPointsTextBox, "5000"), Leave(Form.NumDataPointsTextBox, "9"), Leave(Form.NumDataPointsTextBox, "x"), Leave(Form.NumDataPointsTextBox, "60")})
    End Sub
End Class
