' A plain stand-in for System.Windows.Forms.DataVisualization.Charting.Chart (whose Mono assembly is
' an empty shell): a Control that keeps its chart areas, series, titles and legends, paints each
' series as a line or as bars with the points' labels along the bottom and the titles on top, and
' tells which data point lies at a place. No axis styling, zoom, cursors or legend. Not the
' framework's chart.
Imports System.ComponentModel

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Palette As Color() = {Color.SteelBlue, Color.DarkOrange, Color.SeaGreen, Color.Purple}
        Public ReadOnly Property ChartAreas As ChartNamedElementCollection(Of ChartArea)
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Titles As ChartNamedElementCollection(Of Title)
        Public ReadOnly Property Legends As ChartNamedElementCollection(Of Legend)

        Public Sub New()
            ChartAreas = New ChartNamedElementCollection(Of ChartArea)(Me)
            Series = New SeriesCollection(Me)
            Titles = New ChartNamedElementCollection(Of Title)(Me)
            Legends = New ChartNamedElementCollection(Of Legend)(Me)
            BackColor = Color.White
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>The data point painted at (x, y), the last painted first; else a result with PointIndex -1.</summary>
        Public Function HitTest(ByVal x As Integer, ByVal y As Integer) As HitTestResult
            Dim shapes = Layout()
            For k As Integer = shapes.Count - 1 To 0 Step -1
                If shapes(k).Item3.Contains(x, y) Then
                    Dim s As Series = shapes(k).Item1
                    Dim area As ChartArea = ChartAreas.FirstOrDefault(Function(a) a.Name = s.ChartArea)
                    Return New HitTestResult With {.ChartArea = area, .ChartElementType = ChartElementType.DataPoint,
                        .Object = s.Points(shapes(k).Item2), .PointIndex = shapes(k).Item2, .Series = s}
                End If
            Next
            Return New HitTestResult
        End Function

        Private Shared Function IsBars(ByVal s As Series) As Boolean
            Return {SeriesChartType.Bar, SeriesChartType.StackedBar, SeriesChartType.Column, SeriesChartType.StackedColumn}.Contains(s.ChartType)
        End Function

        Private Function PlotArea() As Rectangle
            Return New Rectangle(70, 30, Math.Max(1, Width - 90), Math.Max(1, Height - 60))
        End Function

        Private Function Slots() As Integer
            Return Math.Max(1, Series.Select(Function(s) s.Points.Count).DefaultIfEmpty(0).Max)
        End Function

        ''' <summary>The lowest and highest value shown, zero included.</summary>
        Private Function Range() As Double()
            Dim values = Series.SelectMany(Function(s) s.Points).Select(Function(p) p.YValues(0)).Concat({0.0})
            Dim r As Double() = {values.Min, values.Max}
            If r(1) = r(0) Then r(1) = r(0) + 1
            Return r
        End Function

        Private Function YOf(ByVal v As Double, ByVal r As Double(), ByVal plot As Rectangle) As Integer
            Return CInt(plot.Bottom - (v - r(0)) / (r(1) - r(0)) * plot.Height)
        End Function

        ''' <summary>Each point's painted shape: its bar, or the marker of its line.</summary>
        Private Function Layout() As List(Of Tuple(Of Series, Integer, Rectangle))
            Dim shapes As New List(Of Tuple(Of Series, Integer, Rectangle))
            Dim plot As Rectangle = PlotArea()
            Dim r As Double() = Range()
            Dim slotW As Double = plot.Width / Slots()
            Dim bars As List(Of Series) = Series.Where(AddressOf IsBars).ToList
            Dim barW As Double = slotW * 0.7 / Math.Max(1, bars.Count)
            Dim y0 As Integer = YOf(0, r, plot)
            For Each s As Series In Series
                For i As Integer = 0 To s.Points.Count - 1
                    Dim y As Integer = YOf(s.Points(i).YValues(0), r, plot)
                    Dim left As Double = plot.Left + slotW * i
                    If IsBars(s) Then
                        Dim x As Integer = CInt(left + slotW * 0.15 + barW * bars.IndexOf(s))
                        shapes.Add(Tuple.Create(s, i, New Rectangle(x, Math.Min(y, y0) - 1, Math.Max(1, CInt(barW)), Math.Abs(y - y0) + 2)))
                    Else
                        shapes.Add(Tuple.Create(s, i, New Rectangle(CInt(left + slotW / 2) - 4, y - 4, 9, 9)))
                    End If
                Next
            Next
            Return shapes
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim plot As Rectangle = PlotArea()
            Dim r As Double() = Range()
            Dim slotW As Double = plot.Width / Slots()
            Dim centre As New StringFormat With {.Alignment = StringAlignment.Center}
            Dim right As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}

            g.DrawString(String.Join("  ", Titles.Select(Function(t) t.Text)), Font, Brushes.Black, New RectangleF(0, 5, Width, 20), centre)
            g.DrawRectangle(Pens.Gray, plot)
            g.DrawLine(Pens.Black, plot.Left, YOf(0, r, plot), plot.Right, YOf(0, r, plot))
            For Each v As Double In {r(0), 0, r(1)}
                g.DrawString(v.ToString("#,##0"), Font, Brushes.Black, New RectangleF(0, YOf(v, r, plot) - 10, plot.Left - 4, 20), right)
            Next

            Dim shapes = Layout()
            For Each s As Series In Series
                Dim own = shapes.Where(Function(p) p.Item1 Is s).ToList
                Dim sColor As Color = Palette(Series.IndexOf(s) Mod Palette.Length)
                For Each p In own
                    Dim pColor As Color = If(s.Points(p.Item2).Color.IsEmpty, sColor, s.Points(p.Item2).Color)
                    Using b As New SolidBrush(pColor), pen As New Pen(pColor, 2)
                        If IsBars(s) Then
                            g.FillRectangle(b, p.Item3)
                        Else
                            If p.Item2 > 0 Then
                                Dim q As Rectangle = own(own.IndexOf(p) - 1).Item3
                                g.DrawLine(pen, q.X + 4, q.Y + 4, p.Item3.X + 4, p.Item3.Y + 4)
                            End If
                            g.FillEllipse(b, p.Item3)
                        End If
                    End Using
                Next
            Next

            For i As Integer = 0 To Slots() - 1
                Dim n As Integer = i
                Dim label As String = Series.Where(Function(s) s.Points.Count > n).Select(Function(s) s.Points(n).AxisLabel).FirstOrDefault(Function(t) t <> "")
                g.DrawString(label, Font, Brushes.Black, New RectangleF(CSng(plot.Left + slotW * i), plot.Bottom + 4, CSng(slotW), 20), centre)
            Next
        End Sub
    End Class
End Namespace
