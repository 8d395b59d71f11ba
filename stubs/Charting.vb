' Stand-in for the chart control (System.Windows.Forms.DataVisualization.Charting): Mono's own
' assembly throws NotImplementedException as soon as a ChartArea is added. It keeps what the
' program sets and paints plainly: the background, and each enabled series as a line through its
' points, scaled to the axis range (the set Minimum and Maximum, else the data's).
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point
        FastPoint
        Line
        FastLine
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDot
        DashDotDot
        Dot
        Solid
    End Enum

    Public Enum ChartValueType
        Auto
        [Double]
    End Enum

    Public Enum IntervalAutoMode
        FixedCount
        VariableCount
    End Enum

    Public Enum ScrollBarButtonStyles
        None
        ResetZoom
    End Enum

    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum ChartColorPalette
        None
        BrightPastel
    End Enum

    Public Enum ChartElementType
        [Nothing]
        PlottingArea
        Axis
        LegendItem
    End Enum

    Public Class ChartNamedElement
        Public Property Name As String = ""

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Elements in order, found by index or by name.
    ''' </summary>
    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                Dim found As T = Me.FirstOrDefault(Function(element) element.Name = name)
                If found Is Nothing Then Throw New ArgumentException("No element is named " & name)
                Return found
            End Get
        End Property
    End Class

    Public Class ChartAreaCollection
        Inherits ChartNamedElementCollection(Of ChartArea)
        Friend Owner As Chart

        Protected Overrides Sub InsertItem(index As Integer, item As ChartArea)
            item.Owner = Owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class LegendCollection
        Inherits ChartNamedElementCollection(Of Legend)
    End Class

    Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)

        ''' <summary>
        ''' The chart repaints its series itself when it is invalidated.
        ''' </summary>
        Public Sub Invalidate()
        End Sub

        Public Overloads Function Add(name As String) As Series
            Dim series As New Series(name)
            Add(series)
            Return series
        End Function
    End Class

    Public Class TitleCollection
        Inherits ChartNamedElementCollection(Of Title)

        Public Overloads Function Add(text As String) As Title
            Dim title As New Title() With {.Name = text, .Text = text}
            Add(title)
            Return title
        End Function
    End Class

    Public Class Title
        Inherits ChartNamedElement
        Public Property Text As String
        Public Property Alignment As ContentAlignment
    End Class

    Public Class LegendItem
        Inherits ChartNamedElement
        Public Property Color As Color
        Public Property BorderColor As Color
        Public Property BorderWidth As Integer
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property Enabled As Boolean = True
        Public Property IsDockedInsideChartArea As Boolean
        Public Property DockedToChartArea As String
        Public Property Docking As Docking
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public ReadOnly Property CustomItems As New Collection(Of LegendItem)

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()

        Public Sub New(xValue As Double, yValue As Double)
            Me.XValue = xValue
            YValues = New Double() {yValue}
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
        Implements IDisposable

        ''' <summary>
        ''' A point added by Y alone stands at its 1-based position.
        ''' </summary>
        Public Function AddY(yValue As Double) As Integer
            Add(New DataPoint(Count + 1, yValue))
            Return Count - 1
        End Function

        Public Function AddXY(xValue As Object, yValue As Object) As Integer
            Add(New DataPoint(Convert.ToDouble(xValue), Convert.ToDouble(yValue)))
            Return Count - 1
        End Function

        ''' <summary>
        ''' Replaces the points by pairs of the two sequences.
        ''' </summary>
        Public Sub DataBindXY(xValue As IEnumerable, yValue As IEnumerable)
            Clear()
            Dim ys As IEnumerator = yValue.GetEnumerator()
            For Each x As Object In xValue
                If Not ys.MoveNext() Then Exit For
                AddXY(x, ys.Current)
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Clear()
        End Sub
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType
        Public Property Color As Color = Color.Empty
        Public Property YValueType As ChartValueType
        Public Property BorderWidth As Integer = 1
        Public Property MarkerSize As Integer = 5
        Public Property Enabled As Boolean = True
        Public Property ToolTip As String = ""
        Public Property YAxisType As AxisType
        Public ReadOnly Property Points As New DataPointCollection()

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class LabelStyle
        Public Property ForeColor As Color
        Public Property Format As String = ""
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property LineColor As Color
        Public Property Interval As Double = Double.NaN
    End Class

    Public Class TickMark
        Public Property LineColor As Color
        Public Property Interval As Double = Double.NaN
    End Class

    Public Class AxisScaleBreakStyle
        Public Property Enabled As Boolean
        Public Property LineColor As Color
    End Class

    Public Class AxisScrollBar
        Public Property BackColor As Color
        Public Property ButtonColor As Color
        Public Property ButtonStyle As ScrollBarButtonStyles
        Public Property LineColor As Color
        Public Property Size As Double
    End Class

    ''' <summary>
    ''' The stand-in never zooms, so there is no zoom to reset.
    ''' </summary>
    Public Class AxisScaleView
        Public Property Zoomable As Boolean
        ''' <summary>
        ''' IsZoomed stays False here because nothing sets it and ZoomReset does nothing, while the
        ''' library's axis view reports True after a user or code zoom and ZoomReset restores the
        ''' earlier view.
        ''' </summary>
        Public ReadOnly Property IsZoomed As Boolean

        Public Sub ZoomReset()
        End Sub
    End Class

    ''' <summary>
    ''' Minimum, Maximum and Interval keep what is set; NaN means automatic. A change of the range
    ''' or the scale repaints the chart that shows the axis.
    ''' </summary>
    Public Class Axis
        Inherits ChartNamedElement
        Private ReadOnly area As ChartArea
        Private minimumValue As Double = Double.NaN
        Private maximumValue As Double = Double.NaN
        Private intervalValue As Double = Double.NaN
        Private isLogarithmicValue As Boolean
        Private logarithmBaseValue As Double = 10

        Public Property Minimum As Double
            Get
                Return minimumValue
            End Get
            Set(value As Double)
                minimumValue = value
                area.RecalculateAxesScale()
            End Set
        End Property

        Public Property Maximum As Double
            Get
                Return maximumValue
            End Get
            Set(value As Double)
                maximumValue = value
                area.RecalculateAxesScale()
            End Set
        End Property

        Public Property Interval As Double
            Get
                Return intervalValue
            End Get
            Set(value As Double)
                intervalValue = value
                area.RecalculateAxesScale()
            End Set
        End Property

        Public Property IsLogarithmic As Boolean
            Get
                Return isLogarithmicValue
            End Get
            Set(value As Boolean)
                isLogarithmicValue = value
                area.RecalculateAxesScale()
            End Set
        End Property

        Public Property LogarithmBase As Double
            Get
                Return logarithmBaseValue
            End Get
            Set(value As Double)
                logarithmBaseValue = value
                area.RecalculateAxesScale()
            End Set
        End Property

        Public Property IntervalAutoMode As IntervalAutoMode
        Public Property IsStartedFromZero As Boolean = True
        Public Property IsLabelAutoFit As Boolean = True
        Public Property LineColor As Color = Color.Black
        Public Property Title As String = ""
        Public Property TitleForeColor As Color
        Public ReadOnly Property LabelStyle As New LabelStyle()
        Public ReadOnly Property MajorGrid As New Grid()
        Public ReadOnly Property MinorGrid As New Grid() With {.Enabled = False}
        Public ReadOnly Property MajorTickMark As New TickMark()
        Public ReadOnly Property ScaleBreakStyle As New AxisScaleBreakStyle()
        Public ReadOnly Property ScrollBar As New AxisScrollBar()
        Public ReadOnly Property ScaleView As New AxisScaleView()

        Public Sub New(name As String, area As ChartArea)
            Me.Name = name
            Me.area = area
        End Sub
    End Class

    Public Class Cursor
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
        Public Property Interval As Double = 1
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public Property BackColor As Color
        Public Property BorderColor As Color
        Public Property ShadowColor As Color
        Public ReadOnly Property AxisX As New Axis("X axis", Me)
        Public ReadOnly Property AxisY As New Axis("Y (Value) axis", Me)
        Public ReadOnly Property AxisY2 As New Axis("Secondary Y (Value) axis", Me)
        Public ReadOnly Property CursorX As New Cursor()
        Public ReadOnly Property CursorY As New Cursor()
        Friend Owner As Chart

        Public ReadOnly Property Axes As Axis()
            Get
                Return New Axis() {AxisX, AxisY, AxisY2}
            End Get
        End Property

        ''' <summary>
        ''' Here this only repaints the owning chart, so Minimum and Maximum still read NaN when
        ''' they are automatic, unlike the library, where this call fills them with the computed
        ''' range so that code can read it back.
        ''' </summary>
        Public Sub RecalculateAxesScale()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

    Public Class HitTestResult
        Public Property ChartElementType As ChartElementType
        Public Property [Object] As Object
        Public Property Axis As Axis
    End Class

    Public Class DataManipulator
        Private ReadOnly chart As Chart

        Friend Sub New(chart As Chart)
            Me.chart = chart
        End Sub

        ''' <summary>
        ''' One table per series, named after it, with its points as X and Y columns.
        ''' </summary>
        Public Function ExportSeriesValues() As DataSet
            Dim data As New DataSet()
            For Each series As Series In chart.Series
                Dim table As DataTable = data.Tables.Add(series.Name)
                table.Columns.Add("X", GetType(Double))
                table.Columns.Add("Y", GetType(Double))
                For Each point As DataPoint In series.Points
                    table.Rows.Add(point.XValue, point.YValues(0))
                Next
            Next
            Return data
        End Function
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' Margins around the plotting area, where the axes are.
        ''' </summary>
        Private Const MarginLeft As Integer = 50, MarginRight As Integer = 50, MarginTop As Integer = 10, MarginBottom As Integer = 30

        ''' <summary>
        ''' ApplyPaletteColors takes its colors from this fixed list and ignores the Palette
        ''' property, while the library takes them from the chosen palette. The index counts every
        ''' series, including those that already have a color, so the third series always gets
        ''' LimeGreen if its color is empty.
        ''' </summary>
        Private Shared ReadOnly PaletteColors As Color() = {Color.DodgerBlue, Color.Orange, Color.LimeGreen, Color.Red, Color.Violet, Color.Gold, Color.Cyan, Color.Pink}

        Public ReadOnly Property ChartAreas As New ChartAreaCollection()
        Public ReadOnly Property Legends As New LegendCollection()
        Public ReadOnly Property Series As New SeriesCollection()
        Public ReadOnly Property Titles As New TitleCollection()
        Public ReadOnly Property DataManipulator As DataManipulator
        Public Property BorderlineColor As Color
        Public Property BorderlineDashStyle As ChartDashStyle
        Public Property DataSource As Object
        Public Property Palette As ChartColorPalette
        Public Property SuppressExceptions As Boolean

        Public Sub New()
            _DataManipulator = New DataManipulator(Me)
            ChartAreas.Owner = Me
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub ApplyPaletteColors()
            Dim index As Integer = 0
            For Each series As Series In Me.Series
                If series.Color.IsEmpty Then series.Color = PaletteColors(index Mod PaletteColors.Length)
                index += 1
            Next
        End Sub

        Private Function PlotRectangle() As Rectangle
            Return New Rectangle(MarginLeft, MarginTop, Math.Max(1, Width - MarginLeft - MarginRight), Math.Max(1, Height - MarginTop - MarginBottom))
        End Function

        ''' <summary>
        ''' PlottingArea inside the plot rectangle; the axis beside it in the left, right and bottom
        ''' margins.
        ''' </summary>
        Public Function HitTest(x As Integer, y As Integer) As HitTestResult
            ' Only the first chart area's plotting area and its three axes are found here, whereas
            ' the library also reports data points, legend items, titles and the other areas. A
            ' point outside all of these gives ChartElementType.Nothing with no Object and no
            ' Axis.
            Dim result As New HitTestResult()
            If ChartAreas.Count = 0 Then Return result
            Dim area As ChartArea = ChartAreas(0)
            Dim plot As Rectangle = PlotRectangle()
            If plot.Contains(x, y) Then
                result.ChartElementType = ChartElementType.PlottingArea
                result.Object = area
            ElseIf y >= plot.Top AndAlso y < plot.Bottom AndAlso x < plot.Left Then
                result.Axis = area.AxisY
            ElseIf y >= plot.Top AndAlso y < plot.Bottom AndAlso x >= plot.Right Then
                result.Axis = area.AxisY2
            ElseIf x >= plot.Left AndAlso x < plot.Right AndAlso y >= plot.Bottom Then
                result.Axis = area.AxisX
            End If
            If result.Axis IsNot Nothing Then
                result.ChartElementType = ChartElementType.Axis
                result.Object = result.Axis
            End If
            Return result
        End Function

        Private Shared Function Scaled(axis As Axis, value As Double) As Double
            If axis.IsLogarithmic Then Return If(value > 0, Math.Log(value, axis.LogarithmBase), Double.NaN)
            Return value
        End Function

        ''' <summary>
        ''' The set Minimum and Maximum of the axis, else the range of the values.
        ''' </summary>
        Private Shared Function AxisRange(axis As Axis, values As IEnumerable(Of Double)) As Tuple(Of Double, Double)
            Dim finite As List(Of Double) = values.Select(Function(v) Scaled(axis, v)).Where(Function(v) Not Double.IsNaN(v) AndAlso Not Double.IsInfinity(v)).ToList()
            ' IsStartedFromZero is not consulted, so an automatic Y range starts at the lowest
            ' value; the library extends such a range to zero while that property is True, as it
            ' is by default. With no usable values the range is 0 to 1, and a flat range such as 3
            ' to 3 becomes 3 to 4.
            Dim low As Double = If(Double.IsNaN(axis.Minimum), If(finite.Count > 0, finite.Min(), 0), Scaled(axis, axis.Minimum))
            Dim high As Double = If(Double.IsNaN(axis.Maximum), If(finite.Count > 0, finite.Max(), 1), Scaled(axis, axis.Maximum))
            If Not high > low Then high = low + 1
            Return Tuple.Create(low, high)
        End Function

        ''' <summary>
        ''' Only the first chart area is painted, with no axis labels, grid, tick marks, titles or
        ''' legend. Every enabled series with two or more points is drawn as a polyline whatever its
        ''' ChartType or ChartArea, so Point and FastPoint series appear as lines, not markers as in
        ''' the library. On a logarithmic axis a point whose value is zero or below is left out of
        ''' the line.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            If ChartAreas.Count > 0 Then
                Dim area As ChartArea = ChartAreas(0)
                Dim plot As Rectangle = PlotRectangle()
                Using border As New Pen(area.AxisX.LineColor)
                    e.Graphics.DrawRectangle(border, plot)
                End Using

                Dim shown As List(Of Series) = Series.Where(Function(s) s.Enabled AndAlso s.Points.Count > 1).ToList()
                Dim xRange = AxisRange(area.AxisX, shown.SelectMany(Function(s) s.Points.Select(Function(p) p.XValue)))
                For Each series As Series In shown
                    Dim yAxis As Axis = If(series.YAxisType = AxisType.Secondary, area.AxisY2, area.AxisY)
                    Dim sameAxis = shown.Where(Function(s) s.YAxisType = series.YAxisType)
                    Dim yRange = AxisRange(yAxis, sameAxis.SelectMany(Function(s) s.Points.Select(Function(p) p.YValues(0))))
                    Dim line As New List(Of PointF)
                    For Each point As DataPoint In series.Points
                        Dim x As Double = Scaled(area.AxisX, point.XValue)
                        Dim y As Double = Scaled(yAxis, point.YValues(0))
                        If Double.IsNaN(x) OrElse Double.IsNaN(y) OrElse Double.IsInfinity(x) OrElse Double.IsInfinity(y) Then Continue For
                        line.Add(New PointF(CSng(plot.Left + (x - xRange.Item1) / (xRange.Item2 - xRange.Item1) * plot.Width),
                                            CSng(plot.Bottom - (y - yRange.Item1) / (yRange.Item2 - yRange.Item1) * plot.Height)))
                    Next
                    If line.Count > 1 Then
                        Dim state As Drawing2D.GraphicsState = e.Graphics.Save()
                        e.Graphics.SetClip(plot)
                        Using pen As New Pen(If(series.Color.IsEmpty, Color.DodgerBlue, series.Color), Math.Max(1, series.BorderWidth))
                            e.Graphics.DrawLines(pen, line.ToArray())
                        End Using
                        e.Graphics.Restore(state)
                    End If
                Next
            End If
            MyBase.OnPaint(e)
        End Sub

    End Class

End Namespace
