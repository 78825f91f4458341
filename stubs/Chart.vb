' Stand-in for the chart control of System.Windows.Forms.DataVisualization, which Mono leaves
' unimplemented. It holds only the members the program calls and draws them itself: the plot
' area, dashed grid, Y labels, series lines, legend and cursor line.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line
    End Enum

    Public Enum ChartValueType
        Int32
        [Single]
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dash
    End Enum

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New ChartAreaCollection(Me)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Series As New SeriesCollection
        Public ReadOnly Property Titles As New Collection(Of String)

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' This only repaints, whereas the library's DataBind binds the chart to its DataSource, a
        ''' property this stub lacks.
        ''' </summary>
        Public Sub DataBind()
            Invalidate()
        End Sub

        Public Sub SaveImage(ByVal imageStream As Stream, ByVal format As ImageFormat)
            Using bmp As New Bitmap(Width, Height)
                Using g As Graphics = Graphics.FromImage(bmp)
                    Draw(g)
                End Using
                bmp.Save(imageStream, format)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Draw(e.Graphics)
        End Sub

        Private Sub Draw(ByVal g As Graphics)
            g.Clear(BackColor)
            For Each area As ChartArea In ChartAreas
                Dim outer As RectangleF = area.Position.Within(ClientRectangle)
                Dim plot As RectangleF = area.InnerPlotPosition.Within(outer)
                Using b As New SolidBrush(area.BackColor)
                    g.FillRectangle(b, plot)
                End Using
                DrawGrid(g, area.AxisX, plot, False)
                DrawGrid(g, area.AxisY, plot, True)
                g.DrawRectangle(Pens.Black, plot.X, plot.Y, plot.Width, plot.Height)
                g.SetClip(plot)
                ' Every series is drawn in every area, because this stub ignores Series.ChartArea,
                ' which in the library ties a series to one named area.
                For Each s As Series In Series
                    DrawSeries(g, s, area, plot)
                Next
                Dim cx As Single = area.AxisX.ToPixel(area.CursorX.Position, plot, False)
                Using p As New Pen(area.CursorX.LineColor)
                    g.DrawLine(p, cx, plot.Top, cx, plot.Bottom)
                End Using
                g.ResetClip()
                ' Only the first legend is drawn, whatever legend each series names.
                If Legends.Count > 0 AndAlso Legends(0).Enabled Then DrawLegend(g, Legends(0), outer.Right + 4, outer.Top)
            Next
        End Sub

        Private Sub DrawGrid(ByVal g As Graphics, ByVal ax As Axis, ByVal plot As RectangleF, ByVal vertical As Boolean)
            Dim span As Double = ax.Maximum - ax.Minimum
            If span <= 0 OrElse Not ax.MajorGrid.Enabled Then Exit Sub
            Dim interval As Double = ax.MajorGrid.Interval
            If interval <= 0 Then interval = span / 10
            Using p As New Pen(ax.MajorGrid.LineColor)
                If ax.MajorGrid.LineDashStyle = ChartDashStyle.Dash Then p.DashStyle = DashStyle.Dash
                For n As Integer = 0 To CInt(Math.Floor(span / interval))
                    Dim v As Double = ax.Minimum + n * interval
                    Dim pos As Single = ax.ToPixel(v, plot, vertical)
                    If vertical Then
                        g.DrawLine(p, plot.Left, pos, plot.Right, pos)
                        If ax.LabelStyle.Enabled Then
                            Dim text As String = v.ToString()
                            Dim size As SizeF = g.MeasureString(text, Font)
                            g.DrawString(text, Font, Brushes.Black, plot.Left - size.Width - 2, pos - size.Height / 2)
                        End If
                    Else
                        ' The X axis gets grid lines but never labels here, while the library
                        ' labels both axes by default.
                        g.DrawLine(p, pos, plot.Top, pos, plot.Bottom)
                    End If
                Next
            End Using
        End Sub

        Private Sub DrawSeries(ByVal g As Graphics, ByVal s As Series, ByVal area As ChartArea, ByVal plot As RectangleF)
            Dim pts As New List(Of PointF)
            For n As Integer = 0 To s.Points.Count - 1
                Dim x As Double = s.Points.XValues(n)
                ' Points outside the X range are dropped before drawing, so the line starts at the
                ' first point inside, while the library draws the segment to an outside point and
                ' clips it at the plot edge.
                If x >= area.AxisX.Minimum AndAlso x <= area.AxisX.Maximum Then
                    pts.Add(New PointF(area.AxisX.ToPixel(x, plot, False), area.AxisY.ToPixel(s.Points.YValues(n), plot, True)))
                End If
            Next
            If pts.Count < 2 Then Exit Sub
            Using p As New Pen(s.Color, 2)
                g.DrawLines(p, pts.ToArray())
            End Using
        End Sub

        Private Sub DrawLegend(ByVal g As Graphics, ByVal lg As Legend, ByVal left As Single, ByVal top As Single)
            Dim lineH As Single = Font.Height + 4
            Dim width As Single = 30
            For Each s As Series In Series
                width = Math.Max(width, g.MeasureString(s.LegendText, Font).Width + 34)
            Next
            Using b As New SolidBrush(lg.BackColor)
                g.FillRectangle(b, left, top, width, lineH * Series.Count + 4)
            End Using
            For Each s As Series In Series
                Dim y As Single = top + 2 + lineH * Series.IndexOf(s)
                Using p As New Pen(s.Color, 2)
                    g.DrawLine(p, left + 4, y + lineH / 2, left + 26, y + lineH / 2)
                End Using
                g.DrawString(If(s.LegendText = "", s.Name, s.LegendText), Font, Brushes.Black, left + 30, y + 2)
            Next
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits Collection(Of ChartArea)
        Private ReadOnly mChart As Chart

        Friend Sub New(ByVal owner As Chart)
            mChart = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ChartArea
            Get
                For Each area As ChartArea In Me
                    If area.Name = name Then Return area
                Next
                Throw New ArgumentException("No chart area named " & name)
            End Get
        End Property

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ChartArea)
            item.CursorX.Owner = mChart
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Public Overloads Function Add(ByVal name As String) As Series
            Dim s As New Series With {.Name = name}
            Add(s)
            Return s
        End Function
    End Class

    Public Class ChartArea
        Public Property Name As String = ""
        Public Property BackColor As Color = Color.White
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property CursorX As New Cursor(Me)
        Public ReadOnly Property Position As New ElementPosition
        Public ReadOnly Property InnerPlotPosition As New ElementPosition
    End Class

    ' Percentages of the rectangle that holds the element; Auto fills the whole of it.
    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single = 100
        Public Property Height As Single = 100

        Friend Function Within(ByVal r As RectangleF) As RectangleF
            If Auto Then Return r
            Return New RectangleF(r.X + r.Width * X / 100, r.Y + r.Height * Y / 100, r.Width * Width / 100, r.Height * Height / 100)
        End Function
    End Class

    Public Class Axis
        Public Property Minimum As Double
        ''' <summary>
        ''' The range is fixed at 0 to 100 until set, while the library's default is NaN, meaning
        ''' the range is computed from the data, which this stub never does.
        ''' </summary>
        Public Property Maximum As Double = 100
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MajorTickMark As New Grid
        Public ReadOnly Property LabelStyle As New LabelStyle

        Friend Function ToPixel(ByVal value As Double, ByVal plot As RectangleF, ByVal vertical As Boolean) As Single
            Dim span As Double = Maximum - Minimum
            If span <= 0 Then span = 1
            If vertical Then Return CSng(plot.Bottom - (value - Minimum) / span * plot.Height)
            Return CSng(plot.Left + (value - Minimum) / span * plot.Width)
        End Function

        Friend Function FromPixel(ByVal pixel As Single, ByVal plot As RectangleF) As Double
            Return Minimum + (pixel - plot.Left) / plot.Width * (Maximum - Minimum)
        End Function
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property Interval As Double
        Public Property LineDashStyle As ChartDashStyle
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
    End Class

    Public Class Cursor
        Private ReadOnly mArea As ChartArea
        Friend Owner As Chart
        Public Property LineColor As Color = Color.Red
        ''' <summary>
        ''' The cursor starts at 0, so its line is drawn at once, while in the library the position
        ''' starts as NaN and no cursor shows.
        ''' </summary>
        Public Property Position As Double

        Friend Sub New(ByVal area As ChartArea)
            mArea = area
        End Sub

        Public Sub SetCursorPosition(ByVal newPosition As Double)
            Position = newPosition
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub

        ' The axis value under the pixel, rounded to a whole point when asked, kept within the axis.
        Public Sub SetCursorPixelPosition(ByVal point As PointF, ByVal roundToBoundary As Boolean)
            Dim plot As RectangleF = mArea.InnerPlotPosition.Within(mArea.Position.Within(Owner.ClientRectangle))
            Dim value As Double = mArea.AxisX.FromPixel(point.X, plot)
            If roundToBoundary Then value = Math.Round(value)
            SetCursorPosition(Math.Max(mArea.AxisX.Minimum, Math.Min(mArea.AxisX.Maximum, value)))
        End Sub
    End Class

    Public Class Legend
        Public Property Name As String = ""
        Public Property BackColor As Color = Color.White
        Public Property Enabled As Boolean = True
    End Class

    Public Class Series
        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType
        ''' <summary>
        ''' Series are black unless set, while the library gives each series without a color one
        ''' from its palette.
        ''' </summary>
        Public Property Color As Color = Color.Black
        Public Property LegendText As String = ""
        Public Property XValueType As ChartValueType
        Public Property YValueType As ChartValueType
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class DataPointCollection
        Friend ReadOnly XValues As New List(Of Double)
        Friend ReadOnly YValues As New List(Of Double)

        Public Sub AddXY(ByVal xValue As Double, ByVal yValue As Double)
            XValues.Add(xValue)
            YValues.Add(yValue)
        End Sub

        Public Sub Clear()
            XValues.Clear()
            YValues.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return XValues.Count
            End Get
        End Property
    End Class

End Namespace
