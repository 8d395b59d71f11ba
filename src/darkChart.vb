' Wraps an existing Chart control with a dark style and builds point series from DataView rows,
' one series per header column, each plotted against the time column. A custom legend holds one
' item per series, and a seriesState per series records whether it is shown, which Y axis it uses
' and which legend item it owns. setSeries and setYAxisType keep the chart series, that state and
' the legend border colour in step. setupGraph must run before setupComparisonSeries, which adds a
' " master" twin for every base series and places the twins' legend items after the base ones.
' Mouse handlers toggle series from the legend, open a format dialog for a double-clicked axis,
' and export all series to CSV from a plot-area context menu.
Imports System.IO
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting

Public Class darkChart
    'This class creates a new custome class of chart
    'Individual dark chart should have member methods for additional changes.
    'common member methods should be added to this class
    'Individual Series, X-axis, Yaxes, legend can be manipualted within this class.

    Public WithEvents chart As Chart
    ''' <summary>
    ''' These hold the current axis titles: configureGraph sets placeholders, and the title methods
    ''' copy each new title here.
    ''' </summary>
    Public xColumeName As String
    Public yColumeName As String
    Public y2ColumeName As String

    'Private member and class for keping track of series status
    Private Class seriesState
        ''' <summary>
        ''' seriesIndexInCustomLegend is the position of this series' item in the custom legend's
        ''' CustomItems, which is how setSeries and setYAxisType find the item to recolour.
        ''' </summary>
        Public name As String, seriesIndexInCustomLegend As Integer

        ''' <summary>
        ''' enabled and yAxisType are what the legend clicks and comparisonSeriesVisible read and
        ''' change; color is the palette colour captured after ApplyPaletteColors.
        ''' </summary>
        Public enabled As Boolean
        Public yAxisType As Charting.AxisType
        Public color As Color
    End Class
    ''' <summary>
    ''' Base series states are keyed by header name; comparison states are keyed by that name plus
    ''' comparisonSeriesAppendName, for example "P" and "P master".
    ''' </summary>
    Dim seriesStates As New Dictionary(Of String, seriesState)
    Dim comparisonSeriesStates As New Dictionary(Of String, seriesState)
    ''' <summary>
    ''' A new dialog is created on each axis double-click; WithEvents lets its events reach the
    ''' handlers in the region below while it is shown modally.
    ''' </summary>
    Private WithEvents formatAxis As FormFormatAxis
    ''' <summary>
    ''' The axis the open format dialog edits; every formatAxis handler reads and writes this axis.
    ''' </summary>
    Dim axisToUpdateFormat As Charting.Axis
    ''' <summary>
    ''' Set once setupComparisonSeries has run; it guards every access to comparisonSeriesStates
    ''' made on behalf of a base series.
    ''' </summary>
    Dim hasComparisonSeries As Boolean = False
    Dim comparisonSeriesVisibleValue As Boolean
    Dim isDoubleClicked As Boolean = False
    ''' <summary>
    ''' Mirrors the grid checkbox of the format dialog and decides in updateAxis whether grid lines
    ''' are drawn.
    ''' </summary>
    Dim ShowGridLine As Boolean = False


    Dim WithEvents chartContextMenuStrip As New ContextMenuStrip


    ''' <summary>
    ''' Showing copies each base series' enabled flag and axis onto its twin; hiding disables every
    ''' twin. In both cases the twin's stored state is then set to the base state, so it records the
    ''' base choice rather than what is drawn. When hasComparisonSeries is True, every base name
    ''' plus the suffix must be a key of comparisonSeriesStates, or the lookups throw
    ''' KeyNotFoundException.
    ''' </summary>
    Public Property comparisonSeriesVisible As Boolean
        Get
            Return comparisonSeriesVisibleValue
        End Get
        Set(ByVal value As Boolean)
            comparisonSeriesVisibleValue = value
            If hasComparisonSeries Then
                For Each state As seriesState In seriesStates.Values
                    Dim hash As String = state.name & comparisonSeriesAppendName
                    If comparisonSeriesVisibleValue Then
                        setSeries(hash, state.enabled)
                        ' A twin left disabled keeps its old axis; its legend border is
                        ' transparent either way.
                        If state.enabled Then
                            setYAxisType(hash, state.yAxisType)
                        End If
                    Else
                        setSeries(hash, False)
                    End If
                    comparisonSeriesStates(hash).enabled = state.enabled
                    comparisonSeriesStates(hash).yAxisType = state.yAxisType
                Next
            End If
            ' Minimum is pinned at 0 while a NaN Maximum and Interval let the chart pick them, so
            ' the scale fits whatever series are now shown.
            For Each axis In chart.ChartAreas(0).Axes
                axis.Minimum = 0
                axis.Maximum = Double.NaN
                axis.Interval = Double.NaN
            Next
            chart.ChartAreas(0).RecalculateAxesScale()
        End Set
    End Property

    Private ReadOnly axisColor As Color = Color.White
    Private ReadOnly tickMarkColor As Color = Color.White
    Private ReadOnly chartBackColor As Color = Color.FromArgb(64, 64, 64)
    Private ReadOnly chartAreaBackColor As Color = Color.Transparent
    Private ReadOnly shadowColor As Color = Color.FromArgb(128, 0, 0, 0)
    Private ReadOnly axesLineColor As Color = Color.White
    Private ReadOnly axesTitleForeColor As Color = Color.White
    Private ReadOnly axesValueForeColor As Color = Color.WhiteSmoke

    ''' <summary>
    ''' Suffix that marks a comparison series; any name containing it is looked up in
    ''' comparisonSeriesStates rather than seriesStates.
    ''' </summary>
    Private comparisonSeriesAppendName As String = " master"
    ''' <summary>
    ''' Every series, base or comparison, takes its X values from this column of the DataView.
    ''' </summary>
    Private timeColumnName As String = "Time (min)"
    Private seriesColor As New Dictionary(Of String, Color)
    Private seriesIndexInCustomLegend As New Dictionary(Of String, Integer)
    Private customLegend As String = "customLegend"

    ''' <summary>
    ''' Legend item border colours: black marks a series on the primary Y axis, red one on the
    ''' secondary axis, and transparent a hidden series.
    ''' </summary>
    Private primaryAxisLegendBoarderColor As Color = Color.Black
    Private secondaryAxisLegendBoarderColor As Color = Color.Red
    Private disabledSeriesLegendBoarderColor As Color = Color.Transparent

    ''' <summary>
    ''' Keeps the passed chart, so the WithEvents handlers below attach to it, and styles it at
    ''' once.
    ''' </summary>
    Public Sub New(ByRef chart As Chart)
        Me.chart = chart
        configureGraph()
    End Sub

    ''' <summary>
    ''' Needs the chart to already have at least one legend and one chart area, since it indexes
    ''' Legends(0) and ChartAreas(0). The default legend is hidden because setupGraph shows its own
    ''' custom legend, and all grids start off.
    ''' </summary>
    Sub configureGraph()
        With chart
            .BackColor = chartBackColor
            .Legends(0).BackColor = Color.Transparent
            .Legends(0).ForeColor = Color.White
            .Legends(0).Enabled = False
            .Palette = ChartColorPalette.BrightPastel
        End With

        With chart.ChartAreas(0)
            .BackColor = chartAreaBackColor
            .ShadowColor = shadowColor
            .AxisX.LineColor = axesLineColor
            .AxisY.LineColor = axesLineColor
            .AxisY2.LineColor = axesLineColor
            .AxisX.TitleForeColor = axesTitleForeColor
            .AxisY.TitleForeColor = axesTitleForeColor
            .AxisY.ScaleView.Zoomable = True
            .AxisY2.TitleForeColor = axesTitleForeColor
            .AxisY2.ScaleView.Zoomable = True
            .CursorY.IsUserSelectionEnabled = True
            .AxisX.LabelStyle.ForeColor = axesValueForeColor
            .AxisY.LabelStyle.ForeColor = axesValueForeColor
            .AxisY2.LabelStyle.ForeColor = axesValueForeColor

            .AxisX.MajorGrid.LineColor = axesLineColor
            .AxisY.MajorGrid.LineColor = axesLineColor
            .AxisY2.MajorGrid.LineColor = axesLineColor

            .AxisX.MajorGrid.Enabled = False
            .AxisY.MajorGrid.Enabled = False
            .AxisY2.MajorGrid.Enabled = False

            .AxisX.MajorTickMark.LineColor = tickMarkColor
            .AxisY.MajorTickMark.LineColor = tickMarkColor
            .AxisY2.MajorTickMark.LineColor = tickMarkColor

            .AxisX.Title = "x title"
            .AxisY.Title = "y title"
            .AxisY2.Title = "y2 title"
            xColumeName = "x"
            yColumeName = "y"
            y2ColumeName = "y2"
        End With

        chart.ApplyPaletteColors()
        chart.Invalidate()
    End Sub

    ''' <summary>
    ''' Rebuilds the chart from scratch: one FastPoint series per header with a point per row of
    ''' data, then one legend item and one seriesState per header in the same order. The index
    ''' arrays hold header positions; for headers A, B, C with selection {0, 2} and secondary {2}, A
    ''' is shown on the primary axis, B is hidden and C is shown on the secondary axis.
    ''' </summary>
    Public Sub setupGraph(ByRef data As DataView, ByVal headers As List(Of String), ByVal xColumnName As String, seriesSelectionIndices As Integer(), secondaryYAxisIndices As Integer())

        chart.Series.Clear()
        seriesColor.Clear()
        seriesIndexInCustomLegend.Clear()


        With chart.ChartAreas(0)

            ' The custom legend is removed and re-added so its CustomItems start empty, which the
            ' legend indices assigned below rely on. Exit For leaves the loop right after the
            ' removal, before the changed collection is enumerated again.
            For Each l As Charting.Legend In chart.Legends ' For Removing a certain Legend
                If l.Name = customLegend Then
                    chart.Legends.Remove(chart.Legends(customLegend))
                    Exit For
                End If
            Next

            chart.Legends.Add(New Charting.Legend(customLegend))
            chart.Legends(customLegend).Docking = Charting.Docking.Right
            chart.Legends(customLegend).Enabled = True
            chart.Legends(0).Enabled = False

        End With

        For Each colName As String In headers
            With chart
                'add series to chart
                .ChartAreas(0).AxisY.IntervalAutoMode = Charting.IntervalAutoMode.FixedCount
                .ChartAreas(0).AxisY2.IntervalAutoMode = Charting.IntervalAutoMode.FixedCount
                .ChartAreas(0).AxisX.IntervalAutoMode = Charting.IntervalAutoMode.FixedCount

                .ChartAreas(0).AxisY2.MajorGrid.Enabled = False
                .Series.Add(colName)

                'set series chart type
                .Series(colName).ChartType = SeriesChartType.FastPoint

                'set series chart style
                .Series(colName).BorderWidth = 2
                .Series(colName).MarkerSize = 7

                .ChartAreas(0).AxisX.Minimum = 0

                'populate series data
                For i As Integer = 0 To data.Count - 1
                    ' Both columns are read for each row, so data must contain timeColumnName and
                    ' every header column.
                    .Series(colName).Points.AddXY(data(i).Item(timeColumnName), data(i).Item(colName))
                Next

                .Series(colName).Enabled = True
                ' The tooltip shows the series name, the X value and the Y value formatted with
                ' the pattern #.0.
                .Series(colName).ToolTip = "#SERIESNAME, #VALX, #VALY{#.0}"
            End With
        Next

        ' Series colours are assigned from the palette only when it is applied, so this must come
        ' before Series.Color is read for the legend items.
        chart.ApplyPaletteColors()

        seriesStates.Clear()
        Dim row As Integer = 0

        ' row counts headers in order, so it is both the header position tested against the index
        ' arrays and the index of the legend item added in the same pass.
        For Each colName As String In headers
            Dim barColor As Color = chart.Series(colName).Color
            Dim item As New Charting.LegendItem
            item.Name = colName
            item.Color = barColor
            item.BorderWidth = 3
            item.BorderColor = Color.Transparent
            chart.Legends(customLegend).CustomItems.Add(item)

            Dim state As New seriesState
            With state
                .name = colName
                If seriesSelectionIndices.Contains(row) Then
                    .enabled = True
                Else
                    .enabled = False
                End If

                If secondaryYAxisIndices.Contains(row) Then
                    .yAxisType = Charting.AxisType.Secondary
                Else
                    .yAxisType = Charting.AxisType.Primary
                End If
                .color = barColor
                .seriesIndexInCustomLegend = row
            End With
            seriesStates.Add(colName, state)
            row += 1
        Next

        ' Pushes each stored state onto the chart and legend; setSeries runs first, and
        ' setYAxisType then recolours the border only if the series ended up enabled.
        For Each state As seriesState In seriesStates.Values
            setSeries(state.name, state.enabled)
            setYAxisType(state.name, state.yAxisType)
        Next
        chart.ChartAreas(0).RecalculateAxesScale()
    End Sub


    ''' <summary>
    ''' Adds a hidden twin for each base series, named with comparisonSeriesAppendName and filled
    ''' from the same column of comparisonData. Each twin's legend item is appended after all base
    ''' items, so with three base series the twins get legend indices 3, 4 and 5. The twins copy the
    ''' base enabled flag and axis into their state but stay hidden until comparisonSeriesVisible is
    ''' set True.
    ''' </summary>
    Public Sub setupComparisonSeries(ByRef comparisonData As DataView, ByVal headers As List(Of String), ByVal xColumnName As String)
        Debug.WriteLine("start setup comparison series")
        For Each state As KeyValuePair(Of String, seriesState) In seriesStates
            Dim colName = state.Key & comparisonSeriesAppendName
            With chart
                .Series.Add(colName)

                .Series(colName).ChartType = SeriesChartType.FastPoint

                .Series(colName).BorderWidth = 2
                .Series(colName).MarkerSize = 7

                'populate series data
                For i As Integer = 0 To comparisonData.Count - 1
                    .Series(colName).Points.AddXY(comparisonData(i).Item(timeColumnName), comparisonData(i).Item(state.Key))
                Next

                .Series(colName).Enabled = False
            End With
        Next


        ' Applied again so the new twins have palette colours before they are read for the legend
        ' below.
        chart.ApplyPaletteColors()

        comparisonSeriesStates.Clear()
        Dim row As Integer = 0

        For Each state As KeyValuePair(Of String, seriesState) In seriesStates
            Dim colName = state.Key & comparisonSeriesAppendName
            Dim barColor As Color = chart.Series(colName).Color
            Dim item As New Charting.LegendItem
            item.Name = colName
            item.Color = barColor
            item.BorderWidth = 3

            item.BorderColor = Color.Transparent
            chart.Legends(customLegend).CustomItems.Add(item)

            Dim comparisonState As New seriesState
            With comparisonState
                .name = colName
                .enabled = state.Value.enabled

                .yAxisType = state.Value.yAxisType
                .color = barColor
                .seriesIndexInCustomLegend = row + seriesStates.Count
            End With
            comparisonSeriesStates.Add(colName, comparisonState)
            row += 1
        Next


        hasComparisonSeries = True

        Debug.WriteLine("finish setup comparison series")
    End Sub

    ''' <summary>
    ''' Clears first, so the chart shows only the newest title, centred at the top.
    ''' </summary>
    Public Sub addChartTitle(ByVal title As String)
        chart.Titles.Clear()
        Dim t As Charting.Title = chart.Titles.Add(title)
        t.Alignment = ContentAlignment.TopCenter
    End Sub

    ''' <summary>
    ''' Sets the X and primary Y titles and keeps the name fields in step; the secondary Y title is
    ''' left as it was.
    ''' </summary>
    Public Sub axesTitles(ByVal xTitle As String, ByVal yTitle As String)

        With chart.ChartAreas(0)
            .AxisX.Title = xTitle
            .AxisY.Title = yTitle
        End With
        xColumeName = xTitle
        yColumeName = yTitle
    End Sub

    Public Sub Y1axisTitle(ByVal y1Title As String)
        With chart.ChartAreas(0)
            .AxisY.Title = y1Title
        End With
        yColumeName = y1Title
    End Sub

    Public Sub Y2axisTitle(ByVal y2Title As String)
        With chart.ChartAreas(0)
            .AxisY2.Title = y2Title
        End With
        y2ColumeName = y2Title
    End Sub

    Public Sub SeriesName(ByVal name As String, ByVal seriesIndex As Integer)
        ' States and legend items are keyed by series name, so a series that has them takes them
        ' along to its new name.
        Dim oldName As String = chart.Series.Item(seriesIndex).Name
        chart.Series.Item(seriesIndex).Name = name
        If oldName <> name AndAlso seriesStates.ContainsKey(oldName) Then
            Dim state As seriesState = seriesStates(oldName)
            seriesStates.Remove(oldName)
            state.name = name
            seriesStates.Add(name, state)
            ' The legend item must carry the new name too, because Chart_MouseDown looks up states
            ' by the clicked legend item's name.
            chart.Legends(customLegend).CustomItems(state.seriesIndexInCustomLegend).Name = name
        End If
    End Sub

    ''' <summary>
    ''' Only clicks on custom legend items act. Either item of a base and twin pair maps to both
    ''' names, and the pair is changed together; clicks on a twin's item are ignored while twins are
    ''' hidden. Left click hides a shown series or shows a hidden one on the primary axis; right
    ''' click shows a hidden one on the secondary axis or swaps the axis of a shown one.
    ''' </summary>
    Private Sub Chart_MouseDown(sender As Object, e As MouseEventArgs) Handles chart.MouseDown
        chart.Focus()
        Dim ht As HitTestResult = chart.HitTest(e.X, e.Y)
        Debug.WriteLine("mouse down x: {0} y: {1}", e.X, e.Y)
        If ht.ChartElementType = ChartElementType.LegendItem Then
            Dim legendItem As Charting.LegendItem = ht.Object
            Dim seriesName As String = legendItem.Name
            Debug.WriteLine("click legend item name: {0}", seriesName)
            Dim modifiedSeriesName As String
            Dim modifiedMasterSeriesName As String
            If seriesName.Contains(comparisonSeriesAppendName) Then
                Debug.WriteLine("contain master")
                If Not comparisonSeriesVisible Then
                    Exit Sub
                End If
                modifiedMasterSeriesName = seriesName
                ' Removes the suffix's length from the end: "P master" has 8 characters, minus 7
                ' for " master" leaves "P".
                modifiedSeriesName = seriesName.Remove(seriesName.Length - comparisonSeriesAppendName.Length)
            Else
                Debug.WriteLine("not contain master")
                modifiedSeriesName = seriesName
                modifiedMasterSeriesName = seriesName & comparisonSeriesAppendName
            End If

            Debug.WriteLine("modified seriesName: {0}", modifiedSeriesName)
            Debug.WriteLine("modified masterSeriesName: {0}", modifiedMasterSeriesName)


            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left

                    ' The choice reads the base state only, so the twin follows the base even if
                    ' its own stored flag differs.
                    If seriesStates(modifiedSeriesName).enabled Then

                        Debug.WriteLine("left click: {0} to setSeries: {1}", modifiedSeriesName, chart.Series(modifiedSeriesName).Enabled)

                        setSeries(modifiedSeriesName, False)
                        ' Twins are changed only while shown; when they are hidden, setting
                        ' comparisonSeriesVisible True later copies the base state over.
                        If hasComparisonSeries And comparisonSeriesVisible Then
                            setSeries(modifiedMasterSeriesName, False)
                        End If

                    Else
                        Debug.WriteLine("left click: {0} to setSeries: {1}", modifiedSeriesName, chart.Series(modifiedSeriesName).Enabled)

                        setSeries(modifiedSeriesName, True)
                        setYAxisType(modifiedSeriesName, Charting.AxisType.Primary)

                        If hasComparisonSeries And comparisonSeriesVisible Then
                            setSeries(modifiedMasterSeriesName, True)
                            setYAxisType(modifiedMasterSeriesName, Charting.AxisType.Primary)
                        End If

                    End If

                Case Windows.Forms.MouseButtons.Right
                    If Not (seriesStates(modifiedSeriesName).enabled) Then
                        Debug.WriteLine("setYAxis: {0} to setSeries", modifiedSeriesName)
                        setSeries(modifiedSeriesName, True)
                        setYAxisType(modifiedSeriesName, Charting.AxisType.Secondary)
                        If hasComparisonSeries And comparisonSeriesVisible Then
                            setSeries(modifiedMasterSeriesName, True)
                            setYAxisType(modifiedMasterSeriesName, Charting.AxisType.Secondary)
                        End If

                    Else
                        If (seriesStates(modifiedSeriesName).yAxisType = Charting.AxisType.Primary) Then
                            setYAxisType(modifiedSeriesName, Charting.AxisType.Secondary)
                            If hasComparisonSeries And comparisonSeriesVisible Then
                                setYAxisType(modifiedMasterSeriesName, Charting.AxisType.Secondary)
                            End If

                        Else
                            setYAxisType(modifiedSeriesName, Charting.AxisType.Primary)
                            If hasComparisonSeries And comparisonSeriesVisible Then
                                setYAxisType(modifiedMasterSeriesName, Charting.AxisType.Primary)
                            End If
                        End If


                    End If
            End Select
            ' Same rescale as in the property setter, plus a fixed-count interval mode, so the
            ' axes fit the new set of shown series.
            For Each axis In chart.ChartAreas(0).Axes
                axis.Minimum = 0
                axis.Maximum = Double.NaN
                axis.Interval = Double.NaN
                axis.IntervalAutoMode = Charting.IntervalAutoMode.FixedCount
            Next
            chart.ChartAreas(0).RecalculateAxesScale()
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides one series and sets its legend border from its stored axis. The name picks
    ''' the dictionary, so it must be a key there and a series name in the chart, and its stored
    ''' legend index must point at an existing custom item.
    ''' </summary>
    Private Sub setSeries(ByVal series As String, ByVal enabled As Boolean)

        Dim selectedSeriesStates As Dictionary(Of String, seriesState)
        If series.Contains(comparisonSeriesAppendName) Then
            selectedSeriesStates = comparisonSeriesStates
        Else
            selectedSeriesStates = seriesStates
        End If

        selectedSeriesStates(series).enabled = enabled

        Dim legendBorderColor As Color
        If enabled Then
            If selectedSeriesStates(series).yAxisType = Charting.AxisType.Primary Then
                legendBorderColor = primaryAxisLegendBoarderColor
            Else
                legendBorderColor = secondaryAxisLegendBoarderColor
            End If
        Else
            legendBorderColor = disabledSeriesLegendBoarderColor
        End If

        selectedSeriesStates(series).enabled = enabled
        chart.Series(series).Enabled = enabled
        chart.Legends(customLegend).CustomItems(selectedSeriesStates(series).seriesIndexInCustomLegend).BorderColor = legendBorderColor

        ' This rescale pins Minimum at 0 and frees Maximum but leaves each axis's Interval as it
        ' is.
        For Each axis In chart.ChartAreas(0).Axes
            axis.Minimum = 0
            axis.Maximum = Double.NaN
            axis.IntervalAutoMode = Charting.IntervalAutoMode.FixedCount

        Next
        chart.ChartAreas(0).RecalculateAxesScale()
    End Sub

    ''' <summary>
    ''' Moves one series to the given Y axis and records it. The legend border is recoloured only
    ''' while the series is enabled, so a hidden series keeps its transparent border.
    ''' </summary>
    Private Sub setYAxisType(ByVal series As String, ByVal axisType As Charting.AxisType)
        Dim selectedSeriesStates As Dictionary(Of String, seriesState)
        If series.Contains(comparisonSeriesAppendName) Then
            selectedSeriesStates = comparisonSeriesStates
        Else
            selectedSeriesStates = seriesStates
        End If


        selectedSeriesStates(series).yAxisType = axisType

        Dim legendBorderColor As Color
        If axisType = Charting.AxisType.Primary Then
            legendBorderColor = primaryAxisLegendBoarderColor
        Else
            legendBorderColor = secondaryAxisLegendBoarderColor
        End If

        selectedSeriesStates(series).yAxisType = axisType
        chart.Series(series).YAxisType = axisType
        If chart.Series(series).Enabled Then
            chart.Legends(customLegend).CustomItems(selectedSeriesStates(series).seriesIndexInCustomLegend).BorderColor = legendBorderColor

        End If
    End Sub

    ''' <summary>
    ''' Returns the legend positions of shown base series, which equal their header positions in
    ''' setupGraph, so the list can be passed back to setupGraph to restore the selection.
    ''' </summary>
    Public Function seriesSelectionIndices() As List(Of Integer)
        Dim indices As New List(Of Integer)
        For Each state In seriesStates
            If state.Value.enabled Then
                indices.Add(state.Value.seriesIndexInCustomLegend)
            End If
        Next
        Return indices
    End Function

    ''' <summary>
    ''' Same positions for base series whose stored axis is secondary; a hidden series is still
    ''' listed if its stored axis is secondary.
    ''' </summary>
    Public Function secondaryYAxisIndices() As List(Of Integer)
        Dim indices As New List(Of Integer)
        For Each state In seriesStates.Values
            If state.yAxisType = Charting.AxisType.Secondary Then
                indices.Add(state.seriesIndexInCustomLegend)
            End If
        Next
        Return indices
    End Function

    ''' <summary>
    ''' Only a double-click that hits an axis opens the dialog. The axis is stored first because
    ''' updateFormatAxisForm and the dialog's event handlers all work on axisToUpdateFormat;
    ''' ShowDialog blocks until the dialog closes, and the form is disposed after that.
    ''' </summary>
    Private Sub chart_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles chart.MouseDoubleClick
        Debug.WriteLine("chart double clicked")
        Debug.WriteLine("double click x: {0} y: {1}", e.X, e.Y)
        Dim ht As HitTestResult = chart.HitTest(e.X, e.Y)
        Debug.WriteLine("result axis: {0}", ht.Axis)
        If Not ht.Axis Is Nothing Then
            axisToUpdateFormat = ht.Axis
            formatAxis = New FormFormatAxis
            updateFormatAxisForm()
            formatAxis.ShowDialog()
            formatAxis.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' A right click builds the one-item menu on first use, then attaches it only when the click
    ''' hit the plotting area, so right clicks elsewhere leave the chart with no context menu.
    ''' </summary>
    Private Sub chart_MouseClick(sender As Object, e As MouseEventArgs) Handles chart.MouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim ht As HitTestResult = chart.HitTest(e.X, e.Y)
            If chartContextMenuStrip.Items.Count = 0 Then
                Dim exportDataMenuItem As New ToolStripMenuItem
                exportDataMenuItem.Text = "Export graph series data"
                chartContextMenuStrip.Items.Add(exportDataMenuItem)
            End If
            If ht.ChartElementType = ChartElementType.PlottingArea Then
                chart.ContextMenuStrip = chartContextMenuStrip
            Else
                chart.ContextMenuStrip = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles a click anywhere on the menu strip, so its single item starts the export. Writes one
    ''' header line, then one line per row of the first exported table: the X value of series 0
    ''' followed by the Y value of every series at the same point index.
    ''' </summary>
    Private Sub chartContextMenuStrip_Click(sender As Object, e As EventArgs) Handles chartContextMenuStrip.Click

        Dim exportFileDailog As New SaveFileDialog
        With exportFileDailog
            .OverwritePrompt = True
            .DefaultExt = "csv"
            .Filter = "CSV|*.csv"
            .Title = "Save graph series data into file"

            Dim ds As DialogResult = .ShowDialog
            If ds = Windows.Forms.DialogResult.OK Then
                Dim path As String = exportFileDailog.FileName

                ' ExportSeriesValues returns a DataSet; only its first table is used here, and
                ' only for its row count.
                Dim chartData As DataTable = chart.DataManipulator.ExportSeriesValues.Tables.Item(0)
                'write the combustion analysis chart series value into DataTable 
                If System.IO.File.Exists(path) = True Then
                    System.IO.File.Delete(path)
                End If
                Dim columnCounter As Integer


                ' Header: a first label, then each series name with commas and arrow characters
                ' trimmed from its ends, each followed by a comma; columnCounter ends as the
                ' number of series.
                Using w As IO.StreamWriter = IO.File.CreateText(path)
                    w.Write("Crank Angle (deg) ,")
                    columnCounter = 0
                    For Each s As System.Windows.Forms.DataVisualization.Charting.Series In chart.Series
                        w.Write(s.Name.Trim(",", "←", "→") & ",")
                        columnCounter = columnCounter + 1
                    Next
                    w.WriteLine(" ")

                End Using

                ' Appends to the file just created so the rows follow the header line.
                Using sw As StreamWriter = File.AppendText(path)
                    Dim counter As Integer = 0

                    For Each row As DataRow In chartData.Rows

                        ' Rows are counted from the first series' exported table, and values are
                        ' read by point index from this chart, so every series needs at least as
                        ' many points as the first one.
                        sw.Write(chart.Series(0).Points(counter).XValue.ToString & ",") 'crank angle

                        sw.Write(chart.Series(0).Points(counter).YValues(0).ToString & ",") 'pressure
                        ' Series 0 is written above, so this starts at 1; with three series a row
                        ' reads x, y0, y1, y2 and a trailing comma.
                        For i = 1 To columnCounter - 1 'Write the rest of the data value
                            sw.Write(chart.Series(i).Points(counter).YValues(0).ToString & ",")
                        Next
                        counter = counter + 1
                        sw.WriteLine(" ")
                    Next

                End Using


            End If
        End With


    End Sub


#Region "Format Axis form"
    Private Function textBoxValue(ByRef textBox As TextBox) As Double
        ' Text that is not a number, such as an empty box, reads as NaN, which sets the axis to
        ' automatic.
        If Not IsNumeric(textBox.Text) Then Return Double.NaN
        ' The text converts implicitly to Double, so "12.5" gives 12.5.
        Return textBox.Text
    End Function

    ''' <summary>
    ''' Each ZoomReset undoes one zoom step, so the loop repeats until the axis is fully unzoomed.
    ''' Minimum then returns to 0 and Maximum to automatic, and the dialog is refilled with the
    ''' recalculated values.
    ''' </summary>
    Private Sub formatAxis_ButtonAutoScaleClicked() Handles formatAxis.ButtonAutoScaleClicked
        Debug.WriteLine("auto scale clicked")

        If axisToUpdateFormat.ScaleView.IsZoomed = True Then
            Do Until axisToUpdateFormat.ScaleView.IsZoomed = False
                axisToUpdateFormat.ScaleView.ZoomReset()
            Loop
        End If

        axisToUpdateFormat.Minimum = 0
        axisToUpdateFormat.Maximum = Double.NaN
        axisToUpdateFormat.IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.FixedCount
        chart.ChartAreas(0).RecalculateAxesScale()
        updateFormatAxisForm()
    End Sub


    ''' <summary>
    ''' Each edit in the dialog re-applies all of its fields to the axis.
    ''' </summary>
    Private Sub formatAxis_ValueChanged() Handles formatAxis.ValueChanged
        updateAxis()
    End Sub

    ''' <summary>
    ''' Switching to log scale sets base 10, locks the interval at 1 (one decade per step) and turns
    ''' on SuppressExceptions so the chart does not throw on values a log axis cannot plot.
    ''' Switching back frees the interval box with text that textBoxValue reads as NaN, so the
    ''' interval returns to automatic.
    ''' </summary>
    Private Sub checkboxLogScale_checkStateChanged() Handles formatAxis.LogScaleChanged
        Try
            If formatAxis.CheckBoxLogScale.CheckState = CheckState.Checked Then
                chart.SuppressExceptions = True
                axisToUpdateFormat.IsLogarithmic = True
                axisToUpdateFormat.LogarithmBase = 10
                formatAxis.TextBoxInterval.Text = "1"
                formatAxis.TextBoxInterval.Enabled = False
            Else
                axisToUpdateFormat.IsLogarithmic = False
                formatAxis.TextBoxInterval.Enabled = True
                formatAxis.TextBoxInterval.Text = "NaN"
            End If
            updateAxis()
        Catch ex As Exception
            MessageBox.Show("Error while change axis to log scale!")
        End Try
    End Sub

    Private Sub checkboxShowGridLine_checkStateChanged() Handles formatAxis.ShowGridLineChanged
        If formatAxis.CheckBoxShowGridLine.CheckState = CheckState.Checked Then
            ShowGridLine = True
        Else
            ShowGridLine = False
        End If
        updateAxis()

    End Sub

    ''' <summary>
    ''' Copies the axis's minimum, maximum, tick interval, log state and grid state into the dialog,
    ''' and sets ShowGridLine from the axis grid so updateAxis keeps the grid as it was until the
    ''' checkbox changes.
    ''' </summary>
    Private Sub updateFormatAxisForm()
        With formatAxis
            .Text = axisToUpdateFormat.ToString
            .TextBoxMinimum.Text = axisToUpdateFormat.Minimum
            .TextBoxMaximum.Text = axisToUpdateFormat.Maximum
            .TextBoxInterval.Text = axisToUpdateFormat.MajorTickMark.Interval
            If axisToUpdateFormat.IsLogarithmic Then
                .CheckBoxLogScale.CheckState = CheckState.Checked
                .TextBoxInterval.Enabled = False
            Else
                .CheckBoxLogScale.CheckState = CheckState.Unchecked
                .TextBoxInterval.Enabled = True
            End If
            If axisToUpdateFormat.MajorGrid.Enabled Then
                .CheckBoxShowGridLine.CheckState = CheckState.Checked
            Else
                .CheckBoxShowGridLine.CheckState = CheckState.Unchecked
            End If
            ShowGridLine = axisToUpdateFormat.MajorGrid.Enabled

        End With
    End Sub

    ''' <summary>
    ''' Unzooms first so the limits typed in the dialog apply to the whole axis rather than a zoomed
    ''' view. Each box that is not a number gives NaN, which leaves that setting automatic.
    ''' </summary>
    Private Sub updateAxis()
        If axisToUpdateFormat.ScaleView.IsZoomed = True Then
            Do Until axisToUpdateFormat.ScaleView.IsZoomed = False
                axisToUpdateFormat.ScaleView.ZoomReset()
            Loop
        End If

        With formatAxis
            axisToUpdateFormat.Minimum = textBoxValue(.TextBoxMinimum)
            axisToUpdateFormat.Maximum = textBoxValue(.TextBoxMaximum)
            axisToUpdateFormat.Interval = textBoxValue(.TextBoxInterval)

            ' ShowGridLine follows the edited axis's grid when the dialog is filled, then its
            ' checkbox.
            If ShowGridLine Then
                axisToUpdateFormat.MinorGrid.Interval = textBoxValue(.TextBoxInterval)
                axisToUpdateFormat.MinorGrid.LineColor = axisColor
                axisToUpdateFormat.MajorGrid.Enabled = True
                ' Minor grid lines are turned on only for log axes; on linear axes only the major
                ' grid is enabled.
                If axisToUpdateFormat.IsLogarithmic Then
                    axisToUpdateFormat.MinorGrid.Enabled = True

                End If
            Else
                axisToUpdateFormat.MinorGrid.Enabled = False
                axisToUpdateFormat.MajorGrid.Enabled = False
            End If

            ' Log axes use scientific labels, so 1000 shows as 1E3, with grid lines every decade;
            ' linear axes use the default label format and grid lines at the typed interval.
            If axisToUpdateFormat.IsLogarithmic Then
                axisToUpdateFormat.LabelStyle.Format = "0E0"
                axisToUpdateFormat.MinorGrid.Interval = 1
                axisToUpdateFormat.MajorGrid.Interval = 1
                axisToUpdateFormat.MajorGrid.LineColor = axisColor
            Else
                axisToUpdateFormat.LabelStyle.Format = ""
                axisToUpdateFormat.MinorGrid.Interval = textBoxValue(.TextBoxInterval)
                axisToUpdateFormat.MajorGrid.Interval = textBoxValue(.TextBoxInterval)
            End If
        End With
    End Sub
#End Region


End Class
