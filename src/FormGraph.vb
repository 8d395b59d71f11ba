''' <summary>
''' A window with one curve against crank angle (or the X values the caller names), styled as the
''' main charts.
''' </summary>
Public Class FormGraph

    Private graph As darkChart

    ''' <summary>
    ''' Plots yValues against xValues, replacing the previous curve, and shows the window without
    ''' blocking the main one.
    ''' </summary>
    Public Sub updateGraph(yValues As List(Of Double), xValues As List(Of Double), Optional xTitle As String = "Crank angle, deg")
        If graph Is Nothing Then
            graph = New darkChart(ChartGraph)
            graph.axesTitles(xTitle, "")
        End If

        ChartGraph.Series.Clear()
        ChartGraph.Series.Add("Series1").Points.DataBindXY(xValues, yValues)
        ChartGraph.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        ChartGraph.Series(0).BorderWidth = 2
        ChartGraph.ApplyPaletteColors()
        ChartGraph.Invalidate()

        Show()
        Activate()
    End Sub

    ''' <summary>
    ''' Closing only hides the window, so the next updateGraph can show it again.
    ''' </summary>
    Private Sub FormGraph_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub

End Class
