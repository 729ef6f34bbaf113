Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Base of the tests: opens MainForm the way the program does, answers its dialogs, lets its
''' timers tick, and afterwards closes it and removes the settings and log files the test wrote.
''' </summary>
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected Shared ReadOnly LogFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Ping Logger")
    Protected Shared ReadOnly SettingsFile As String = Path.Combine(LogFolder, "Ping Logger Settings.cfg")
    Protected Form As MainForm
    ''' <summary>Captions of the dialogs answered so far.</summary>
    Protected ReadOnly Captions As New List(Of String)
    ''' <summary>What is typed as the file name into a file dialog that is answered.</summary>
    Protected FileToType As String
    Private ReadOnly replies As New Queue(Of String)
    Private poll As Timer
    Private ReadOnly filesBefore As String()
    Private ReadOnly settingsBefore As Byte()

    Protected Sub New()
        Directory.CreateDirectory(LogFolder)
        If File.Exists(SettingsFile) Then
            settingsBefore = File.ReadAllBytes(SettingsFile)
            File.Delete(SettingsFile)
        End If
        filesBefore = Directory.GetFiles(LogFolder)
    End Sub

    ''' <summary>Creates the main window as My.Application does, and shows it unless told not to.</summary>
    Protected Sub OpenForm(Optional show As Boolean = True)
        Form = New Launcher().CreateMainForm()
        If Not show Then Return
        Form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Types the test's hosts into the four host boxes; all of them point at this machine.</summary>
    Protected Sub SetHosts(ParamArray hosts() As String)
        Dim boxes() As TextBox = {Form.ipAddrTextBox, Form.ipAddrTextBox2, Form.ipAddrTextBox3, Form.ipAddrTextBox4}
        For i As Integer = 0 To 3
            boxes(i).Text = If(i < hosts.Length, hosts(i), "")
        Next
    End Sub

    ''' <summary>Answers the next dialogs, in order, by clicking the buttons with these texts.</summary>
    Protected Sub Answer(ParamArray buttons() As String)
        For Each button As String In buttons
            replies.Enqueue(button)
        Next
        If poll IsNot Nothing Then Return
        poll = New Timer With {.Interval = 100}
        AddHandler poll.Tick,
            Sub()
                If replies.Count = 0 Then Return
                Dim dialogs = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso Not TypeOf f Is MainForm)
                Dim button As Button = dialogs.SelectMany(Function(f) f.Controls.OfType(Of Button)).LastOrDefault(Function(b) b.Text = replies.Peek())
                If button Is Nothing Then
                    ' A dialog that was not expected is noted and closed, so that the test fails instead of waiting.
                    For Each unexpected As Form In dialogs.ToList()
                        Captions.Add("Unexpected: " & unexpected.Text)
                        unexpected.Close()
                    Next
                    Return
                End If
                Captions.Add(button.FindForm().Text)
                If FileToType IsNot Nothing Then button.FindForm().Controls.OfType(Of ComboBox).ToList().ForEach(Sub(box) box.Text = FileToType)
                replies.Dequeue()
                button.PerformClick()
            End Sub
        poll.Start()
    End Sub

    ''' <summary>Runs the message loop for a while, so that timers tick and dialogs are answered.</summary>
    Protected Shared Sub Pump(milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Protected ReadOnly Property Series(index As Integer) As Series
        Get
            Return Form.Chart1.Series(index)
        End Get
    End Property

    ''' <summary>The text of the log file that the last Start began.</summary>
    Protected Function LogText() As String
        Dim logs = Directory.GetFiles(LogFolder, "Ping Log (*").Except(filesBefore)
        Return File.ReadAllText(logs.OrderBy(Function(f) File.GetLastWriteTime(f)).Last())
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then
            replies.Clear()
            Answer("No")
            Form.Close()
            Pump(300)
        End If
        If poll IsNot Nothing Then poll.Dispose()
        For Each written As String In Directory.GetFiles(LogFolder).Except(filesBefore)
            File.Delete(written)
        Next
        If settingsBefore IsNot Nothing Then File.WriteAllBytes(SettingsFile, settingsBefore)
    End Sub

    Private Class Launcher
        Inherits Global.Ping_Logger.My.MyApplication

        Function CreateMainForm() As MainForm
            OnCreateMainForm()
            Return Me.MainForm
        End Function
    End Class
End Class
