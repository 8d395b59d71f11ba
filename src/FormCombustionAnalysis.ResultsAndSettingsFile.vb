Imports System.Deployment.Application
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting

Imports Automation.BDaq

Partial Public Class FormCombustionAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the summary boxes from CombustionData, then redraws the charts through
    ''' UpdateGraphData, which also clamps the displayed cycle window. After that it re-arms the
    ''' acquisition timer when monitoring and writes a time-stamped CSV when auto-save is on, so
    ''' each processed capture ends with redraw, re-arm and export in that order.
    ''' </summary>
    Private Sub updateCombustionDataBasedOnUpdatedData()
        Debug.WriteLine("")

        ' The average check box stays usable but is greyed while no averaged cycle exists;
        ' UpdateGraphData unchecks it if an average is asked for without one.
        If (CombustionData.IsAverageAvailable) Then
            CBAvg.ForeColor = Color.Black
        Else
            CBAvg.ForeColor = Color.Gray
        End If
        TextBoxPeakPressure.Text = String.Format("{0:f1}", CombustionData.AveragedPeakPressure)
        TextBoxPeakPressureAngle.Text = String.Format("{0:f1}", CombustionData.AveragedPeakPressureAngle)

        Debug.WriteLine("imep from combustionData.averagedCycle.imep:  {0}", CombustionData.AveragedCycle.Imep)
        TextBoxCoefficientOfVariationInImep.Text = String.Format("{0:f2}", CombustionData.CoefficientOfVariationPercentageInImep)
        TBTotCyc.Text = String.Format("{0}", CombustionData.Count)
        TextBoxCyclesInAveragedData.Text = String.Format("{0}", CombustionData.AveragedCycle.SpecialInfo)
        ' Excluded cycles are the total minus SpecialInfo, the same figure shown as cycles in the
        ' average, e.g. 100 cycles with SpecialInfo 92 gives 8 excluded.
        TextBoxCyclesExcludedFromAveragedData.Text = String.Format("{0}", CombustionData.Count - CombustionData.AveragedCycle.SpecialInfo)
        ' Val gives 0 for empty or non-numeric text, so a blank inject angle shows the raw start
        ' of ignition; otherwise the delay is start minus inject angle, e.g. 365.5 and 355 give
        ' 10.50.
        If (Val(FormView.TextBoxInjectAngle.Text) = 0) Then
            LabelSOI.Text = "Start of Ignition"
            TextBoxStartOfIgnition.Text = String.Format("{0:f2}", CombustionData.AveragedCycle.StartOfIgnition)
        Else
            LabelSOI.Text = "Ignition Delay (degree)"
            TextBoxStartOfIgnition.Text = String.Format("{0:f2}", CombustionData.AveragedCycle.StartOfIgnition - Val(FormView.TextBoxInjectAngle.Text))
            Debug.WriteLine("*** SOI calc:" + Str(CombustionData.AveragedCycle.StartOfIgnition) + " - " + FormView.TextBoxInjectAngle.Text)
        End If

        ' The same averaged IMEP feeds both views; torque mode only passes it through
        ' CombustionData.IndicatedTorque and relabels the box.
        If ShowIndicatedTorque Then
            LabelImep.Text = "I.Torque (Nm)"
            TextBoxImep.Text = String.Format("{0:f2}", CombustionData.IndicatedTorque(CombustionData.AveragedCycle.Imep))
        Else
            LabelImep.Text = "IMEP (Bar)"
            TextBoxImep.Text = String.Format("{0:f2}", CombustionData.AveragedCycle.Imep)
        End If
        ' The track bar's top is the last start cycle that still leaves a full window, e.g. 50
        ' cycles with 10 shown gives 40.
        TrackStart.Maximum = CombustionData.AllCycles.Count - ChartNumberOfCycle

        Debug.WriteLine("finish average")
        Debug.WriteLine("start update graph data")
        Debug.WriteLine("CombustionData count:{0}", CombustionData.Count)
        Debug.WriteLine("CombustionData.AllCycles.count:{0}", CombustionData.AllCycles.Count)
        UpdateGraphData()
        Debug.WriteLine("finish update graph")

        Debug.WriteLine("Now: {0},{1}", Now, Now.ToString("fff"))

        ' The timer is re-armed only here and in its own tick handler, and only while monitoring,
        ' so stopping monitoring ends the capture loop after the current capture.
        If IsMonitoring Then
            TimerCombustionAnalogInputRefresh.Start()
            Debug.WriteLine("timer started")
        End If

        If (IsAutoSave) Then
            ' The stamp yyMMdd_HHmmss is put between the file name and its extension, so each
            ' auto-save writes a new file beside the chosen path instead of replacing it, unless
            ' two saves fall in the same second.
            Dim autoSavePath As String = Path.GetDirectoryName(SaveDataFilePath) + "\" + Path.GetFileNameWithoutExtension(SaveDataFilePath) + " " + Now.ToString("yyMMdd_HHmmss") + Path.GetExtension(SaveDataFilePath)
            Debug.WriteLine("auto save enabled: {0}", autoSavePath)
            CombustionData.ExportDataToCSV(autoSavePath, TestDescription)
        End If
    End Sub

    ''' <summary>
    ''' In scope mode only the raw-voltage chart is drawn: the upper panel is collapsed and the
    ''' crank-angle and volume charts are hidden and emptied. Otherwise every member of Graphs is
    ''' redrawn in turn.
    ''' </summary>
    Private Sub UpdateGraphData()
        If (CombustionData.IsScopeMode) Then
            Debug.WriteLine("only update rawVsTime")
            SplitContainerUpDown.Panel1Collapsed = True
            RawVsTimeChart.chart.Legends(0).Docking = DataVisualization.Charting.Docking.Bottom
            UpdateGraphData(Graphs.RawVsTime)

            ChartPressureVsCrankAngle.Visible = False
            ChartPressureVsVolume.Visible = False

            PressureVsCrankAngleChart.chart.Series.Clear()
            PressureVsCrankAngleChart.chart.Invalidate()
            PressureVsVolumeChart.chart.Series.Clear()
            PressureVsVolumeChart.chart.Series.Invalidate()
        Else
            Debug.WriteLine("update all data")

            SplitContainerUpDown.Panel1Collapsed = False
            RawVsTimeChart.chart.Legends(0).Docking = DataVisualization.Charting.Docking.Right
            ' Every member of the Graphs enum is passed to the overload below, so a new member
            ' needs a matching Case there or it is silently skipped.
            Dim AllGraphs = [Enum].GetValues(GetType(Graphs))
            ChartPressureVsCrankAngle.Visible = True
            ChartPressureVsVolume.Visible = True

            For Each Graph In AllGraphs
                UpdateGraphData(Graph)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Redraws one chart from CombustionData. It first pulls ChartStartCycle and ChartNumberOfCycle
    ''' back inside the stored cycles and writes the corrected values to their text boxes, so later
    ''' calls start from the clamped window.
    ''' </summary>
    Private Sub UpdateGraphData(ByVal Graph As Graphs)
        ChartDidPainted = False

        ' With 30 cycles and a start of 35, the start becomes 29; the next check then cuts a count
        ' of 10 to 30 - 29 = 1. The non-zero test keeps an empty store from pushing the start to
        ' -1.
        If (ChartStartCycle >= CombustionData.AllCycles.Count And CombustionData.AllCycles.Count <> 0) Then
            ChartStartCycle = CombustionData.AllCycles.Count - 1
            TBStartCyc.Text = ChartStartCycle
        End If
        If (ChartNumberOfCycle > (CombustionData.AllCycles.Count - ChartStartCycle) And CombustionData.AllCycles.Count <> 0) Then
            ChartNumberOfCycle = CombustionData.AllCycles.Count - ChartStartCycle
            TBNumCyc.Text = ChartNumberOfCycle
        End If

        Dim firstCycle As Integer = ChartStartCycle
        Dim numberOfCycle As Integer = ChartNumberOfCycle
        ' Only the local copy is raised to 1, so range queries ask for at least one cycle while
        ' the field and its text box keep 0.
        If (numberOfCycle = 0) Then
            numberOfCycle = 1
        End If
        Debug.WriteLine("numberOfCycle to display: {0}", numberOfCycle)

        Select Case Graph
            Case Graphs.RawVsTime
                If IsRawVsTimeChartVisible Then
                    With ChartRawVsTime
                        RawVsTimeChart.chart.Legends(0).Enabled = True
                        RawVsTimeChart.chart.Legends(0).IsDockedInsideChartArea = False
                        RawVsTimeChart.chart.Legends(0).DockedToChartArea = RawVsTimeChart.chart.ChartAreas(0).Name

                        .Series.Clear()

                        .Series.Add("Pressure1")
                        RawVsTimeChart.SeriesName("Pressure1", 0)
                        AddYDataToChartSeries(.Series(0), CombustionData.PressureVoltage1)

                        If IsPressureSensor2Enabled Then
                            .Series.Add("Pressure2")
                            RawVsTimeChart.SeriesName("Pressure2", 1)
                            AddYDataToChartSeries(.Series(1), CombustionData.PressureVoltage2)
                        End If
                        If IsPressureSensor3Enabled Then
                            .Series.Add("Pressure3")
                            RawVsTimeChart.SeriesName("Pressure3", 2)
                            AddYDataToChartSeries(.Series(2), CombustionData.PressureVoltage3)
                        End If

                        ' Index and Clock are placed after whatever pressure series were added,
                        ' e.g. with sensors 2 and 3 enabled count is 3, so Index is series 3 and
                        ' Clock series 4.
                        Dim count As Integer = .Series.Count
                        .Series.Add("Index")
                        RawVsTimeChart.SeriesName("Index", count)
                        AddYDataToChartSeries(.Series(count), CombustionData.IndexVoltage)

                        If IsTimeBased Then
                            .Series.Add("Clock")
                            RawVsTimeChart.SeriesName("Clock", count + 1)
                            AddYDataToChartSeries(.Series(count + 1), CombustionData.ClockVoltage)
                        End If

                        ' Styling is applied after all series exist so every raw series gets the
                        ' same line type, width and three-decimal tooltip.
                        For Each series As Series In .Series
                            series.ToolTip = ("#VALY{#.000}")
                            series.ChartType = RawVsTimeLine
                            series.BorderWidth = 2
                        Next

                        .Invalidate()
                    End With
                End If

            Case Graphs.PressureVsCrankAngle
                If Not (CombustionData.IsScopeMode) Then
                    With ChartPressureVsCrankAngle
                        ' A four-stroke cycle spans two revolutions, so the axis runs 0 to 720
                        ' degrees; any other stroke setting shows the 360-degree window 180 to
                        ' 540.
                        If Engine.NumberOfStroke = Engine.StrokeNumber.FourStroke Then
                            .ChartAreas(0).AxisX.Minimum = 0
                            .ChartAreas(0).AxisX.Maximum = 720
                        Else
                            .ChartAreas(0).AxisX.Minimum = 180
                            .ChartAreas(0).AxisX.Maximum = 540
                        End If

                        .Series.Clear()

                        ' Each FormView grid row with View checked becomes one series. Its name is
                        ' Name, an arrow for axis 1 or 2, the scale when not 1, then the unit,
                        ' e.g. "P1", axis 1, scale 10, "bar" gives "P1 ← (10bar)".
                        For i = 0 To FormView.GridView.Rows.Count - 1
                            If FormView.GridView.Rows(i).Cells(GraphView.ColumnHeader.View).Value = True Then
                                Dim seriesName As String = FormView.GridView.Rows(i).Cells(GraphView.ColumnHeader.Name).Value
                                If FormView.GridView.Rows(i).Cells(GraphView.ColumnHeader.Axis).Value = 1 Then
                                    seriesName += " ← ("
                                End If
                                If FormView.GridView.Rows(i).Cells(GraphView.ColumnHeader.Axis).Value = 2 Then
                                    seriesName += " → ("
                                End If
                                If FormView.GridView.Rows(i).Cells(GraphView.ColumnHeader.Scale).Value <> 1 Then
                                    seriesName += FormView.GridView.Rows(i).Cells(GraphView.ColumnHeader.Scale).Value
                                End If
                                seriesName = seriesName + FormView.GridView.Rows(i).Cells(GraphView.ColumnHeader.Unit).Value + ")"

                                .Series.Add(seriesName)
                                ' Axis 1 maps to AxisType.Primary (0) and axis 2 to
                                ' AxisType.Secondary (1).
                                .Series(.Series.Count - 1).YAxisType = FormView.GridView.Rows(i).Cells(GraphView.ColumnHeader.Axis).Value - 1

                                ' Plotted values are divided by the row's scale, matching the
                                ' scale written into the legend, e.g. scale 10 turns 45 into 4.5.
                                Dim seriesScale As Double = FormView.GridView.Rows(i).Cells(GraphView.ColumnHeader.Scale).Value

                                Dim x, y As New List(Of Double)

                                ' X and Y for a row always come from the same source, averaged
                                ' cycle or cycle range, so the two lists have matching lengths for
                                ' DataBindXY.
                                If IsAverageSelected Then
                                    If CombustionData.IsAverageAvailable Then
                                        x = CombustionData.DataColumnInAveragedCycle(CombustionData.DataColumn.CrankAngle)
                                        For Each value As Double In CombustionData.DataColumnInAveragedCycle(FormView.GridView.Rows(i).Cells(GraphView.ColumnHeader.Formula).Value)
                                            y.Add(value / seriesScale)
                                        Next
                                    Else
                                        ' Clearing the flag here makes the remaining rows and the
                                        ' pressure-volume chart fall back to the cycle range; this
                                        ' row is bound to empty lists.
                                        IsAverageSelected = False
                                        CBAvg.CheckState = CheckState.Unchecked
                                    End If
                                Else
                                    x = CombustionData.DataColumnInRange(CombustionData.DataColumn.CrankAngle, New CombustionData.CycleRange With {.Start = firstCycle, .NumberOfCycle = numberOfCycle})
                                    For Each value As Double In CombustionData.DataColumnInRange(FormView.GridView.Rows(i).Cells(GraphView.ColumnHeader.Formula).Value, New CombustionData.CycleRange With {.Start = firstCycle, .NumberOfCycle = numberOfCycle})
                                        y.Add(value / seriesScale)
                                    Next
                                End If

                                .Series(.Series.Count - 1).Points.DataBindXY(x, y)
                            End If
                        Next

                        PressureVsCrankAngleChart.chart.Legends(0).Docking = DataVisualization.Charting.Docking.Bottom
                        ' The legend is shown only when more than one curve is drawn.
                        PressureVsCrankAngleChart.chart.Legends(0).Enabled = .Series.Count > 1

                        For Each series As Series In .Series
                            series.ToolTip = "#VALX{#.0}, #VALY{#.0}"
                            series.ChartType = PressureVsCrankAngleLine
                            ' The average line type overrides the normal one so averaged curves
                            ' are told apart at a glance.
                            If IsAverageSelected Then
                                series.ChartType = AverageChartLine
                            End If

                            series.BorderWidth = 2
                        Next

                        .Invalidate()
                    End With

                End If

            Case Graphs.PressureVsVolume
                If Not (CombustionData.IsScopeMode) Then
                    With ChartPressureVsVolume
                        .Series.Clear()
                        .Series.Add("0")

                        ' Pressure-volume always plots sensor 1 against cylinder volume, and uses
                        ' the averaged cycle only when it is both selected and available.
                        If IsAverageSelected And CombustionData.IsAverageAvailable Then
                            .Series(0).Points.Dispose()
                            .Series(0).Points.DataBindXY(CombustionData.DataColumnInAveragedCycle(CombustionData.DataColumn.Volume), CombustionData.DataColumnInAveragedCycle(CombustionData.DataColumn.Pressure1))
                        Else
                            .Series(0).Points.Dispose()
                            .Series(0).Points.DataBindXY(CombustionData.DataColumnInRange(CombustionData.DataColumn.Volume, New CombustionData.CycleRange With {.Start = firstCycle, .NumberOfCycle = numberOfCycle}), CombustionData.DataColumnInRange(CombustionData.DataColumn.Pressure1, New CombustionData.CycleRange With {.Start = firstCycle, .NumberOfCycle = numberOfCycle}))
                        End If

                        For Each series As Series In .Series
                            series.ToolTip = "#VALX{#.00000000}, #VALY{#.0}"
                            series.ChartType = PressureVsVolumeLine
                            If IsAverageSelected Then
                                series.ChartType = AverageChartLine
                            End If

                            series.BorderWidth = 2
                        Next

                        .Invalidate()

                    End With
                End If
        End Select

        ' BeginInvoke queues the status change on the form's UI thread, so it runs after this
        ' redraw finishes and needs the form's handle to exist.
        BeginInvoke(Sub() UpdateToolStripStatusLabel(Status.Ready))

    End Sub

    ''' <summary>
    ''' Only Y values are added, so raw samples are plotted in their stored order rather than
    ''' against a time column.
    ''' </summary>
    Private Sub AddYDataToChartSeries(ByRef series As Series, ByVal yValue As List(Of Double))
        For Each value In yValue
            series.Points.AddY(value)
        Next
    End Sub

    ''' <summary>
    ''' Only a non-success code from the acquisition library produces a message; Success returns
    ''' silently.
    ''' </summary>
    Private Sub HandleError(ByVal err As ErrorCode)
        If err <> Automation.BDaq.ErrorCode.Success Then
            MessageBox.Show("Sorry ! Some errors happened, the error code is: " _
                    + err.ToString(), "AsynchronousOneBufferedAI")
        End If
    End Sub

    ''' <summary>
    ''' The timer is stopped first so ticks cannot pile up while a capture starts. If acquisition is
    ''' not running a new capture is started; if it is still running and monitoring is on, the timer
    ''' is re-armed to check again.
    ''' </summary>
    Private Sub TimerCombustionAnalogInputRefresh_Tick(sender As Object, e As EventArgs) Handles TimerCombustionAnalogInputRefresh.Tick
        Debug.WriteLine("timer tick")
        TimerCombustionAnalogInputRefresh.Stop()

        If (AnalogInputControl.State <> ControlState.Running) Then
            StartCombustionAnalogInput()
        ElseIf IsMonitoring Then
            TimerCombustionAnalogInputRefresh.Start()
            Debug.WriteLine("timer started after tick")
        End If
    End Sub

    'Use to monitor new cycle data:
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' DataUpdated runs on the worker thread; the chart redraw waits for RunWorkerCompleted
        ' below, which BackgroundWorker raises on the starting thread's context, normally the UI
        ' thread.
        DataUpdated()
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        UpdateGraphData()
    End Sub

    ''' <summary>
    ''' Copies the live acquisition settings into ApplicationSettings and writes them with
    ''' BinaryFormatter, replacing any existing file. If checking or creating the target directory
    ''' throws, the file goes to the fixed fallback path instead.
    ''' </summary>
    Private Sub SerializeSettingsFiles(ByVal filePath As String)
        With ApplicationSettings
            .NumberOfSample = TargetedNumberOfSample
            .Encoder = Encoder
            .Engine = Engine

            .PressureSensor1 = PressureSensor1
            .PressureSensor2 = PressureSensor2.Value
            .PressureSensor3 = PressureSensor3.Value

            .IsPressureSensor2Enabled = IsPressureSensor2Enabled
            .IsPressureSensor3Enabled = IsPressureSensor3Enabled

            .DeviceNumber = DeviceNumber
            .StartChannel = StartChannel
            .MonitorInterval = MonitorInterval
            .TimeSampleRate = TimeSampleRate
            .TimeSampleSize = TimeSampleSize
        End With

        ' The old file is removed before the new one is created, so the written file holds only
        ' the current settings.
        If File.Exists(filePath) Then
            File.Delete(filePath)
        End If
        Dim fileDirectory As String = Path.GetDirectoryName(filePath)
        Try
            If Not Directory.Exists(fileDirectory) Then
                Directory.CreateDirectory(fileDirectory)
            End If
        Catch
            ' The fallback is used only when the first directory step throws; creating the
            ' fallback directory is not guarded, so a failure there propagates to the caller.
            filePath = "C:\Focus\Config.bin"
            fileDirectory = Path.GetDirectoryName(filePath)
            Directory.CreateDirectory(fileDirectory)
        End Try

        ' File.Create creates or truncates the file; the stream is closed only after Serialize
        ' returns.
        Dim fileStream As System.IO.Stream = File.Create(filePath)
        Dim binaryFormatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        binaryFormatter.Serialize(fileStream, ApplicationSettings)
        fileStream.Close()
    End Sub

    ''' <summary>
    ''' Reads settings from filePath when it exists and copies them into the form's fields.
    ''' Otherwise it builds defaults and saves them to ApplicationSettingsFilePath, not necessarily
    ''' to filePath.
    ''' </summary>
    Private Sub LoadSavedConfiguration(ByVal filePath As String)
        If File.Exists(filePath) Then
            Dim binaryFormatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            ' The file is closed even when it cannot be read as settings.
            Using fileStream As System.IO.Stream = File.OpenRead(filePath)
                ApplicationSettings = CType(binaryFormatter.Deserialize(fileStream), Settings)
            End Using

            With ApplicationSettings
                Encoder = .Encoder
                Engine = .Engine

                PressureSensor1 = .PressureSensor1
                ' A settings file without a second or third sensor copies sensor 1 into that slot,
                ' so the sensor fields are always set after loading.
                If .PressureSensor2.HasValue Then
                    PressureSensor2 = .PressureSensor2.Value
                Else
                    PressureSensor2 = .PressureSensor1
                End If
                If .PressureSensor3.HasValue Then
                    PressureSensor3 = .PressureSensor3.Value
                Else
                    PressureSensor3 = .PressureSensor1
                End If

                IsPressureSensor2Enabled = .IsPressureSensor2Enabled
                IsPressureSensor3Enabled = .IsPressureSensor3Enabled
                TargetedNumberOfSample = .NumberOfSample
                DeviceNumber = .DeviceNumber
                StartChannel = .StartChannel
                MonitorInterval = .MonitorInterval
                TimeSampleRate = .TimeSampleRate
                TimeSampleSize = .TimeSampleSize

                ' P1Z follows sensor 1's zero voltage from the loaded settings.
                P1Z = PressureSensor1.ZeroVoltage

                ' Intervals, rates and sizes below 100 are replaced by the defaults, e.g. a stored
                ' interval of 50 becomes 1000; values of 100 or more are kept.
                If (MonitorInterval < 100) Then
                    MonitorInterval = 1000
                End If
                If (TimeSampleRate < 100) Then
                    TimeSampleRate = 10000
                End If
                If (TimeSampleSize < 100) Then
                    TimeSampleSize = 20000
                End If
            End With
        Else
            ' Without a settings file the program starts with sensor 1 only; sensors 2 and 3 get
            ' definitions but stay disabled.
            Encoder = New Encoder(77, 350, 2)
            Engine = New Engine(60, 48, 100, 20, Engine.StrokeNumber.FourStroke)
            PressureSensor1 = New AnalogSensor("Default", 1.44, AnalogSensor.SensitivityUnit.mVPerBar, 500)
            PressureSensor2 = New AnalogSensor("Default2", 1.44, AnalogSensor.SensitivityUnit.mVPerBar, 500)
            PressureSensor3 = New AnalogSensor("Default3", 1.44, AnalogSensor.SensitivityUnit.mVPerBar, 500)
            IsPressureSensor2Enabled = False
            IsPressureSensor3Enabled = False
            TargetedNumberOfSample = 1000
            DeviceNumber = 0
            StartChannel = 0
            MonitorInterval = 1000
            TimeSampleRate = 10000
            TimeSampleSize = 20000

            ' Saving the defaults right away means the next start loads them from the file instead
            ' of rebuilding them.
            SerializeSettingsFiles(ApplicationSettingsFilePath)
        End If

    End Sub
End Class
