' STAND-IN for the line charts of System.Windows.Forms.DataVisualization.Charting, whose Mono
' assembly throws NotImplementedException in Series.Add, ChartAreas.Add, Legends.Add, Points.Clear
' and BeginInit. Only the members the program uses are here. The chart draws each series as a line
' over the points' order, on a Y scale fitted to all points, with the legend texts underneath.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point = 0
        Line = 3
    End Enum

    Public Enum Docking
        Top = 0
        Right = 1
        Bottom = 2
        Left = 3
    End Enum

    Public Class ChartArea
        Public Property Name As String = ""
    End Class

    Public Class Legend
        Public Property Name As String = ""
        Public Property Docking As Docking = Docking.Right
    End Class

    Public Class Title
        Public Property Text As String = ""
    End Class

    Public Class TitleCollection
        Inherits Collection(Of Title)

        Public Overloads Function Add(text As String) As Title
            Dim t As New Title With {.Text = text}
            Add(t)
            Return t
        End Function
    End Class

    ''' <summary>
    ''' A point: X as given (a string becomes its AxisLabel) and its Y values, strings read with '.'
    ''' as the decimal point.
    ''' </summary>
    Public Class DataPoint
        Public Property XValue As Double
        Public Property AxisLabel As String = ""
        Public Property YValues As Double() = {0}

        Public Sub SetValueXY(x As Object, ParamArray y As Object())
            If TypeOf x Is String Then
                AxisLabel = CStr(x)
            Else
                XValue = Convert.ToDouble(x, Globalization.CultureInfo.InvariantCulture)
            End If
            YValues = y.Select(Function(v) Convert.ToDouble(v, Globalization.CultureInfo.InvariantCulture)).ToArray
        End Sub
    End Class

    ''' <summary>
    ''' Changes to the points repaint the chart that holds their series.
    ''' </summary>
    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly mSerie As Series

        Friend Sub New(serie As Series)
            mSerie = serie
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            MyBase.InsertItem(index, item)
            mSerie.Chart?.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            mSerie.Chart?.Invalidate()
        End Sub
    End Class

    Public Class Series
        Public Property Name As String = ""
        ''' <summary>
        ''' The library's default chart type is Column; here it is Point, though OnPaint draws every
        ''' series as a line anyway.
        ''' </summary>
        Public Property ChartType As SeriesChartType = SeriesChartType.Point
        Public Property Color As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property LegendText As String = ""
        Public ReadOnly Property Points As DataPointCollection
        Friend Chart As Chart

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Private ReadOnly mChart As Chart

        Friend Sub New(chart As Chart)
            mChart = chart
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            item.Chart = mChart
            MyBase.InsertItem(index, item)
            mChart.Invalidate()
        End Sub

        Public Overloads Function Add(name As String) As Series
            Dim s As New Series With {.Name = name}
            Add(s)
            Return s
        End Function
    End Class

    Public Class Chart
        Inherits Control

        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Titles As New TitleCollection

        Public Sub New()
            Series = New SeriesCollection(Me)
            BackColor = Color.White
            DoubleBuffered = True
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim serie = Series.Where(Function(s) s.Points.Count > 0).ToList
            Dim hLeg As Integer = If(Legends.Count > 0, Series.Count * (Font.Height + 2), 0)
            Dim area As New Rectangle(45, 10 + If(Titles.Count > 0, Font.Height + 4, 0), Width - 55, 0)
            area.Height = Height - area.Top - hLeg - Font.Height - 10
            ' Only the first title is drawn, at the top left; the library draws every title in the
            ' collection.
            If Titles.Count > 0 Then g.DrawString(Titles(0).Text, Font, Brushes.Black, area.Left, 5)
            If area.Width < 10 Or area.Height < 10 Then Return
            g.DrawRectangle(Pens.Black, area)

            ' Y scale: the points' range widened to whole multiples of 5, a line every 5 (or 10, 15...)
            ' for at most five bands.
            If serie.Any Then
                Dim yy = serie.SelectMany(Function(s) s.Points.Select(Function(p) p.YValues(0))).ToList
                Dim yMin As Double = 5 * Math.Floor(yy.Min / 5), yMax As Double = 5 * Math.Ceiling(yy.Max / 5)
                If yMax = yMin Then yMax = yMin + 5
                Dim passo As Double = 5 * Math.Ceiling((yMax - yMin) / 25)
                For v As Double = yMin To yMax Step passo
                    Dim y As Single = CSng(area.Bottom - (v - yMin) * area.Height / (yMax - yMin))
                    g.DrawLine(Pens.LightGray, area.Left, y, area.Right, y)
                    g.DrawString(v.ToString("0.#"), Font, Brushes.Black, 2, y - Font.Height \ 2)
                Next
                ' X: the points' order; about six labels from the first series.
                Dim n As Integer = serie.Max(Function(s) s.Points.Count)
                ' Points are spaced by index, so XValue only labels the axis, whereas the library
                ' places a line series' points at their X values.
                Dim dx As Single = CSng(area.Width / Math.Max(1, n - 1))
                For i As Integer = 0 To serie(0).Points.Count - 1 Step Math.Max(1, (n - 1) \ 6)
                    Dim p As DataPoint = serie(0).Points(i)
                    g.DrawString(If(p.AxisLabel <> "", p.AxisLabel, p.XValue.ToString), Font, Brushes.Black, area.Left + i * dx - 6, area.Bottom + 2)
                Next
                ' Each series with points becomes a polyline whatever its ChartType or ChartArea,
                ' and a single point leaves no mark; the library draws a Point series as markers.
                For Each s As Series In serie
                    Using pn As New Pen(If(s.Color.IsEmpty, Color.Black, s.Color), s.BorderWidth)
                        Dim pts = s.Points.Select(Function(p, i) New PointF(area.Left + i * dx,
                            CSng(area.Bottom - (p.YValues(0) - yMin) * area.Height / (yMax - yMin)))).ToArray
                        If pts.Length > 1 Then g.DrawLines(pn, pts)
                    End Using
                Next
            End If

            ' The legend always sits under the plot, one entry per series, ignoring Legend.Docking
            ' and each series' Legend name, unlike the library.
            If Legends.Count > 0 Then
                Dim y As Integer = area.Bottom + Font.Height + 6
                For Each s As Series In Series
                    Using pn As New Pen(If(s.Color.IsEmpty, Color.Black, s.Color), 2)
                        g.DrawLine(pn, area.Left, y + Font.Height \ 2, area.Left + 25, y + Font.Height \ 2)
                    End Using
                    g.DrawString(If(s.LegendText <> "", s.LegendText, s.Name), Font, Brushes.Black, area.Left + 30, y)
                    y += Font.Height + 2
                Next
            End If
        End Sub
    End Class

End Namespace
