' Pings up to four hosts on independent timers, charts their round-trip times, and writes failures
' and slow replies to a timestamped log file in a "Ping Logger" folder under common application
' data. StartPinging locks the settings text boxes, sizes and clears the four chart series, sets
' every timer to the same interval and picks a new log file name. Each ping timer calls DoPing,
' which leaves the newest round-trip for its host in pingValues. ChartUpdateTimer moves those
' values onto the chart and resets each slot to -1. On load, settings come from the preferences
' hashtable and a .cfg file in the same folder, and they are saved back on close or when the Save
' button is clicked.
Imports System.Net.NetworkInformation
Imports System.IO
Imports System.Threading
Imports System.Text.RegularExpressions

Public Class MainForm
    ''' <summary>
    ''' Stays empty until StartPinging runs, and viewLogButton uses the empty value to tell that no
    ''' log exists yet this session.
    ''' </summary>
    Dim logFileName As String = ""

    'Settings 
    Private preferences As Hashtable = New Hashtable
    Dim SavedAlready As Boolean = False

    Private pinger As New System.Net.NetworkInformation.Ping
    ''' <summary>
    ''' One slot per host and chart series, indexes 0 to 3. A value of -1 means there has been no
    ''' successful reply since the last chart update.
    ''' </summary>
    Dim pingValues() As Integer = {-1, -1, -1, -1}
    ''' <summary>
    ''' Highest round-trip seen since StartPinging. It only grows, and ChartUpdateTimer uses it to
    ''' set the Y axis maximum.
    ''' </summary>
    Dim maxpingvalue As Integer = 0
    ''' <summary>
    ''' Points kept per series. StartPinging replaces this with the settings box value, limited to
    ''' the range 10 to 1999, or 2000 if the value is out of range.
    ''' </summary>
    Dim numDataPoints As Integer = 180
    ''' <summary>
    ''' Milliseconds passed to Ping.Send. StartPinging derives it from the interval and caps it at
    ''' 2000.
    ''' </summary>
    Dim pingTimeout As Integer = 1000
    ''' <summary>
    ''' Holds both the settings file and every log file.
    ''' </summary>
    Dim appDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Ping Logger"

    Private Sub startButton_Click(sender As Object, e As EventArgs) Handles startButton.Click
        StartPinging()
    End Sub

    Private Sub StartPinging()
        For Each control In SettingsTabPage.Controls
            If TypeOf control Is TextBox Then
                CType(control, TextBox).Enabled = False
            End If
        Next

        'Update numdatapoints
        numDataPoints = 2000
        Try
            ' Assigning the text to an Integer converts it implicitly, so non-numeric text throws
            ' and lands in the Catch.
            Dim tempRetVal As Integer = NumDataPointsTextBox.Text.Trim
            ' The box value is used if it lies from 10 up to 2000. Otherwise, or if the text is not
            ' a number, the limit stays 2000.
            If tempRetVal < numDataPoints And tempRetVal >= 10 Then
                numDataPoints = tempRetVal
            End If
        Catch ex As Exception
            'Ignore
        End Try

        ' Resetting the maximum lets the Y axis scale to the new run instead of an old spike.
        maxpingvalue = 0

        'Set up our display for pinging
        Chart1.Series.SuspendUpdates()
        ' Each series is filled with numDataPoints zeros so the chart starts at full width. Later,
        ' ChartUpdateTimer trims and appends one point per tick, so with 180 the count goes 180,
        ' 181, then trim to 180 and append to 181 again.
        For seriesIndex As Integer = 0 To 3 Step 1
            'now blank out the chart data
            Chart1.Series(seriesIndex).Points.Clear()
            For i As Integer = 1 To numDataPoints Step 1
                Chart1.Series(seriesIndex).Points.AddY(0)
            Next

            'First, snag the textboxes
            Dim host As String = ""
            ' Series index n always maps to the nth host box, the same mapping used by the tick
            ' handlers and ChartUpdateTimer.
            Select Case seriesIndex
                Case 0
                    host = ipAddrTextBox.Text.Trim
                Case 1
                    host = ipAddrTextBox2.Text.Trim
                Case 2
                    host = ipAddrTextBox3.Text.Trim
                Case 3
                    host = ipAddrTextBox4.Text.Trim
            End Select

            'And now show those in the legend for the chart (or not!)
            If host.Length > 0 Then
                Chart1.Series(seriesIndex).IsVisibleInLegend = True
                Chart1.Series(seriesIndex).LegendText = host
            Else
                Chart1.Series(seriesIndex).IsVisibleInLegend = False
            End If
        Next
        Chart1.Series.ResumeUpdates()
        Chart1.Invalidate()

        pingResultsTextBox.Text = ""

        'Ensure that if we're pinging quickly, we have a shorter timeout (to try to catch brief drops)
        pingTimeout = intervalTextBox.Text * 1000
        If pingTimeout > 2000 Then
            pingTimeout = 2000
        End If

        ' All five timers share one period, so each chart update usually follows at most one ping
        ' per host. The timers run independently, though, so a reply can arrive after the chart
        ' tick and only show up on the next one.
        pingTimer.Interval = intervalTextBox.Text * 1000
        PingTimer2.Interval = intervalTextBox.Text * 1000
        pingTimer3.Interval = intervalTextBox.Text * 1000
        pingTimer4.Interval = intervalTextBox.Text * 1000
        ChartUpdateTimer.Interval = intervalTextBox.Text * 1000
        pingTimer.Enabled = True
        PingTimer2.Enabled = True
        pingTimer3.Enabled = True
        pingTimer4.Enabled = True
        ChartUpdateTimer.Enabled = True

        ' Slashes and colons in the current time are not valid in file names, so they are
        ' replaced. Each start therefore creates a new log file.
        logFileName = appDataPath & "\Ping Log (" & Now.ToString.Replace("/", "-").Replace(":", "-") & ").txt"
        LogFileUpdate("Beginning of logfile")

        ' Anything but a whole number resets the threshold to 500.
        If Regex.IsMatch(threshholdTextBox.Text, "^\d+$") = False Then
            threshholdTextBox.Text = 500
        End If

    End Sub

    ''' <summary>
    ''' Stopping leaves the chart, pingValues and logFileName as they are, so View Log still opens
    ''' the last run's file.
    ''' </summary>
    Private Sub stopButton_Click(sender As Object, e As EventArgs) Handles stopButton.Click
        pingTimer.Enabled = False
        PingTimer2.Enabled = False
        pingTimer3.Enabled = False
        pingTimer4.Enabled = False
        ChartUpdateTimer.Enabled = False

        For Each control In SettingsTabPage.Controls
            If TypeOf control Is TextBox Then
                CType(control, TextBox).Enabled = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' The handler skips the ping when the box is empty. It passes the untrimmed text to DoPing,
    ''' while the legend uses the trimmed text.
    ''' </summary>
    Private Sub pingTimer_Tick(sender As Object, e As EventArgs) Handles pingTimer.Tick
        If Me.ipAddrTextBox.Text.Length > 0 Then
            DoPing(Me.ipAddrTextBox.Text, 0)
        End If
    End Sub

    Private Sub pingTimer2_Tick(sender As Object, e As EventArgs) Handles PingTimer2.Tick
        If Me.ipAddrTextBox2.Text.Length > 0 Then
            DoPing(ipAddrTextBox2.Text, 1)
        End If
    End Sub

    Private Sub pingTimer3_Tick(sender As Object, e As EventArgs) Handles pingTimer3.Tick
        If Me.ipAddrTextBox3.Text.Length > 0 Then
            DoPing(ipAddrTextBox3.Text, 2)
        End If
    End Sub

    Private Sub pingTimer4_Tick(sender As Object, e As EventArgs) Handles pingTimer4.Tick
        If Me.ipAddrTextBox4.Text.Length > 0 Then
            DoPing(ipAddrTextBox4.Text, 3)
        End If
    End Sub

    ''' <summary>
    ''' On a failed status, the status is reported and the slot is left unchanged, so if it was
    ''' still -1 the chart shows "Err". On success, the slot and the running maximum are updated.
    ''' The threshold check runs in both cases and converts the box text implicitly: with a
    ''' threshold of 500, a 620 ms reply is written to the log and the results box. Exceptions, such
    ''' as a host that cannot be resolved, go to LogError.
    ''' </summary>
    Private Sub DoPing(ByVal host As String, index As Integer)
        Try
            Dim reply As PingReply = pinger.Send(host, pingTimeout)

            If reply.Status <> IPStatus.Success Then
                PingUpdate("(" & Now.ToString & ") An error occurred trying to ping host " & host & ": " & reply.Status.ToString)
                LogFileUpdate("(" & Now.ToString & ") An error occurred trying to ping host " & host & ": " & reply.Status.ToString)
            Else
                pingValues(index) = reply.RoundtripTime

                If maxpingvalue < reply.RoundtripTime Then
                    maxpingvalue = reply.RoundtripTime
                End If
            End If

            If reply.RoundtripTime > threshholdTextBox.Text Then
                Debug.Print("Ping time threshhold exceeded")
                LogFileUpdate("(" & Now.ToString & ") Address " & reply.Address.ToString & " replied in " & reply.RoundtripTime.ToString & " ms. TTL=" & reply.Options.Ttl.ToString)
                PingUpdate("(" & Now.ToString & ") Address " & reply.Address.ToString & " replied in " & reply.RoundtripTime.ToString & " ms. TTL=" & reply.Options.Ttl.ToString)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub PingUpdate(ByVal textToAppend As String)
        pingResultsTextBox.AppendText(textToAppend & vbNewLine)
        ' Puts the caret after the newly appended text.
        Me.pingResultsTextBox.SelectionStart = Me.pingResultsTextBox.Text.Length

    End Sub

    ''' <summary>
    ''' Opens the file in append mode for each call, creating it if it is missing. A write failure
    ''' is reported in the results box instead of being thrown, so the timer handlers that call this
    ''' keep running.
    ''' </summary>
    Private Sub LogFileUpdate(ByVal textToAppend As String)
        Try
            Using sw As New StreamWriter(logFileName, True)
                sw.WriteLine(textToAppend)
                sw.Flush()
            End Using
        Catch ex As Exception
            PingUpdate("Error trying to write to log file! " & ex.Message & "; " & If(ex.InnerException Is Nothing, "", ex.InnerException.ToString))
        End Try

    End Sub

    Private Sub viewLogButton_Click(sender As Object, e As EventArgs) Handles viewLogButton.Click
        If logFileName <> "" Then
            Try
                ' The shell opens the .txt file with the program associated with that file type.
                Process.Start(logFileName)
            Catch ex As Exception
                MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        Else
            MessageBox.Show("No log file has been created this session!", "No log file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub openLogFolderButton_Click(sender As Object, e As EventArgs) Handles OpenLogFolderButton.Click
        Try
            Process.Start(appDataPath)
        Catch ex As Exception
            MessageBox.Show("Unable to open folder: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Asked on every close, including Exit from the tray menu. The close is never cancelled, so
    ''' answering No closes without saving.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If MsgBox("Would you like to save your current settings?", MsgBoxStyle.YesNo, "Save Settings?") = MsgBoxResult.Yes Then
            SaveSettings()
        End If
    End Sub

    ''' <summary>
    ''' Copies the settings-tab control values into preferences, then writes them to the .cfg file.
    ''' A message box reports either success or the error.
    ''' </summary>
    Public Sub SaveSettings()
        SaveControlValuesToHash(SettingsTabPage, preferences)
        Try
            SerializeHashTable(appDataPath & "\" & "Ping Logger Settings.cfg", preferences)
            MessageBox.Show("Settings successfully saved.", "Settings Saved", MessageBoxButtons.OK)
        Catch ex As Exception
            MessageBox.Show("Unable to save settings to disk: " & ex.Message, "Error saving settings", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure the folder exists, then loads the settings. Any failure is written to the results
    ''' box rather than stopping the form. The start-minimized and auto-log checks run only after
    ''' the settings are populated, so they use the restored checkbox, host and interval values.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not Directory.Exists(appDataPath) Then
            Try
                Directory.CreateDirectory(appDataPath)
            Catch ex As Exception
                PingUpdate("Unable to create folder for config and logging: " & ex.Message & "; " & If(ex.InnerException Is Nothing, "", ex.InnerException.ToString))
            End Try
        End If

        'Now, check for the settings file and load it, if it exists, then load the settings proper
        Try
            DeserializeHashTable(appDataPath & "\" & "Ping Logger Settings.cfg", preferences)
            PopulateControlValuesFromHash(SettingsTabPage, preferences)
        Catch ex As Exception
            PingUpdate("Unable to load preferences from preference file! " & ex.Message)
        End Try

        If StartMinimizedCheckBox.Checked Then
            Me.WindowState = FormWindowState.Minimized
        End If

        If AutoLogCheckBox.Checked Then
            StartPinging()
        End If
    End Sub

    ''' <summary>
    ''' Adds the inner exception's text, when there is one, and sends the message to both the
    ''' results box and the log. A message box appears only when showMessageBox is True, and DoPing
    ''' never passes True.
    ''' </summary>
    Private Sub LogError(ByRef ex As Exception, Optional showMessageBox As Boolean = False)
        Dim addString As String
        If ex.InnerException Is Nothing Then
            addString = ""
        Else
            addString = vbNewLine & ex.InnerException.ToString
        End If

        PingUpdate("(" & Now.ToString & ") An error occurred: " & ex.Message & addString)
        LogFileUpdate("(" & Now.ToString & ") An error occurred: " & ex.Message & addString)

        If showMessageBox Then
            MsgBox("An error occurred: " & ex.Message & addString, MsgBoxStyle.Exclamation, "Error")
        End If
    End Sub


    Private Sub ChartUpdateTimer_Tick(sender As Object, e As EventArgs) Handles ChartUpdateTimer.Tick
        Chart1.Series.SuspendUpdates()
        For seriesIndex As Integer = 0 To 3 Step 1
            'Remove "extra" data points
            While Chart1.Series(seriesIndex).Points.Count > numDataPoints
                Chart1.Series(seriesIndex).Points.RemoveAt(0)
            End While

            'Now, add in a new data point (or a blank, if the host is either down or haven't gotten a reply from it in the last pollcycle)
            Dim newPointText As String = ""
            ' A host with no reply since the last tick is plotted as 0 and labelled "Err" in its
            ' legend.
            If pingValues(seriesIndex) = -1 Then
                Chart1.Series(seriesIndex).Points.AddY(0)
                newPointText = "Err"
            Else
                Chart1.Series(seriesIndex).Points.AddY(pingValues(seriesIndex))
                newPointText = pingValues(seriesIndex).ToString & "ms"
            End If
            pingValues(seriesIndex) = -1 'Indicates "yet to respond" (prevents us from duplicately showing the same data point over and over until a new ping comes in, then we adjust the data point accordingly; otherwise, we may prematurely show an error that's not therE!

            'Now, update the legend text appropriately
            Dim host As String = ""
            Select Case seriesIndex
                Case 0
                    host = ipAddrTextBox.Text.Trim
                Case 1
                    host = ipAddrTextBox2.Text.Trim
                Case 2
                    host = ipAddrTextBox3.Text.Trim
                Case 3
                    host = ipAddrTextBox4.Text.Trim
            End Select

            'And now show those in the legend for the chart (or not!)
            If host.Length > 0 Then
                host = host & " (" & newPointText & ")"
                Chart1.Series(seriesIndex).IsVisibleInLegend = True
                Chart1.Series(seriesIndex).LegendText = host
            Else
                Chart1.Series(seriesIndex).IsVisibleInLegend = False
            End If
        Next

        'Reset the top-of-the-graph point for Y axis
        Chart1.ChartAreas(0).AxisY.Maximum = CInt(maxpingvalue + maxpingvalue * 0.1)

        Chart1.Series.ResumeUpdates()
        Chart1.Series.Invalidate()
    End Sub

    ''' <summary>
    ''' Non-numeric text becomes 2, and a number below 1 becomes 1. For example, "abc" becomes 2 and
    ''' "0" becomes 1. StartPinging multiplies the text by 1000 directly, so this is the only check
    ''' on the interval.
    ''' </summary>
    Private Sub intervalTextBox_LostFocus(sender As Object, e As EventArgs) Handles intervalTextBox.LostFocus
        Dim retVal As Integer = -1
        Try
            retVal = intervalTextBox.Text
            If retVal < 1 Then
                intervalTextBox.Text = 1
            End If
        Catch ex As Exception
            intervalTextBox.Text = 2
        End Try
    End Sub

    Private Sub ipAddrTextBox_TextChanged(sender As Object, e As EventArgs) Handles ipAddrTextBox.TextChanged, threshholdTextBox.TextChanged, ipAddrTextBox2.TextChanged, ipAddrTextBox3.TextChanged, ipAddrTextBox4.TextChanged, intervalTextBox.TextChanged
        SavedAlready = False
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        SaveSettings()
    End Sub

    ''' <summary>
    ''' The taskbar button is hidden while minimized. Double-clicking the tray icon or choosing the
    ''' Restore menu item sets the window to Normal, which fires Resize again and brings the button
    ''' back.
    ''' </summary>
    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        If WindowState = FormWindowState.Minimized Then
            ShowInTaskbar = False
        Else
            ShowInTaskbar = True
        End If
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        WindowState = FormWindowState.Normal
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub RestorePingLoggerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RestorePingLoggerToolStripMenuItem.Click
        Me.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Shared by the menu item and the Save Chart button. It writes the chart's current image as a
    ''' JPEG.
    ''' </summary>
    Private Sub SaveAsJPGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsJPGToolStripMenuItem.Click, SaveChartButton.Click
        Dim theFile As New SaveFileDialog
        With theFile
            .DefaultExt = ".jpg"
            .Filter = "JPEG Image | *.jpg"
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.CommonPictures)
            .OverwritePrompt = True
            .ValidateNames = True
        End With
        If theFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Me.Chart1.SaveImage(theFile.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
            Catch ex As Exception
                MessageBox.Show("Unable to save image: " & ex.Message, "Save File Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub



    ''' <summary>
    ''' Limits the value to 10 to 2000, and non-numeric text falls back to 180. For example, "5000"
    ''' becomes 2000 and "3" becomes 10. StartPinging repeats its own range check because the box
    ''' may never lose focus before Start is clicked.
    ''' </summary>
    Private Sub NumDataPointsTextBox_LostFocus(sender As Object, e As EventArgs) Handles NumDataPointsTextBox.LostFocus
        Dim retVal As Integer = -1
        Try
            retVal = NumDataPointsTextBox.Text
            If retVal > 2000 Then
                NumDataPointsTextBox.Text = 2000
            End If
            If retVal < 10 Then
                NumDataPointsTextBox.Text = 10
            End If
        Catch ex As Exception
            NumDataPointsTextBox.Text = 180
        End Try
    End Sub
End Class
