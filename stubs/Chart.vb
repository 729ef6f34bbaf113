' Stand-in for the .NET Framework's Windows Forms chart, used where Ping Logger is built outside
' Windows: Mono's own chart throws NotImplementedException from Chart.BeginInit. It holds only the
' members that MainForm uses, keeps what it is given and paints it plainly: each series as a line
' scaled to AxisY.Maximum, and the legend's visible entries.
Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        FastLine
    End Enum

    Public Class Grid
        Public Property Enabled As Boolean = True
    End Class

    Public Class Axis
        Public ReadOnly Property MajorGrid As New Grid
        Public Property Title As String = ""
        ''' <summary>
        ''' Maximum starts at 0 in this stub; the library's default is NaN, which means automatic
        ''' scaling. At 0, Draw lays every line flat along the bottom of the plot.
        ''' </summary>
        Public Property Maximum As Double
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Legend
        Public Property Name As String
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of Double)

        ''' <summary>
        ''' Unlike the library's AddY, this one returns nothing rather than the index of the new
        ''' point.
        ''' </summary>
        Public Sub AddY(yValue As Double)
            Add(yValue)
        End Sub
    End Class

    Public Class Series
        Public Property ChartArea As String
        Public Property ChartType As SeriesChartType
        Public Property Label As String
        Public Property Legend As String
        Public Property LegendText As String
        Public Property Name As String
        Public Property IsVisibleInLegend As Boolean = True
        ''' <summary>
        ''' Points here are plain Doubles, so Points(i) is the Y value itself rather than a
        ''' DataPoint.
        ''' </summary>
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Private ReadOnly owner As Chart
        Private suspended As Integer

        Friend Sub New(owner As Chart)
            Me.owner = owner
        End Sub

        Public Sub SuspendUpdates()
            suspended += 1
        End Sub

        Public Sub ResumeUpdates()
            If suspended > 0 Then suspended -= 1
            Invalidate()
        End Sub

        Public Sub Invalidate()
            If suspended = 0 Then owner.Invalidate()
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly seriesColors() As Color = {Color.Blue, Color.Red, Color.Green, Color.DarkOrange}

        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Series As SeriesCollection
        Public Property BackSecondaryColor As Color
        Public Property BorderlineColor As Color

        Public Sub New()
            Series = New SeriesCollection(Me)
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub SaveImage(imageFileName As String, format As ImageFormat)
            Using picture As New Bitmap(Width, Height)
                Using g As Graphics = Graphics.FromImage(picture)
                    Draw(g)
                End Using
                picture.Save(imageFileName, format)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Draw(e.Graphics)
            MyBase.OnPaint(e)
        End Sub

        Private Sub Draw(g As Graphics)
            g.Clear(BackColor)
            Dim axisY As Axis = ChartAreas(0).AxisY
            Dim plot As New Rectangle(40, 10, Math.Max(Width - 200, 1), Math.Max(Height - 30, 1))
            g.FillRectangle(Brushes.White, plot)
            g.DrawRectangle(Pens.Black, plot)
            g.DrawString(axisY.Maximum.ToString, Font, Brushes.Black, 4, plot.Top)
            Dim unturned As Drawing2D.GraphicsState = g.Save()
            g.TranslateTransform(4, plot.Bottom)
            g.RotateTransform(-90)
            g.DrawString(axisY.Title, Font, Brushes.Black, 0, 0)
            g.Restore(unturned)

            Dim legendTop As Integer = plot.Top
            For seriesIndex As Integer = 0 To Series.Count - 1
                Dim line As Series = Series(seriesIndex)
                Dim seriesColor As Color = seriesColors(seriesIndex Mod seriesColors.Length)
                If line.Points.Count > 1 Then
                    Dim corners(line.Points.Count - 1) As PointF
                    For i As Integer = 0 To line.Points.Count - 1
                        Dim height As Double = 0
                        If axisY.Maximum > 0 Then height = Math.Min(line.Points(i), axisY.Maximum) / axisY.Maximum * plot.Height
                        corners(i) = New PointF(plot.Left + i * plot.Width / (line.Points.Count - 1), plot.Bottom - height)
                    Next
                    Using linePen As New Pen(seriesColor)
                        g.DrawLines(linePen, corners)
                    End Using
                End If
                If line.IsVisibleInLegend Then
                    Using swatch As New SolidBrush(seriesColor)
                        g.FillRectangle(swatch, plot.Right + 10, legendTop + 3, 12, 8)
                    End Using
                    g.DrawString(line.LegendText, Font, Brushes.Black, plot.Right + 26, legendTop)
                    legendTop += Font.Height + 4
                End If
            Next
        End Sub
    End Class
End Namespace
