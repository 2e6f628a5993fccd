' Stand-in for System.Windows.Forms.DataVisualization.Charting, used where the framework's chart
' control cannot run (Mono throws NotImplementedException as soon as a series or an area is
' added). It holds only the members that frmMain calls and paints plainly what was set: the
' visible titles, each point's value and label, and the legend's series names.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Column
        Pie
    End Enum

    Public MustInherit Class NamedElement
        Public Property Name As String = ""
        Friend Owner As Chart
    End Class

    Public Class ElementCollection(Of T As NamedElement)
        Inherits Collection(Of T)

        Private ReadOnly chart As Chart

        Friend Sub New(owner As Chart)
            chart = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                For Each element As T In Me
                    If element.Name = name Then Return element
                Next
                Throw New ArgumentException("No chart element is named " & name & ".")
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            item.Owner = chart
            MyBase.InsertItem(index, item)
            chart.Invalidate()
        End Sub
    End Class

    Public Class Axis
        Public Property Title As String = ""
    End Class

    Public Class ChartArea
        Inherits NamedElement
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Legend
        Inherits NamedElement
        Public Property Enabled As Boolean = True
    End Class

    Public Class Title
        Inherits NamedElement
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
    End Class

    Public Class DataPoint
        Public Property YValues As Double()
        Public Property Label As String = ""
        ''' <summary>
        ''' The tooltip is stored but never shown in this stub, unlike the library chart, which
        ''' shows it while the mouse rests on the point.
        ''' </summary>
        Public Property ToolTip As String = ""

        ''' <summary>
        ''' The x value is dropped in this stub, unlike the library's DataPoint, which keeps it as
        ''' XValue.
        ''' </summary>
        Public Sub New(xValue As Double, yValue As Double)
            YValues = New Double() {yValue}
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly series As Series

        Friend Sub New(owner As Series)
            series = owner
        End Sub

        ''' <summary>
        ''' Only the first y value is kept in this stub, unlike the library, whose Add keeps every y
        ''' value passed in the new point's YValues.
        ''' </summary>
        Public Overloads Function Add(ParamArray y As Double()) As DataPoint
            Dim point As New DataPoint(0, y(0))
            Add(point)
            Return point
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            MyBase.InsertItem(index, item)
            If series.Owner IsNot Nothing Then series.Owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If series.Owner IsNot Nothing Then series.Owner.Invalidate()
        End Sub
    End Class

    Public Class Series
        Inherits NamedElement
        ''' <summary>
        ''' The area and legend names are stored but never read here: every series is painted into
        ''' the one plot rectangle, unlike the library, which places each series in the area and
        ''' legend it names.
        ''' </summary>
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public ReadOnly Property Points As DataPointCollection

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Palette As Color() = {Color.SteelBlue, Color.IndianRed, Color.SeaGreen, Color.Goldenrod, Color.MediumPurple, Color.DarkOrange}

        Public ReadOnly Property ChartAreas As ElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As ElementCollection(Of Legend)
        Public ReadOnly Property Series As ElementCollection(Of Series)
        Public ReadOnly Property Titles As ElementCollection(Of Title)

        Public Sub New()
            ChartAreas = New ElementCollection(Of ChartArea)(Me)
            Legends = New ElementCollection(Of Legend)(Me)
            Series = New ElementCollection(Of Series)(Me)
            Titles = New ElementCollection(Of Title)(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim top As Single = 2
            For Each t As Title In Titles
                If t.Visible Then
                    g.DrawString(t.Text, New Font(Font, FontStyle.Bold), Brushes.Black, 4, top)
                    top += Font.Height + 4
                End If
            Next
            If ChartAreas.Count > 0 AndAlso ChartAreas(0).AxisY.Title <> "" Then
                g.DrawString(ChartAreas(0).AxisY.Title, Font, Brushes.DimGray, 4, top)
                top += Font.Height + 2
            End If
            ' A pie lists its points beside it, so only the other charts list their series.
            Dim pie As Boolean = Series.Count > 0 AndAlso Series(0).ChartType = SeriesChartType.Pie
            Dim legendWidth As Single = 0
            If Legends.Count > 0 AndAlso Legends(0).Enabled AndAlso Not pie Then
                Dim y As Single = top
                For s As Integer = 0 To Series.Count - 1
                    Dim x As Single = Width - 130
                    g.FillRectangle(New SolidBrush(Palette(s Mod Palette.Length)), x, y + 2, 10, 10)
                    g.DrawString(Series(s).Name, Font, Brushes.Black, x + 14, y)
                    y += Font.Height + 2
                Next
                legendWidth = 134
            End If
            Dim plot As New RectangleF(4, top, Math.Max(1, Width - legendWidth - 8), Math.Max(1, Height - top - 4))
            If pie Then
                PaintPie(g, Series(0), plot)
            Else
                PaintColumns(g, plot)
            End If
        End Sub

        ' One slice per point with a positive value, and beside the pie a line per point with its
        ' label and value.
        Private Sub PaintPie(g As Graphics, s As Series, plot As RectangleF)
            Dim total As Double = 0
            For Each p As DataPoint In s.Points
                If p.YValues(0) > 0 Then total += p.YValues(0)
            Next
            Dim size As Single = Math.Min(plot.Height, plot.Width / 2) - 4
            Dim angle As Single = 0
            Dim y As Single = plot.Top
            For i As Integer = 0 To s.Points.Count - 1
                Dim p As DataPoint = s.Points(i)
                Dim brush As New SolidBrush(Palette(i Mod Palette.Length))
                If total > 0 AndAlso p.YValues(0) > 0 AndAlso size > 0 Then
                    Dim sweep As Single = CSng(p.YValues(0) / total * 360)
                    g.FillPie(brush, plot.Left, plot.Top, size, size, angle, sweep)
                    angle += sweep
                End If
                g.FillRectangle(brush, plot.Left + size + 8, y + 2, 10, 10)
                g.DrawString(p.Label & "  " & p.YValues(0).ToString("0.0"), Font, Brushes.Black, plot.Left + size + 22, y)
                y += Font.Height + 2
            Next
        End Sub

        ' One bar per point, the series side by side, with each positive value written above its
        ' bar.
        Private Sub PaintColumns(g As Graphics, plot As RectangleF)
            Dim count As Integer = 0
            Dim max As Double = 0
            For Each s As Series In Series
                count = Math.Max(count, s.Points.Count)
                For Each p As DataPoint In s.Points
                    max = Math.Max(max, p.YValues(0))
                Next
            Next
            g.DrawLine(Pens.Gray, plot.Left, plot.Bottom - 1, plot.Right, plot.Bottom - 1)
            If count = 0 OrElse max <= 0 Then Return
            Dim slot As Single = plot.Width / (count * Series.Count)
            Dim room As Single = plot.Height - Font.Height - 2
            For si As Integer = 0 To Series.Count - 1
                Dim brush As New SolidBrush(Palette(si Mod Palette.Length))
                For i As Integer = 0 To Series(si).Points.Count - 1
                    Dim p As DataPoint = Series(si).Points(i)
                    ' Zero and negative values draw no bar in this stub, unlike the library column
                    ' chart, which draws a negative column below the zero line.
                    If p.YValues(0) > 0 Then
                        Dim h As Single = CSng(p.YValues(0) / max * room)
                        Dim x As Single = plot.Left + (i * Series.Count + si) * slot
                        g.FillRectangle(brush, x + 1, plot.Bottom - 1 - h, Math.Max(1, slot - 2), h)
                        g.DrawString(p.Label & " " & p.YValues(0).ToString("0.###"), Font, Brushes.Black, x, plot.Bottom - 1 - h - Font.Height)
                    End If
                Next
            Next
        End Sub
    End Class
End Namespace
