Imports ApplicationCombustionAnalysis

''' <summary>
''' The analysis rules of CombustionData, on synthetic scans, with the main window's default
''' instance as the program has it (its zero voltage, intake pressure and check boxes).
''' </summary>
Public Class CombustionDataTests

    ''' <summary>
    ''' Every test starts the main window through this and sets P1Z to 0.5 on it.
    ''' SparkSpikeRemovalAndAutoAlign sets P1Z to 0 and expects auto-align to put 0.5 back.
    ''' </summary>
    Private Shared Function MainForm() As FormCombustionAnalysis
        Dim form = Ui.StartMainForm(Nothing)
        form.P1Z = 0.5
        Return form
    End Function

    ''' <summary>
    ''' The encoder converts one channel a pulse, so 360 scans a revolution take 360 pulses a
    ''' channel unless pulsesPerRevolution says otherwise.
    ''' </summary>
    Private Shared Function Analyse(rows As List(Of Double()), Optional timeBased As Boolean = False, Optional pulsesPerRevolution As Integer = 0,
                                    Optional stroke As Engine.StrokeNumber = Engine.StrokeNumber.FourStroke) As CombustionData
        ' Column 0 of each row is the index voltage and the rest are pressure voltages, so a row
        ' of 4 values has 3 pressures and turns on sensors 2 and 3.
        Dim pressures As Integer = rows(0).Length - 1
        ' The default gives one pulse per channel per scan: with 2 columns that is 720 pulses and
        ' 360 scans a revolution. With pulsesPerRevolution 1000 and 2 columns, crank-angle mode
        ' expects 500 scans a revolution, which is the 500 asserted below.
        Dim encoder As New Encoder(If(pulsesPerRevolution = 0, 360 * rows(0).Length, pulsesPerRevolution), Signal.IndexAngle, 2)
        Dim engine As New Engine(60, 48, 100, 20, stroke)
        Return New CombustionData(Signal.Interlaced(rows), encoder, engine, Signal.SyntheticSensor, Signal.SyntheticSensor, Signal.SyntheticSensor,
                                  pressures >= 2, pressures >= 3, timeBased, rows.Count)
    End Function

    <Fact>
    Public Sub CrankAngleModeCountsTheEncoderAndTimeBasedTheIndexGaps()
        Ui.Run(Sub()
                   MainForm()
                   Dim rows = Signal.Scans(8)

                   Dim crankAngle = Analyse(rows)
                   ' 360 follows from the default 720 pulses over the 2 columns of Signal.Scans.
                   Assert.Equal(360, crankAngle.DatasPerRevolution)
                   Assert.False(CombustionData.IsScopeMode)
                   Assert.Equal(Signal.PeakPressure(), crankAngle.AveragedPeakPressure(), 0.2)
                   Assert.InRange(crankAngle.AveragedPeakPressureAngle(), Signal.PeakAngle - 2, Signal.PeakAngle + 2)

                   ' Crank-angle mode believes the encoder, whatever the index pulses say.
                   Assert.Equal(500, Analyse(rows, pulsesPerRevolution:=1000).DatasPerRevolution)
                   ' Time-based mode counts the scans between index pulses (the index scan left out).
                   Dim timeBased = Analyse(rows, timeBased:=True, pulsesPerRevolution:=1000)
                   Assert.Equal(360, timeBased.DatasPerRevolution)
                   Assert.InRange(timeBased.AveragedPeakPressureAngle(), Signal.PeakAngle - 2, Signal.PeakAngle + 2)

                   ' Five scans a degree: a two-revolution window of over 3000 scans.
                   Dim fast = Analyse(rows.SelectMany(Function(row) Enumerable.Repeat(row, 5)).ToList(), timeBased:=True)
                   ' Each scan is repeated 5 times, giving about 1800 scans a revolution, so 1500
                   ' is a floor that the time-based count has to clear.
                   Assert.True(fast.DatasPerRevolution > 1500)
                   Assert.Equal(Signal.PeakPressure(), fast.AveragedPeakPressure(), 0.2)
               End Sub)
    End Sub

    <Fact>
    Public Sub SecondAndThirdPressureColumnsAreSplitAndConverted()
        Ui.Run(Sub()
                   MainForm()
                   Dim three = Analyse(Signal.Scans(6, pressures:=3))
                   ' One index column and three pressure columns.
                   Assert.Equal(4, three.numberOfColumn)
                   Assert.Equal(three.PressureVoltage1.Count, three.PressureVoltage3.Count)
                   ' Sensors 2 and 3 take their own zero voltage and no intake pressure.
                   Dim expected As Double = Signal.PeakPressure(12.5) - 1
                   Assert.Equal(expected, three.DataColumnInAveragedCycle(CombustionData.DataColumn.Pressure2).Max(), 0.2)
                   Assert.Equal(expected, three.DataColumnInAveragedCycle(CombustionData.DataColumn.Pressure3).Max(), 0.2)

                   Dim two = Analyse(Signal.Scans(6, pressures:=2))
                   Assert.Equal(3, two.numberOfColumn)
                   Assert.Equal(expected, two.DataColumnInAveragedCycle(CombustionData.DataColumn.Pressure2).Max(), 0.2)
                   ' With only two pressures the third voltage list is still filled, but with
                   ' zeros.
                   Assert.True(two.PressureVoltage3.All(Function(v) v = 0))
               End Sub)
    End Sub

    <Fact>
    Public Sub SignalWithoutIndexPulseIsScopeMode()
        Ui.Run(Sub()
                   Dim form = MainForm()
                   Analyse(Signal.Scans(4, withIndex:=False))
                   Assert.True(CombustionData.IsScopeMode)

                   ' The main window then shows only the raw signals.
                   Environment.SetEnvironmentVariable("BDAQ_SIGNAL_FILE", Signal.WriteFile(Signal.Scans(4, withIndex:=False)))
                   form.AnalogInputControl.SelectedDevice = New Automation.BDaq.DeviceInformation(0)
                   RunOnce(form)
                   Assert.True(form.SplitContainerUpDown.Panel1Collapsed)
               End Sub)
    End Sub

    <Fact>
    Public Sub AveragingDropsCyclesOfTheWrongLength()
        Ui.Run(Sub()
                   MainForm()
                   ' Starting mid-cycle makes the first cycle short.
                   Dim data = Analyse(Signal.Scans(8).Skip(300).ToList())
                   Assert.True(data.AllCycles()(0).DataRows.Count < 500)
                   ' SpecialInfo holds the number of cycles averaged: all cycles but the short
                   ' first one.
                   Assert.Equal(data.Count() - 1, CInt(data.AveragedCycle.SpecialInfo))
                   Assert.True(data.IsAverageAvailable)
                   ' The averaged cycle takes the length of a full cycle, here the second one.
                   Assert.Equal(data.AllCycles()(1).DataRows.Count, data.AveragedCycle.DataRows.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub SparkSpikeRemovalAndAutoAlign()
        Ui.Run(Sub()
                   Dim form = MainForm()
                   Dim rows = Signal.Scans(6)
                   ' A 1 V jump is added to pressure 1 at scan 1000; with spark-spike removal on,
                   ' the analysis must give back the original value there to 4 decimals.
                   Dim spike As Integer = 1000
                   Dim clean As Double = rows(spike)(1)
                   rows(spike)(1) += 1

                   form.CBSparkX.Checked = True
                   Dim data = Analyse(rows)
                   Assert.Equal(clean, data.PressureVoltage1(spike), 4)

                   form.CBSparkX.Checked = False
                   ' P1Z is set to 0 so that the 0.5 asserted afterwards can only come from
                   ' auto-align. The check box being cleared afterwards shows that auto-align runs
                   ' once and then turns itself off.
                   form.P1Z = 0
                   form.CBAutoAlign.Checked = True
                   Analyse(Signal.Scans(6))
                   ' The index angle is set from the averaged peak, the zero from the lowest voltage.
                   Assert.InRange(form.Encoder.CrankAngleOfIndexPulse, Signal.IndexAngle - 5, Signal.IndexAngle + 5)
                   Assert.Equal(0.5, form.P1Z)
                   Assert.False(form.CBAutoAlign.Checked)
               End Sub)
    End Sub

    ''' <summary>
    ''' Exports data, imports the file, and checks what comes back against the exported cycles.
    ''' </summary>
    Private Shared Sub RoundTrip(data As CombustionData, columns As Integer)
        ' Each round trip writes to a file of its own in a new folder, so two calls within one
        ' test do not overwrite each other's file.
        Dim file As String = Path.Combine(Ui.NewFolder(), "run.csv")
        data.ExportDataToCSV(file, "round trip")
        Dim imported As New CombustionData()
        Dim values As Double() = imported.ImportDataFromCSV(file)

        ' The imported values come back as one flat array, row by row with columns values per row.
        ' Row i therefore starts at i * columns: with 4 columns, row 97 starts at 388. Every 97th
        ' row is checked, the index voltage to 2 decimals and the pressures to 5.
        Dim rows = data.AllCycles().SelectMany(Function(c) c.DataRows).ToList()
        Assert.Equal(columns, imported.numberOfColumn)
        Assert.Equal(rows.Count * columns, values.Length)
        For i As Integer = 0 To rows.Count - 1 Step 97
            Assert.Equal(rows(i).IndexVoltage, values(i * columns), 2)
            Assert.Equal(rows(i).PressureVoltage1, values(i * columns + 1), 5)
            If columns > 2 Then Assert.Equal(rows(i).PressureVoltage2, values(i * columns + 2), 5)
            If columns > 3 Then Assert.Equal(rows(i).PressureVoltage3, values(i * columns + 3), 5)
        Next
        Assert.Equal(data.IsPressureSensor2Enabled, imported.IsPressureSensor2Enabled)
        Assert.Equal(data.IsPressureSensor3Enabled, imported.IsPressureSensor3Enabled)
        ' The stroke count must survive the file; the second call below exports a two-stroke
        ' engine to check this.
        Assert.Equal(data.Engine.NumberOfStroke, imported.Engine.NumberOfStroke)
    End Sub

    <Fact>
    Public Sub ExportThenImportGivesTheSameData()
        Ui.Run(Sub()
                   MainForm()
                   RoundTrip(Analyse(Signal.Scans(5)), 2)
                   RoundTrip(Analyse(Signal.Scans(5, pressures:=3), stroke:=Engine.StrokeNumber.TwoStroke), 4)
                   ' A time-based file holds pressures 1 and 2 and the clock; pressure 1 is read from
                   ' its own column.
                   RoundTrip(Analyse(Signal.Scans(5), timeBased:=True), 2)
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportOfAFileWithNoDataIsRefused()
        Ui.Run(Sub()
                   Dim form = MainForm()
                   Dim file As String = Path.Combine(Ui.NewFolder(), "empty.csv")
                   ' The file has a description line and no data rows.
                   IO.File.WriteAllText(file, "Description:,nothing" & Environment.NewLine)
                   Dim captions As New List(Of String)
                   ' Both helpers are set up before the click, which waits for the file dialog and
                   ' then for the two message boxes. The empty total-cycles box shows that nothing
                   ' was loaded.
                   CloseMessageBoxes(2, captions)
                   AnswerFileDialog(file)
                   form.ButtonOpenFile.PerformClick()
                   Assert.Equal(2, captions.Count)
                   Assert.Equal("", form.TBTotCyc.Text)
               End Sub)
    End Sub

End Class
