Imports ApplicationCombustionAnalysis
Imports Automation.BDaq
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' One test a job, from the program's start: the default instance of the main window, its
''' buttons and dialogs, and the stand-in card reading a synthetic signal.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Writes a new signal file on each call, 13 four-stroke cycles with a 25 bar combustion bump
    ''' by default, and returns its path. The card reads this file, so moving, replacing or leaving
    ''' out the file is how these tests unplug, change or withhold the card.
    ''' </summary>
    Private Shared Function SignalFile(Optional cycles As Integer = 13, Optional combustion As Double = 25) As String
        Return Signal.WriteFile(Signal.Scans(cycles, combustion))
    End Function

    ''' <summary>
    ''' With a signal file, the start reports Ready and two time-based channels, which match the
    ''' index and pressure columns in each scan row. With Nothing passed, there is no card, and Run
    ''' Once leaves the DAQ error status unchanged 1.5 seconds later.
    ''' </summary>
    <Fact>
    Public Sub StartShowsReadyWithTheCardAndDaqErrorWithout()
        Ui.Run(Sub()
                   Dim settings As String = Ui.NewFolder()
                   Dim form = Ui.StartMainForm(SignalFile(), settings)
                   Assert.Equal("Ready", form.ToolStripStatusLabelStatus.Text)
                   Assert.Equal(2, form.TimeBasedNumberOfChannel)
                   ' A first start writes the default settings.
                   Assert.True(File.Exists(Path.Combine(settings, "ApplicationCombustionAnalysis", "Config.bin")))

                   form = Ui.StartMainForm(Nothing)
                   Assert.Equal("DAQ error", form.ToolStripStatusLabelStatus.Text)
                   form.ButtonRunOnce.PerformClick()
                   Ui.Pump(1.5)
                   Assert.Equal("DAQ error", form.ToolStripStatusLabelStatus.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' Moving the file away and back acts as unplugging and replugging the card. No button is
    ''' pressed, so the main window must notice each change by itself, within the 5 seconds each
    ''' WaitFor allows.
    ''' </summary>
    <Fact>
    Public Sub RemovedAndReconnectedCardShowsInTheStatus()
        Ui.Run(Sub()
                   Dim file As String = SignalFile()
                   Dim form = Ui.StartMainForm(file)
                   Assert.Equal("Ready", form.ToolStripStatusLabelStatus.Text)
                   IO.File.Move(file, file & ".away")
                   Assert.True(Ui.WaitFor(Function() form.ToolStripStatusLabelStatus.Text = "DAQ error", 5), "the removed card is not shown")
                   IO.File.Move(file & ".away", file)
                   Assert.True(Ui.WaitFor(Function() form.ToolStripStatusLabelStatus.Text = "Ready", 5), "the reconnected card is not shown")
               End Sub)
    End Sub

    <Fact>
    Public Sub RunOnceCapturesAndShowsTheResults()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(SignalFile())
                   ConfigureForSignal(form)
                   Dim statusThreads As New List(Of Integer)
                   ' Records the thread of every status change made while the capture runs. The
                   ' thread this handler is compared against is the test's own thread inside
                   ' Ui.Run.
                   AddHandler form.ToolStripStatusLabelStatus.TextChanged, Sub() statusThreads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
                   RunOnce(form)

                   ' The card reports the end of the capture on its own thread; the status is set on the UI thread.
                   Assert.All(statusThreads, Sub(id) Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, id))
                   ' At 720 pulses per revolution, 17280 samples are 24 revolutions, which is at
                   ' most 12 four-stroke cycles. That is fewer than the 13 written, and the range
                   ' allows up to two fewer.
                   Assert.InRange(CInt(form.TBTotCyc.Text), 10, 12)
                   ' The averaged count equals the total, so every captured cycle is averaged.
                   Assert.Equal(form.TBTotCyc.Text, form.TextBoxCyclesInAveragedData.Text)
                   ' The peak is compared with the curve the file was built from, within 0.2 bar,
                   ' and its angle within 2 degrees of 372. This holds only while the pulses,
                   ' index angle and zero voltage set by ConfigureForSignal match the signal.
                   Assert.Equal(Signal.PeakPressure(), Number(form.TextBoxPeakPressure.Text), 0.2)
                   Assert.InRange(Number(form.TextBoxPeakPressureAngle.Text), Signal.PeakAngle - 2, Signal.PeakAngle + 2)
                   Assert.InRange(Number(form.TextBoxImep.Text), 1.2, 2.4)
                   Assert.InRange(Number(form.TextBoxCoefficientOfVariationInImep.Text), 0, 5)
                   Assert.Equal("Ready", form.ToolStripStatusLabelStatus.Text)
                   ' More than 700 points means nearly a whole 720-degree cycle is drawn in both
                   ' the crank-angle and the pressure-volume charts.
                   Assert.True(form.ChartPressureVsCrankAngle.Series(0).Points.Count > 700)
                   Assert.True(form.ChartPressureVsVolume.Series(0).Points.Count > 700)
                   ' The raw-signal panel is open from the start, and fills without a double-click.
                   Assert.Equal({"Pressure1", "Index"}, form.ChartRawVsTime.Series.Select(Function(s) s.Name))
               End Sub)
    End Sub

    ''' <summary>
    ''' Checking CheckBoxTimeBased makes the capture run on the card's internal clock rather than
    ''' the index and pulses, and the last assert reads that clock source back from
    ''' AnalogInputControl.
    ''' </summary>
    <Fact>
    Public Sub TimeBasedRunOnceCapturesOnTheInternalClock()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(SignalFile())
                   ConfigureForSignal(form)
                   Ui.Click(form.CheckBoxTimeBased)
                   ' 20000 scans divided by 722 per cycle is about 27.7 cycles, hence the range of
                   ' 26 to 28 below.
                   RunOnce(form)

                   ' 20000 scans at the default sample size, 722 a cycle.
                   Assert.InRange(CInt(form.TBTotCyc.Text), 26, 28)
                   Assert.Equal(Signal.PeakPressure(), Number(form.TextBoxPeakPressure.Text), 0.2)
                   Assert.InRange(Number(form.TextBoxPeakPressureAngle.Text), Signal.PeakAngle - 2, Signal.PeakAngle + 2)
                   Assert.Equal(SignalDrop.SigInternalClock, form.AnalogInputControl.ConvertClock.Source)
               End Sub)
    End Sub

    ''' <summary>
    ''' Monitoring repeats captures without further clicks. The first WaitFor only needs some result
    ''' to appear before the signal file is swapped.
    ''' </summary>
    <Fact>
    Public Sub MonitoringCapturesAgainUntilStopped()
        Ui.Run(Sub()
                   Dim file As String = SignalFile()
                   Dim form = Ui.StartMainForm(file)
                   ConfigureForSignal(form)
                   Ui.Click(form.CheckBoxMonitoring)
                   Assert.True(Ui.WaitFor(Function() form.TextBoxPeakPressure.Text <> ""))

                   ' The next capture reads the changed signal.
                   IO.File.Copy(SignalFile(combustion:=35), file, True)
                   ' Raising combustion from 25 to 35 lifts the peak by about 10 bar, because the
                   ' bump is added to the compression curve at 372 degrees. The test expects a
                   ' value above 45 only after a later capture has read the new file.
                   Assert.True(Ui.WaitFor(Function() Number(form.TextBoxPeakPressure.Text) > 45, 5))

                   ' Stop must also clear the Monitoring check box, not just halt the captures.
                   form.ButtonStop.PerformClick()
                   Assert.False(form.CheckBoxMonitoring.Checked)
                   ' The short pump lets a capture already under way finish before the shown peak
                   ' is noted. A file with combustion 5 is then written and 2.5 seconds pass, so
                   ' any further capture would change the text.
                   Ui.Pump(0.3)
                   Dim shown As String = form.TextBoxPeakPressure.Text
                   IO.File.Copy(SignalFile(combustion:=5), file, True)
                   Ui.Pump(2.5)
                   Assert.Equal(shown, form.TextBoxPeakPressure.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' The first window saves a run. A second window then starts without a card, so the figures it
    ''' shows after Open can only come from the saved file.
    ''' </summary>
    <Fact>
    Public Sub OpenFileAnalysesASavedCapture()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(SignalFile())
                   ConfigureForSignal(form)
                   RunOnce(form)
                   Dim saved As String = Path.Combine(Ui.NewFolder(), "run.csv")
                   AnswerFileDialog(saved)
                   form.ButtonSelectFileAndSave.PerformClick()
                   Dim peak As String = form.TextBoxPeakPressure.Text
                   Dim imep As String = form.TextBoxImep.Text

                   form = Ui.StartMainForm(Nothing)
                   ConfigureForSignal(form)
                   AnswerFileDialog(saved)
                   form.ButtonOpenFile.PerformClick()

                   ' The label shows the opened path after the "DATA: " prefix.
                   Assert.Equal("DATA: " & saved, form.LabelFile.Text)
                   ' Comparing the text, not the numbers, requires the file analysis to give the
                   ' same figures with the same formatting as the live capture.
                   Assert.Equal(peak, form.TextBoxPeakPressure.Text)
                   Assert.Equal(imep, form.TextBoxImep.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' Saving under a chosen name writes run.csv and, next to it, runAveraged.csv, the name with
    ''' "Averaged" appended, which holds the summary figures.
    ''' </summary>
    <Fact>
    Public Sub SaveWritesTheRunAndItsAveragedTwin()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(SignalFile())
                   ConfigureForSignal(form)
                   RunOnce(form)
                   Dim folder As String = Ui.NewFolder()
                   Dim run As String = Path.Combine(folder, "run.csv")

                   AnswerFileDialog(run)
                   form.ButtonSelectFileAndSave.PerformClick()
                   Assert.True(File.Exists(run))
                   Assert.Contains("Peak pressure (bar):", File.ReadAllText(Path.Combine(folder, "runAveraged.csv")))

                   ' Save again: the existing file is kept and a dated one is written beside it.
                   form.ButtonSave.PerformClick()
                   ' Averaged files are left out of the count, so 2 means a second run file exists
                   ' alongside the first.
                   Assert.Equal(2, Directory.GetFiles(folder, "run*.csv").Count(Function(f) Not f.Contains("Averaged")))

                   ' With Auto save checked, Run Once writes the third run file by itself, since
                   ' no file dialog is answered here.
                   Ui.Click(form.CheckBoxAutoSave)
                   RunOnce(form)
                   Assert.Equal(3, Directory.GetFiles(folder, "run*.csv").Count(Function(f) Not f.Contains("Averaged")))
               End Sub)
    End Sub

    ''' <summary>
    ''' OK in the Configuration dialog stores the settings in Config.bin and writes its path as the
    ''' first line of CurrentConfiguration.txt. A second start with the same settings folder loads
    ''' them. The monitor interval becomes the refresh timer's interval, and bore and pulses
    ''' reappear in the dialog.
    ''' </summary>
    <Fact>
    Public Sub ConfigurationOkIsLoadedAtTheNextStart()
        Ui.Run(Sub()
                   Dim settings As String = Ui.NewFolder()
                   Dim form = Ui.StartMainForm(SignalFile(), settings)
                   Configure(form, Sub(dialog)
                                       ' The dialog reports DAQ ready because this window was
                                       ' started with a signal file.
                                       Assert.Equal("DAQ ready", dialog.LabelDAQStatus.Text)
                                       dialog.TextBoxBore.Text = "86"
                                       dialog.TextBoxPulsePerRevolution.Text = "720"
                                       dialog.TextBoxMonitorInterval.Text = "250"
                                   End Sub)
                   Dim folder As String = Path.Combine(settings, "ApplicationCombustionAnalysis")
                   Assert.Equal(Path.Combine(folder, "Config.bin"), File.ReadAllLines(Path.Combine(folder, "CurrentConfiguration.txt"))(0))

                   form = Ui.StartMainForm(SignalFile(), settings)
                   Dim timer = CType(Ui.Member(form, "TimerCombustionAnalogInputRefresh"), Timer)
                   Assert.Equal(250, timer.Interval)
                   ' This check closes with Cancel, so it reads the loaded settings without
                   ' writing them again.
                   Configure(form, Sub(dialog)
                                       Assert.Equal("86", dialog.TextBoxBore.Text)
                                       Assert.Equal("720", dialog.TextBoxPulsePerRevolution.Text)
                                   End Sub, ok:=False)
               End Sub)
    End Sub

    ''' <summary>
    ''' Save in the dialog writes the current edits to another file even though the dialog is then
    ''' cancelled. Open loads a file into the dialog, but only OK keeps what it loaded.
    ''' </summary>
    <Fact>
    Public Sub ConfigurationSaveAndOpenOtherSettingsFilesAndCancel()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(SignalFile())
                   Dim other As String = Path.Combine(Ui.NewFolder(), "engine2.bin")
                   Configure(form, Sub(dialog)
                                       dialog.TextBoxStroke.Text = "90"
                                       AnswerFileDialog(other)
                                       dialog.ButtonSave.PerformClick()
                                       dialog.TextBoxBore.Text = "99"
                                   End Sub, ok:=False)
                   ' The other file exists even though this dialog ended with Cancel.
                   Assert.True(File.Exists(other))

                   ' Cancel drops the edits, and what Open loaded.
                   Configure(form, Sub(dialog)
                                       ' 48 and 60 are the values from before any edit, so neither
                                       ' the Save nor the later bore edit touched the current
                                       ' settings.
                                       Assert.Equal("48", dialog.TextBoxStroke.Text)
                                       Assert.Equal("60", dialog.TextBoxBore.Text)
                                       AnswerFileDialog(other)
                                       dialog.ButtonOpen.PerformClick()
                                       Assert.Equal("90", dialog.TextBoxStroke.Text)
                                   End Sub, ok:=False)
                   ' The third time Open is followed by OK. The title then shows the opened file's
                   ' name without its .bin extension.
                   Configure(form, Sub(dialog)
                                       Assert.Equal("48", dialog.TextBoxStroke.Text)
                                       AnswerFileDialog(other)
                                       dialog.ButtonOpen.PerformClick()
                                       Assert.Equal("Configurations - engine2", dialog.Text)
                                   End Sub)
                   ' The stroke loaded from the other file is what the next opening shows.
                   Configure(form, Sub(dialog) Assert.Equal("90", dialog.TextBoxStroke.Text), ok:=False)
               End Sub)
    End Sub

    ''' <summary>
    ''' The view dialog's grid holds a check box per series in column 1. Row 8 is switched on and
    ''' row 5 off, and the chart afterwards shows only pressure and burn fraction.
    ''' </summary>
    <Fact>
    Public Sub ViewDialogChoosesTheSeriesAndRedraws()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(SignalFile())
                   ConfigureForSignal(form)
                   RunOnce(form)
                   Try
                       Ui.WhenShown(Of GraphView)(Sub(view)
                                                      view.GridView.Rows(8).Cells(1).Value = True
                                                      view.GridView.Rows(5).Cells(1).Value = False
                                                      view.TextBoxPolyIndex.Text = "1.3"
                                                      view.TextBoxInjectAngle.Text = ""
                                                      view.ButtonOK.PerformClick()
                                                  End Sub)
                       form.ButtonView.PerformClick()

                       ' The modal dialog's end gives the main window back its input.
                       Assert.True(form.Enabled, "the main window stays disabled after OK")
                       ' Np is shared state, so the Finally block puts 1.22 back, and later tests
                       ' do not run with 1.3.
                       Assert.Equal(1.3, CombustionData.Np)
                       ' An empty injection angle counts as none.
                       Assert.Equal("Start of Ignition", form.LabelSOI.Text)
                       Dim names = MainChartSeries(form)
                       ' Judging by these names, an arrow pointing left marks the primary axis and
                       ' one pointing right the secondary.
                       Assert.Equal({"Pressure 1 ← (bar)", "Burn Fraction, Xb → (%)"}, names)
                       Dim burn = form.ChartPressureVsCrankAngle.Series(1)
                       Assert.Equal(AxisType.Secondary, burn.YAxisType)
                       ' The burn fraction rises to exactly 100 percent, within six decimals.
                       Assert.Equal(100, burn.Points.Max(Function(p) p.YValues(0)), 6)
                   Finally
                       CombustionData.Np = 1.22
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' The cycle count, start cycle, averaging, IMEP label, pin box and raw chart are each driven
    ''' as a user would. OnValidated is raised directly because no focus moves in the test.
    ''' </summary>
    <Fact>
    Public Sub BrowsingTheCharts()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(SignalFile())
                   ConfigureForSignal(form)
                   RunOnce(form)
                   Dim pressure = form.ChartPressureVsCrankAngle.Series(0)
                   ' The number of points one cycle draws, before any browsing.
                   Dim oneCycle As Integer = pressure.Points.Count

                   form.TBNumCyc.Text = "3"
                   Ui.Raise(form.TBNumCyc, "OnValidated", EventArgs.Empty)
                   ' Three cycles draw about three times as many points. Three points either way
                   ' are allowed at the cycle joins.
                   Assert.InRange(form.ChartPressureVsCrankAngle.Series(0).Points.Count, 3 * oneCycle - 3, 3 * oneCycle + 3)
                   ' Moving the track bar updates the start cycle box.
                   form.TrackStart.Value = 4
                   Assert.Equal("4", form.TBStartCyc.Text)
                   ' Text that is not a number keeps the count and start shown.
                   form.TBNumCyc.Text = "abc"
                   Ui.Raise(form.TBNumCyc, "OnValidated", EventArgs.Empty)
                   ' The box falls back to the last valid count rather than keeping the bad text.
                   Assert.Equal("3", form.TBNumCyc.Text)
                   form.TBStartCyc.Text = ""
                   Ui.Raise(form.TBStartCyc, "OnValidated", EventArgs.Empty)
                   Assert.Equal("4", form.TBStartCyc.Text)
                   ' A start past the last one the track bar allows is kept to it.
                   form.TBStartCyc.Text = "99"
                   Ui.Raise(form.TBStartCyc, "OnValidated", EventArgs.Empty)
                   ' The clamp uses TrackStart.Maximum, so the start box and the track bar cannot
                   ' disagree.
                   Assert.Equal(form.TrackStart.Maximum.ToString(), form.TBStartCyc.Text)

                   ' Averaging draws the single averaged cycle, so the chart is back to one
                   ' cycle's points.
                   Ui.Click(form.CBAvg)
                   Assert.InRange(form.ChartPressureVsCrankAngle.Series(0).Points.Count, oneCycle - 3, oneCycle + 3)

                   Dim imep As Double = Number(form.TextBoxImep.Text)
                   ' Clicking the label switches the box from IMEP to indicated torque.
                   Ui.Raise(form.LabelImep, "OnClick", EventArgs.Empty)
                   Assert.Equal("I.Torque (Nm)", form.LabelImep.Text)
                   Dim displacement As Double = Signal.SyntheticEngine.Displacement()
                   ' Torque is IMEP in bar, times 100000 for pascals, times the displacement,
                   ' divided by 4π, which is the four-stroke relation. It is checked to one
                   ' decimal.
                   Assert.Equal(imep * 100000 * displacement / (4 * Math.PI), Number(form.TextBoxImep.Text), 1)

                   form.TBPin.Text = "2"
                   ' Text in TBPin is read back through the form's Pin value.
                   Assert.Equal(2.0, form.Pin)

                   ' A double-click on the splitter closes the raw signals' panel, another opens it; the wheel pans them.
                   Ui.Raise(form.SplitContainerUpDown, "OnDoubleClick", EventArgs.Empty)
                   Ui.Raise(form.SplitContainerUpDown, "OnDoubleClick", EventArgs.Empty)
                   Assert.Equal({"Pressure1", "Index"}, form.ChartRawVsTime.Series.Select(Function(s) s.Name))
                   Dim axis = form.ChartRawVsTime.ChartAreas(0).AxisX
                   Dim repainted As Boolean = False
                   AddHandler form.ChartRawVsTime.Invalidated, Sub() repainted = True
                   ' One wheel notch, a delta of 120, moves the X range to 1000 to 6000 and must
                   ' invalidate the chart so it repaints.
                   Ui.Raise(form.ChartRawVsTime, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
                   Assert.True(repainted, "the raw chart is not repainted with its new range")
                   Assert.Equal(1000, axis.Minimum)
                   Assert.Equal(6000, axis.Maximum)
               End Sub)
    End Sub

    ''' <summary>
    ''' A left double-click at x = 5 and mid-height hits the chart's left edge, where the Y axis
    ''' lies. The Format Axis dialog then edits AxisY of the first chart area.
    ''' </summary>
    <Fact>
    Public Sub AxisDoubleClickOpensTheFormatAxisDialog()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(SignalFile())
                   ConfigureForSignal(form)
                   RunOnce(form)
                   Dim chart = form.ChartPressureVsCrankAngle
                   Dim repainted As Boolean = False
                   AddHandler chart.Invalidated, Sub() repainted = True
                   Ui.WhenShown(Of FormFormatAxis)(Sub(dialog)
                                                       repainted = False
                                                       ' An emptied box sets its bound to automatic.
                                                       dialog.TextBoxMinimum.Text = ""
                                                       dialog.TextBoxMaximum.Text = "50"
                                                       ' Setting Text from code clears Modified, so it is
                                                       ' set here the way typing would set it.
                                                       dialog.TextBoxMaximum.Modified = True
                                                       Ui.Raise(dialog.TextBoxMaximum, "OnValidated", EventArgs.Empty)
                                                       ' The chart shows the new maximum while the dialog is open.
                                                       Assert.True(repainted, "the chart is not repainted with its new maximum")
                                                       Ui.Click(dialog.CheckBoxShowGridLine)
                                                       dialog.ButtonClose.PerformClick()
                                                   End Sub)
                   Ui.Raise(chart, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, chart.Height \ 2, 0))

                   Assert.Equal(50, chart.ChartAreas(0).AxisY.Maximum)
                   ' NaN is the chart's automatic bound, which the emptied minimum box produces.
                   Assert.True(Double.IsNaN(chart.ChartAreas(0).AxisY.Minimum))
                   ' Ticking the grid check box turns on the major grid of that axis.
                   Assert.True(chart.ChartAreas(0).AxisY.MajorGrid.Enabled)
               End Sub)
    End Sub

    ''' <summary>
    ''' A right-click in the middle of a chart, followed by a click on its context menu, writes the
    ''' chart's series to a CSV file. The file dialog answer must be armed before that click.
    ''' </summary>
    <Fact>
    Public Sub RightClickExportsTheGraphSeries()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(SignalFile())
                   ConfigureForSignal(form)
                   RunOnce(form)
                   Dim chart = form.ChartPressureVsCrankAngle
                   Ui.Raise(chart, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, chart.Width \ 2, chart.Height \ 2, 0))
                   Dim export As String = Path.Combine(Ui.NewFolder(), "series.csv")
                   AnswerFileDialog(export)
                   Ui.Raise(chart.ContextMenuStrip, "OnClick", EventArgs.Empty)

                   Dim lines = File.ReadAllLines(export)
                   ' The header is the X title, then each series name, each followed by a comma,
                   ' with a trailing space.
                   Assert.Equal("Crank Angle (deg) ,Pressure 1 ← (bar),Compression Pressure ← (bar), ", lines(0))
                   Dim series = chart.Series
                   ' The file has one line per point of the first series, plus the header.
                   Assert.Equal(series(0).Points.Count + 1, lines.Length)
                   Dim row = lines(100).Split(","c)
                   Assert.Equal(series(0).Points(99).XValue, Number(row(0)), 6)
                   Assert.Equal(series(0).Points(99).YValues(0), Number(row(1)), 6)
                   Assert.Equal(series(1).Points(99).YValues(0), Number(row(2)), 6)

                   ' The raw-signal chart exports its own series.
                   Dim raw = form.ChartRawVsTime
                   ' The raw chart exports its own two series under the same X title.
                   Ui.Raise(raw, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, raw.Width \ 2, raw.Height \ 2, 0))
                   export = Path.Combine(Ui.NewFolder(), "raw.csv")
                   AnswerFileDialog(export)
                   Ui.Raise(raw.ContextMenuStrip, "OnClick", EventArgs.Empty)
                   lines = File.ReadAllLines(export)
                   Assert.Equal("Crank Angle (deg) ,Pressure1,Index, ", lines(0))
                   Assert.Equal(raw.Series(0).Points.Count + 1, lines.Length)
               End Sub)
    End Sub

    ''' <summary>
    ''' Analysis and PV each open a graph window. Pressing PV a second time must not open a third,
    ''' so exactly two visible FormGraph windows remain.
    ''' </summary>
    <Fact>
    Public Sub AnalysisButtonsOpenTheGraphWindows()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(SignalFile())
                   ConfigureForSignal(form)
                   RunOnce(form)
                   ' The designer hides both buttons.
                   form.ButtonAnalysis.Visible = True
                   form.ButtonPV.Visible = True

                   form.ButtonAnalysis.PerformClick()
                   form.ButtonPV.PerformClick()
                   form.ButtonPV.PerformClick()
                   Dim graphs = Application.OpenForms.OfType(Of FormGraph)().Where(Function(g) g.Visible).ToList()
                   Assert.Equal(2, graphs.Count)
                   For Each graph In graphs
                       Assert.Equal(1, graph.ChartGraph.Series.Count)
                       ' Each window draws about two 720-degree cycles, so 1400 to 1480 points.
                       Assert.InRange(graph.ChartGraph.Series(0).Points.Count, 2 * 700, 2 * 740)
                   Next
                   ' The PV window plots pressure against the cylinder volume.
                   Dim pv = CType(Ui.Member(form, "pressureVsVolumeGraphForm"), FormGraph).ChartGraph.Series(0).Points
                   ' The largest volume is the one at 180 degrees, where the signal's compression
                   ' starts from 1 bar. The largest pressure is the signal's peak.
                   Assert.Equal(Signal.SyntheticEngine.VolumeAt(180), pv.Max(Function(p) p.XValue), 7)
                   Assert.Equal(Signal.PeakPressure(), pv.Max(Function(p) p.YValues(0)), 0.2)
                   graphs.ForEach(Sub(g) g.Close())
               End Sub)
    End Sub

End Class
