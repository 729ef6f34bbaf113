<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.StatusTabPage = New System.Windows.Forms.TabPage()
        Me.SaveChartButton = New System.Windows.Forms.Button()
        Me.pingResultsTextBox = New System.Windows.Forms.TextBox()
        Me.OpenLogFolderButton = New System.Windows.Forms.Button()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SaveAsJPGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.viewLogButton = New System.Windows.Forms.Button()
        Me.stopButton = New System.Windows.Forms.Button()
        Me.startButton = New System.Windows.Forms.Button()
        Me.SettingsTabPage = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumDataPointsTextBox = New System.Windows.Forms.TextBox()
        Me.StartMinimizedCheckBox = New System.Windows.Forms.CheckBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.AutoLogCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ipAddrTextBox2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ipAddrTextBox3 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ipAddrTextBox4 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.intervalTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.threshholdTextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ipAddrTextBox = New System.Windows.Forms.TextBox()
        Me.pingTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PingTimer2 = New System.Windows.Forms.Timer(Me.components)
        Me.pingTimer3 = New System.Windows.Forms.Timer(Me.components)
        Me.pingTimer4 = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.ChartUpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RestorePingLoggerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1.SuspendLayout()
        Me.StatusTabPage.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SettingsTabPage.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.StatusTabPage)
        Me.TabControl1.Controls.Add(Me.SettingsTabPage)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(700, 515)
        Me.TabControl1.TabIndex = 0
        '
        'StatusTabPage
        '
        Me.StatusTabPage.Controls.Add(Me.SaveChartButton)
        Me.StatusTabPage.Controls.Add(Me.pingResultsTextBox)
        Me.StatusTabPage.Controls.Add(Me.OpenLogFolderButton)
        Me.StatusTabPage.Controls.Add(Me.Chart1)
        Me.StatusTabPage.Controls.Add(Me.viewLogButton)
        Me.StatusTabPage.Controls.Add(Me.stopButton)
        Me.StatusTabPage.Controls.Add(Me.startButton)
        Me.StatusTabPage.Location = New System.Drawing.Point(4, 22)
        Me.StatusTabPage.Name = "StatusTabPage"
        Me.StatusTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.StatusTabPage.Size = New System.Drawing.Size(692, 489)
        Me.StatusTabPage.TabIndex = 0
        Me.StatusTabPage.Text = "Status"
        Me.StatusTabPage.UseVisualStyleBackColor = True
        '
        'SaveChartButton
        '
        Me.SaveChartButton.Location = New System.Drawing.Point(248, 23)
        Me.SaveChartButton.Name = "SaveChartButton"
        Me.SaveChartButton.Size = New System.Drawing.Size(138, 23)
        Me.SaveChartButton.TabIndex = 47
        Me.SaveChartButton.Text = "Save Chart &As Image..."
        Me.SaveChartButton.UseVisualStyleBackColor = True
        '
        'pingResultsTextBox
        '
        Me.pingResultsTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pingResultsTextBox.Location = New System.Drawing.Point(21, 373)
        Me.pingResultsTextBox.Multiline = True
        Me.pingResultsTextBox.Name = "pingResultsTextBox"
        Me.pingResultsTextBox.Size = New System.Drawing.Size(649, 93)
        Me.pingResultsTextBox.TabIndex = 46
        Me.pingResultsTextBox.Text = "Significant Events...."
        '
        'OpenLogFolderButton
        '
        Me.OpenLogFolderButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OpenLogFolderButton.Location = New System.Drawing.Point(559, 23)
        Me.OpenLogFolderButton.Name = "OpenLogFolderButton"
        Me.OpenLogFolderButton.Size = New System.Drawing.Size(111, 23)
        Me.OpenLogFolderButton.TabIndex = 45
        Me.OpenLogFolderButton.Text = "&Open Log Folder"
        Me.OpenLogFolderButton.UseVisualStyleBackColor = True
        '
        'Chart1
        '
        Me.Chart1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chart1.BackColor = System.Drawing.Color.LightBlue
        Me.Chart1.BackSecondaryColor = System.Drawing.Color.LightBlue
        Me.Chart1.BorderlineColor = System.Drawing.Color.Black
        ChartArea1.AxisX.MajorGrid.Enabled = False
        ChartArea1.AxisY.Title = "Ping (ms)"
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.ContextMenuStrip = Me.ContextMenuStrip2
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(21, 68)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series1.Label = " "
        Series1.Legend = "Legend1"
        Series1.LegendText = " "
        Series1.Name = "Series1"
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series2.Legend = "Legend1"
        Series2.LegendText = " "
        Series2.Name = "Series2"
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series3.Legend = "Legend1"
        Series3.LegendText = " "
        Series3.Name = "Series3"
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series4.Legend = "Legend1"
        Series4.LegendText = " "
        Series4.Name = "Series4"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Series.Add(Series3)
        Me.Chart1.Series.Add(Series4)
        Me.Chart1.Size = New System.Drawing.Size(649, 284)
        Me.Chart1.TabIndex = 44
        Me.Chart1.Text = "Chart1"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveAsJPGToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 26)
        '
        'SaveAsJPGToolStripMenuItem
        '
        Me.SaveAsJPGToolStripMenuItem.Name = "SaveAsJPGToolStripMenuItem"
        Me.SaveAsJPGToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SaveAsJPGToolStripMenuItem.Text = "Save &As .JPG..."
        '
        'viewLogButton
        '
        Me.viewLogButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.viewLogButton.Location = New System.Drawing.Point(442, 23)
        Me.viewLogButton.Name = "viewLogButton"
        Me.viewLogButton.Size = New System.Drawing.Size(111, 23)
        Me.viewLogButton.TabIndex = 43
        Me.viewLogButton.Text = "&View Log File"
        Me.viewLogButton.UseVisualStyleBackColor = True
        '
        'stopButton
        '
        Me.stopButton.Location = New System.Drawing.Point(102, 23)
        Me.stopButton.Name = "stopButton"
        Me.stopButton.Size = New System.Drawing.Size(75, 23)
        Me.stopButton.TabIndex = 18
        Me.stopButton.Text = "S&top"
        Me.stopButton.UseVisualStyleBackColor = True
        '
        'startButton
        '
        Me.startButton.Location = New System.Drawing.Point(21, 23)
        Me.startButton.Name = "startButton"
        Me.startButton.Size = New System.Drawing.Size(75, 23)
        Me.startButton.TabIndex = 17
        Me.startButton.Text = "&Start"
        Me.startButton.UseVisualStyleBackColor = True
        '
        'SettingsTabPage
        '
        Me.SettingsTabPage.Controls.Add(Me.Label3)
        Me.SettingsTabPage.Controls.Add(Me.NumDataPointsTextBox)
        Me.SettingsTabPage.Controls.Add(Me.StartMinimizedCheckBox)
        Me.SettingsTabPage.Controls.Add(Me.SaveButton)
        Me.SettingsTabPage.Controls.Add(Me.AutoLogCheckBox)
        Me.SettingsTabPage.Controls.Add(Me.Label10)
        Me.SettingsTabPage.Controls.Add(Me.ipAddrTextBox2)
        Me.SettingsTabPage.Controls.Add(Me.Label9)
        Me.SettingsTabPage.Controls.Add(Me.ipAddrTextBox3)
        Me.SettingsTabPage.Controls.Add(Me.Label8)
        Me.SettingsTabPage.Controls.Add(Me.ipAddrTextBox4)
        Me.SettingsTabPage.Controls.Add(Me.Label4)
        Me.SettingsTabPage.Controls.Add(Me.intervalTextBox)
        Me.SettingsTabPage.Controls.Add(Me.Label2)
        Me.SettingsTabPage.Controls.Add(Me.threshholdTextBox)
        Me.SettingsTabPage.Controls.Add(Me.Label1)
        Me.SettingsTabPage.Controls.Add(Me.ipAddrTextBox)
        Me.SettingsTabPage.Location = New System.Drawing.Point(4, 22)
        Me.SettingsTabPage.Name = "SettingsTabPage"
        Me.SettingsTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.SettingsTabPage.Size = New System.Drawing.Size(692, 489)
        Me.SettingsTabPage.TabIndex = 1
        Me.SettingsTabPage.Text = "Settings"
        Me.SettingsTabPage.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(156, 13)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Number of data points on chart:"
        '
        'NumDataPointsTextBox
        '
        Me.NumDataPointsTextBox.Location = New System.Drawing.Point(186, 181)
        Me.NumDataPointsTextBox.Name = "NumDataPointsTextBox"
        Me.NumDataPointsTextBox.Size = New System.Drawing.Size(78, 20)
        Me.NumDataPointsTextBox.TabIndex = 7
        Me.NumDataPointsTextBox.Text = "180"
        '
        'StartMinimizedCheckBox
        '
        Me.StartMinimizedCheckBox.AutoSize = True
        Me.StartMinimizedCheckBox.Location = New System.Drawing.Point(186, 249)
        Me.StartMinimizedCheckBox.Name = "StartMinimizedCheckBox"
        Me.StartMinimizedCheckBox.Size = New System.Drawing.Size(134, 17)
        Me.StartMinimizedCheckBox.TabIndex = 9
        Me.StartMinimizedCheckBox.Text = "Start minimized (to tray)"
        Me.StartMinimizedCheckBox.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(29, 292)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(124, 23)
        Me.SaveButton.TabIndex = 10
        Me.SaveButton.Text = "&Save Settings"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'AutoLogCheckBox
        '
        Me.AutoLogCheckBox.AutoSize = True
        Me.AutoLogCheckBox.Location = New System.Drawing.Point(186, 226)
        Me.AutoLogCheckBox.Name = "AutoLogCheckBox"
        Me.AutoLogCheckBox.Size = New System.Drawing.Size(135, 17)
        Me.AutoLogCheckBox.TabIndex = 8
        Me.AutoLogCheckBox.Text = "Start logging on startup"
        Me.AutoLogCheckBox.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(26, 54)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(156, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "IP address or hostname to ping:"
        '
        'ipAddrTextBox2
        '
        Me.ipAddrTextBox2.Location = New System.Drawing.Point(186, 51)
        Me.ipAddrTextBox2.Name = "ipAddrTextBox2"
        Me.ipAddrTextBox2.Size = New System.Drawing.Size(208, 20)
        Me.ipAddrTextBox2.TabIndex = 2
        Me.ipAddrTextBox2.Text = "4.2.2.2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(26, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(156, 13)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "IP address or hostname to ping:"
        '
        'ipAddrTextBox3
        '
        Me.ipAddrTextBox3.Location = New System.Drawing.Point(186, 77)
        Me.ipAddrTextBox3.Name = "ipAddrTextBox3"
        Me.ipAddrTextBox3.Size = New System.Drawing.Size(208, 20)
        Me.ipAddrTextBox3.TabIndex = 3
        Me.ipAddrTextBox3.Text = "208.67.222.222"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(26, 106)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(156, 13)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "IP address or hostname to ping:"
        '
        'ipAddrTextBox4
        '
        Me.ipAddrTextBox4.Location = New System.Drawing.Point(186, 103)
        Me.ipAddrTextBox4.Name = "ipAddrTextBox4"
        Me.ipAddrTextBox4.Size = New System.Drawing.Size(208, 20)
        Me.ipAddrTextBox4.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(67, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 13)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Ping every X seconds:"
        '
        'intervalTextBox
        '
        Me.intervalTextBox.Location = New System.Drawing.Point(186, 129)
        Me.intervalTextBox.Name = "intervalTextBox"
        Me.intervalTextBox.Size = New System.Drawing.Size(78, 20)
        Me.intervalTextBox.TabIndex = 5
        Me.intervalTextBox.Text = "2"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 158)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(154, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Log if reply over X milliseconds:"
        '
        'threshholdTextBox
        '
        Me.threshholdTextBox.Location = New System.Drawing.Point(186, 155)
        Me.threshholdTextBox.Name = "threshholdTextBox"
        Me.threshholdTextBox.Size = New System.Drawing.Size(78, 20)
        Me.threshholdTextBox.TabIndex = 6
        Me.threshholdTextBox.Text = "250"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 13)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "IP address or hostname to ping:"
        '
        'ipAddrTextBox
        '
        Me.ipAddrTextBox.Location = New System.Drawing.Point(186, 25)
        Me.ipAddrTextBox.Name = "ipAddrTextBox"
        Me.ipAddrTextBox.Size = New System.Drawing.Size(208, 20)
        Me.ipAddrTextBox.TabIndex = 1
        Me.ipAddrTextBox.Text = "8.8.8.8"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(186, 51)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(208, 20)
        Me.TextBox3.TabIndex = 2
        Me.TextBox3.Text = "4.2.2.2"
        '
        'ChartUpdateTimer
        '
        Me.ChartUpdateTimer.Interval = 1000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Ping Logger"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RestorePingLoggerToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(181, 48)
        '
        'RestorePingLoggerToolStripMenuItem
        '
        Me.RestorePingLoggerToolStripMenuItem.Name = "RestorePingLoggerToolStripMenuItem"
        Me.RestorePingLoggerToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.RestorePingLoggerToolStripMenuItem.Text = "&Restore Ping Logger"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 515)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainForm"
        Me.Text = "Ping Logger"
        Me.TabControl1.ResumeLayout(False)
        Me.StatusTabPage.ResumeLayout(False)
        Me.StatusTabPage.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.SettingsTabPage.ResumeLayout(False)
        Me.SettingsTabPage.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents StatusTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SettingsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents viewLogButton As System.Windows.Forms.Button
    Friend WithEvents stopButton As System.Windows.Forms.Button
    Friend WithEvents startButton As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ipAddrTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ipAddrTextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ipAddrTextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents intervalTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents threshholdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ipAddrTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AutoLogCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents pingTimer As System.Windows.Forms.Timer
    Friend WithEvents PingTimer2 As System.Windows.Forms.Timer
    Friend WithEvents pingTimer3 As System.Windows.Forms.Timer
    Friend WithEvents pingTimer4 As System.Windows.Forms.Timer
    Friend WithEvents OpenLogFolderButton As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents pingResultsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ChartUpdateTimer As System.Windows.Forms.Timer
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumDataPointsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StartMinimizedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RestorePingLoggerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SaveAsJPGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveChartButton As System.Windows.Forms.Button

End Class
