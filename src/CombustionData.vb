' Turns one interlaced acquisition record of index-pulse and cylinder-pressure voltages into
' per-cycle combustion data, and moves that data to and from CSV. The constructor splits the
' record into channels, measures samples per revolution from the index pulses and averages
' pressure over index windows to find its peak and minimum. FormatDataIntoCycles then assigns
' crank angles and cuts cycles, ComputeGraphFor derives thermodynamic columns, and CyclesAveraging
' builds the averaged cycle. Each step reads values the previous one stored, many in Shared fields
' or FormCombustionAnalysis globals, so a new instance overwrites what an earlier one left.
' ImportDataFromCSV rebuilds the interlaced layout the constructor splits.
Option Explicit On
Imports Microsoft.VisualBasic.FileIO

Public Structure CombustionData

    Public Shared CompressionPressureVoltageThreshold As Double = 0.1

    ''' <summary>
    ''' Applied after SplitInterlacedDataWithSecondPressureSensor has shifted the index channel so
    ''' its baseline sits near zero; any sample above it counts as part of an index pulse.
    ''' </summary>
    Public Shared IndexThresVolt As Double = 2.5  'V
    ''' <summary>
    ''' Used as an exponent by CheckPolytropicConstant, CompPressure and the compression-pressure
    ''' column; HeatReleaseRate derives Np/(Np−1) ≈ 5.545 and 1/(Np−1) ≈ 4.545 from it.
    ''' </summary>
    Public Shared Np As Double = 1.22   'polytropic coefficent
    ''' <summary>
    ''' Starting temperature for the combustion-temperature column in ComputeGraphFor, and the value
    ''' written there outside the 180–540 degree range.
    ''' </summary>
    Public Shared IntakeTemperature As Double = 300 'K
    ''' <summary>
    ''' Shared, so every instance reuses one list: the split clears it, refills it with the sample
    ''' count between each pair of accepted index pulses, and its mean becomes DatasPerRevolution.
    ''' </summary>
    Public Shared MaxDataCount As New List(Of Integer)
    ''' <summary>
    ''' Longest sample span between two counted index pulses in the constructor's averaging pass; it
    ''' bounds the averaged window searched for MPi and MnPi.
    ''' </summary>
    Public Shared MaxTix As Integer
    ''' <summary>
    ''' MPi and MnPi are sample offsets from the start of a counted window, not positions in the raw
    ''' record.
    ''' </summary>
    Public Shared MPi As Integer    'Max Press index
    Public Shared MnPi As Integer   'Min Press index
    ''' <summary>
    ''' True unless MPi lies in the middle half of the window; FormatDataIntoCycles uses it to
    ''' choose which revolution the crank angle starts in.
    ''' </summary>
    Public Shared FirstCycWhole As Boolean  'first cycle is a whole one 

    ''' <summary>
    ''' Degrees per sample used as the step for rate of pressure rise, heat release and the
    ''' burn-fraction sum; the constructor sets it to 720 / DatasPerRevolution, so 360 samples per
    ''' revolution give 2.0.
    ''' </summary>
    Public Shared deltaCAngle As Double

    ''' <summary>
    ''' Member names must match the Double fields of DataRow exactly, because GetStructValue looks
    ''' fields up by these names through reflection; renaming either side breaks DataColumnInCycle
    ''' and DoubleOrderFilter.
    ''' </summary>
    Public Enum DataColumn
        IndexVoltage = 0
        PressureVoltage1
        PressureVoltage2
        PressureVoltage3
        ClockVoltage
        Pressure1
        Pressure2
        Pressure3
        CrankAngle
        Volume
        PressureRise
        CompressionPressure
        CombustionTemperature
        RateOfPressureRise
        BurnFraction
        HeatReleaseRate
    End Enum

    ''' <summary>
    ''' Start is a zero-based cycle position and NumberOfCycle a count; CyclesInRange clamps both
    ''' against the cycles present.
    ''' </summary>
    Public Structure CycleRange
        Public Start As Integer
        Public NumberOfCycle As Integer
    End Structure

    ''' <summary>
    ''' A Structure holding a List reference, so copies of a Cycle share one DataRows list and edits
    ''' to rows through any copy show in all of them.
    ''' </summary>
    Public Structure Cycle
        Public DataRows As List(Of DataRow)

        ''' <summary>
        ''' Raw-sample position of the last row of this cycle.
        ''' </summary>
        Public IndexInRawData As Integer

        Public PeakPressureAngle As Double
        Public PeakPressure As Double
        Public SpecialInfo As Double  ' for averaged cycle is number of total cycle, for survived cycle is the degree of difference from every else
        Public Imep As Double
        ''' <summary>
        ''' StartOfIgnition, EndOfIgnition, MaxHeat and MinHeat are set by DoubleOrderFilter from
        ''' the filtered BurnFraction, then used by ComputeGraphFor to rescale that column to 0–100.
        ''' </summary>
        Public StartOfIgnition As Double
        Public EndOfIgnition As Double
        Public MaxHeat As Double
        Public MinHeat As Double

    End Structure

    ''' <summary>
    ''' One acquisition sample. Being a Structure, it is copied when added to or read from a List,
    ''' which lets one variable be reused for every row, and means a changed row must be written
    ''' back with an index assignment.
    ''' </summary>
    Public Structure DataRow

        Public PressureVoltage1 As Double
        Public PressureVoltage2 As Double
        Public PressureVoltage3 As Double

        Public IndexVoltage As Double
        ''' <summary>
        ''' No DataColumn member is named Index, so column lookups by enum name never reach this
        ''' Boolean.
        ''' </summary>
        Public Index As Boolean
        Public Pressure1 As Double
        Public Pressure2 As Double
        Public Pressure3 As Double
        Public CrankAngle As Double
        Public Volume As Double
        Public PressureRise As Double
        Public ClockVoltage As Double
        Public CompressionPressure As Double
        Public CombustionTemperature As Double
        Public RateOfPressureRise As Double
        Public BurnFraction As Double
        Public HeatReleaseRate As Double

    End Structure

    Public Const DataFactor As Integer = 1000
    Public Const DataOffset As Integer = 1000

    ''' <summary>
    ''' Filled by FormatDataIntoCycles in acquisition order; AllCycles hands out this same list.
    ''' </summary>
    Private Property Cycles As List(Of Cycle)        ' each row should have same number of data
    Public Property AveragedCycle As Cycle
    Public Property CoefficientOfVariationPercentageInImep As Double

    ''' <summary>
    ''' These five channel lists are set once in the constructor through their backing fields;
    ''' ReadOnly stops replacing a list, not editing it, and the spike filter rewrites
    ''' PressureVoltage1 in place.
    ''' </summary>
    Public ReadOnly Property PressureVoltage1 As List(Of Double)
    Public ReadOnly Property PressureVoltage2 As List(Of Double)
    Public ReadOnly Property PressureVoltage3 As List(Of Double)

    Public ReadOnly Property IndexVoltage As List(Of Double)
    Public ReadOnly Property ClockVoltage As List(Of Double)

    Public Encoder As Encoder
    Public Engine As Engine
    Public PressureSensor1 As AnalogSensor
    ''' <summary>
    ''' Nullable so a sensor can be absent; VoltageToPressureConversion returns 0 for a channel
    ''' whose value is empty.
    ''' </summary>
    Public PressureSensor2 As AnalogSensor?
    Public PressureSensor3 As AnalogSensor?

    Private Property NumberOfPressureSensor As Integer
    Public Property IsTimeBased As Boolean
    Public Property IsPressureSensor2Enabled As Boolean
    Public Property IsPressureSensor3Enabled As Boolean

    ''' <summary>
    ''' Values per interlaced row: one index column plus one per pressure sensor.
    ''' </summary>
    Public numberOfColumn As Integer
    Public HasIndexResetAngle As Boolean

    ''' <summary>
    ''' Shared flag set when no two index pulses are found or stored crank angles fall outside −720
    ''' to 1440 degrees; the constructor resets it before the split.
    ''' </summary>
    Public Shared IsScopeMode As Boolean


    ''' <summary>
    ''' Samples per revolution: measured from index spacing in the split, then replaced from
    ''' PulsesPerRevolution for crank-angle data unless auto detection is on.
    ''' </summary>
    Public Property DatasPerRevolution As Integer
    Public Property PressureCycleMax As Double
    Public Property PressureCycleMin As Double
    Public Property RevolutionCaptured As Integer
    Public Property DataCounter As Integer
    ''' <summary>
    ''' Raw-sample position of the first accepted index pulse; stays 0 when none is found or when
    ''' the first pulse is at sample 0.
    ''' </summary>
    Public Property FirstIndexCount As Integer

    ''' <summary>
    ''' Set False by FormatDataIntoCycles and True only when CyclesAveraging keeps at least one
    ''' cycle; ExportDataToCSV writes the averaged file only when True.
    ''' </summary>
    Public IsAverageAvailable As Boolean

    ''' <summary>
    ''' Order matters: numberOfColumn must be set before the split reads it, the split sets
    ''' DatasPerRevolution and FirstIndexCount, the averaging pass sets MaxTix, MPi and
    ''' FirstCycWhole, and FormatDataIntoCycles needs all of them before CyclesAveraging runs.
    ''' </summary>
    Public Sub New(rawDaqData() As Double, encoder As Encoder, engine As Engine,
                   pressureSensor1 As AnalogSensor, pressureSensor2 As AnalogSensor?, pressureSensor3 As AnalogSensor?,
                   isPressureSensor2Enabled As Boolean, isPressureSensor3Enabled As Boolean, isTimeBased As Boolean,
                   numberOfSamples As Integer)


        ' Initialize all member in one place
        FormCombustionAnalysis.call2x = False

        Debug.WriteLine("isTimeBased in combustionData: {0}", isTimeBased)

        Me.IsTimeBased = isTimeBased
        Me.IsPressureSensor2Enabled = isPressureSensor2Enabled
        Me.IsPressureSensor3Enabled = isPressureSensor3Enabled
        Me.HasIndexResetAngle = False


        Me.Cycles = New List(Of Cycle)
        Me.AveragedCycle = New Cycle

        Me.Encoder = encoder
        Me.Engine = engine

        Me.PressureSensor1 = pressureSensor1
        ' Reading Value requires both optional sensors to be supplied, since Value on an empty
        ' Nullable throws InvalidOperationException; once stored, later HasValue checks see a
        ' value.
        Me.PressureSensor2 = pressureSensor2.Value
        Me.PressureSensor3 = pressureSensor3.Value

        If isTimeBased Then
            ' One acquisition channel carries the index signal, so the rest are counted as
            ' pressure sensors.
            Me.NumberOfPressureSensor = FormCombustionAnalysis.TimeBasedNumberOfChannel - 1
        Else
            ' The split reads pressures from fixed column positions, so enabling sensor 3 always
            ' brings sensor 2's column with it.
            If isPressureSensor3Enabled Then
                Me.NumberOfPressureSensor = 3
            Else
                If isPressureSensor2Enabled Then
                    Me.NumberOfPressureSensor = 2
                Else
                    Me.NumberOfPressureSensor = 1
                End If
            End If
        End If

        Me.numberOfColumn = Me.NumberOfPressureSensor + 1
        ' Raise the enable flags to match the channel count; for time-based data the count comes
        ' from the acquisition channels rather than from the flags passed in.
        If Me.numberOfColumn - 1 > 1 Then Me.IsPressureSensor2Enabled = True
        If Me.numberOfColumn - 1 > 2 Then Me.IsPressureSensor3Enabled = True

        ' Reset before the split, which sets it again when no revolution can be measured.
        IsScopeMode = False

        Debug.WriteLine("rawDataCount: {0}", rawDaqData.Count)

        'split data to respective graphs
        Dim outputDataTuple As System.Tuple(Of List(Of Double), List(Of Double), List(Of Double), List(Of Double), List(Of Double)) = SplitInterlacedDataWithSecondPressureSensor(rawDaqData, numberOfSamples)
        ' Tuple order is index, pressure 1, 2, 3, clock, as built at the end of the split.
        Me._IndexVoltage = outputDataTuple.Item1
        Me._PressureVoltage1 = outputDataTuple.Item2
        Me._PressureVoltage2 = outputDataTuple.Item3
        Me._PressureVoltage3 = outputDataTuple.Item4
        Me._ClockVoltage = outputDataTuple.Item5


        ' Find Data per Revolution
        If FormCombustionAnalysis.AutoPPRDetect Then
            ' PulsesPerRevolution is derived from the measured DatasPerRevolution, so 360 samples
            ' with 2 columns give 718, and the form flag is cleared so later constructions use the
            ' stored value.
            FormCombustionAnalysis.Encoder.PulsesPerRevolution = Me.DatasPerRevolution * Me.numberOfColumn - 2
            Me.Encoder.PulsesPerRevolution = FormCombustionAnalysis.Encoder.PulsesPerRevolution
            FormCombustionAnalysis.AutoPPRDetect = CheckState.Unchecked
            Debug.WriteLine("AUTO SET PPR = " & Str(Me.Encoder.PulsesPerRevolution))
        Else
            If Not isTimeBased Then

                ' For crank-angle data the measured value is replaced by PulsesPerRevolution over
                ' the column count; 720 over 2 gives 360, and a fractional quotient is rounded
                ' into the Integer property.
                Me.DatasPerRevolution = Me.Encoder.PulsesPerRevolution / Me.numberOfColumn

            End If

        End If

        Dim Pmax As Single
        Dim PminNow As Single
        Dim PnTix(PressureVoltage1.Count) As Single
        Dim Nexc As Integer
        Dim t1 As Integer
        Dim t2 As Integer
        Dim Whole As Boolean
        Dim tt2 As Integer
        Dim tt1 As Integer

        ' Optional spike suppression on pressure 1: a sample is replaced by its neighbours' mean
        ' when it sits further from that mean than four times their difference. Neighbours 1.00
        ' and 1.02 set a limit of 0.08, so 1.30 becomes 1.01; with equal neighbours any deviation
        ' is replaced. A replaced value becomes the left neighbour of the next test.
        If FormCombustionAnalysis.CBSparkX.Checked Then
            ' Starts at 1 and stops at Count − 2 so both neighbours exist.
            For t2 = 1 To PressureVoltage1.Count - 2
                If Math.Abs(PressureVoltage1(t2) - (PressureVoltage1(t2 + 1) + PressureVoltage1(t2 - 1)) / 2) > Math.Abs(PressureVoltage1(t2 + 1) - PressureVoltage1(t2 - 1)) * 4 Then
                    PressureVoltage1(t2) = (PressureVoltage1(t2 + 1) + PressureVoltage1(t2 - 1)) / 2
                End If
            Next
        End If


        ' first calculate long average in PnTix(n)
        Whole = False
        tt1 = 0
        ' t2 holds the last accepted pulse position; starting at −20 lets a pulse at sample 1 pass
        ' the 20-sample debounce.
        t2 = -20
        ' t1 toggles on each accepted pulse and starts at 1, so the first pulse is counted and
        ' afterwards only every second one opens a window. Pulses at 100, 460, 820 and 1180 open
        ' windows at 100 and 820, giving MaxTix 720.
        t1 = 1
        MaxTix = 0

        ' Pressure 1 is summed by offset from the current window start, so the same phase of every
        ' window lands in one PnTix slot.
        For tt2 = 1 To PressureVoltage1.Count - 2
            If IndexVoltage(tt2) > IndexThresVolt And tt2 - t2 > 20 Then
                t2 = tt2
                t1 = t1 + 1
                If t1 = 2 Then
                    t1 = 0
                    Nexc = Nexc + 1
                    If tt2 - tt1 > MaxTix Then MaxTix = tt2 - tt1
                    tt1 = tt2
                    ' Once fewer samples remain than the longest window, Whole stops accumulation
                    ' so a final partial window is not summed.
                    If PressureVoltage1.Count - tt2 < MaxTix Then Whole = True    ' no more data to follow
                End If
            End If

            ' PnTix has a slot for every sample, so a window of any length fits.
            If Nexc >= 1 And Whole = False Then PnTix(tt2 - tt1) += PressureVoltage1(tt2)

        Next tt2

        ' complete cycle
        Nexc = Nexc - 1
        ' The sums are divided by one less than the number of counted pulses, raised to 1 when
        ' that is 0 so the division stays finite.
        If Nexc = 0 Then Nexc = 1
        ' Average by number of cycles   
        Pmax = 0
        PminNow = 9999

        ' Each slot is averaged while the highest (MPi) and lowest (MnPi) averaged pressure are
        ' found; slot 0 and the last two slots are not searched.
        For t2 = 1 To MaxTix - 2    ' find Pmax next
            PnTix(t2) = PnTix(t2) / Nexc
            If PnTix(t2) > Pmax Then
                Pmax = PnTix(t2)
                MPi = t2
            End If

            If PnTix(t2) < PminNow Then
                PminNow = PnTix(t2)
                MnPi = t2
            End If
        Next
        FirstCycWhole = True
        ' With MaxTix 720, an MPi between 180 and 540 sets FirstCycWhole False; any other position
        ' leaves it True.
        If MPi > 0.25 * MaxTix And MPi < 0.75 * MaxTix Then FirstCycWhole = False

        ' Auto-align: the local encoder gets 360 minus the peak's angle and the form's encoder 375
        ' minus it, folded into −180 to 180. MPi 300 at 360 samples per revolution gives 60 and
        ' 75; MPi 10 gives 350 and 365, the latter folding to 5.
        If FormCombustionAnalysis.CBAutoAlign.Checked Then

            FormCombustionAnalysis.call2x = True
            encoder.CrankAngleOfIndexPulse = Int(360 - MPi * 360 / DatasPerRevolution)
            FormCombustionAnalysis.Encoder.CrankAngleOfIndexPulse = Int(375 - MPi * 360 / DatasPerRevolution)
            If FormCombustionAnalysis.Encoder.CrankAngleOfIndexPulse < -180 Then FormCombustionAnalysis.Encoder.CrankAngleOfIndexPulse = 360 + FormCombustionAnalysis.Encoder.CrankAngleOfIndexPulse
            If FormCombustionAnalysis.Encoder.CrankAngleOfIndexPulse > 180 Then FormCombustionAnalysis.Encoder.CrankAngleOfIndexPulse = -360 + FormCombustionAnalysis.Encoder.CrankAngleOfIndexPulse

            Debug.WriteLine("AUTO INDEX OFFSET = " & Str(encoder.CrankAngleOfIndexPulse) & " MPI=" & Str(MPi) & " Max Tix=" & Str(MaxTix) & " DATA/REV=" & Str(DatasPerRevolution))

            ' The averaged minimum becomes the pressure-1 zero voltage, rounded to 3 decimals, and
            ' the configuration box shows it as whole millivolts; Str puts a leading space before
            ' non-negative numbers.
            FormCombustionAnalysis.P1Z = Math.Round(PminNow, 3)
            Configurations.TBZP1.Text = Str(Int(PminNow * 1000))
            Debug.WriteLine("AutoAlign Zero to " & Str(Int(PminNow * 1000)))
            ' Clearing the box makes alignment run once per request.
            FormCombustionAnalysis.CBAutoAlign.Checked = False
        End If

        Debug.WriteLine("WHOLE CYCLES " & Str(Nexc) & "  MAXP " & Pmax.ToString("F2") & " At " & Str(MPi) _
                        & " MINP " & PminNow.ToString("F2") & " At " & Str(MnPi) & " of " & Str(MaxTix) & " points. Fisrt Whole: " & Str(FirstCycWhole))

        'Find deltaCAngle
        deltaCAngle = 720 / DatasPerRevolution

        Debug.WriteLine("PPR: " & Me.Encoder.PulsesPerRevolution.ToString & " Delta CA: " & deltaCAngle.ToString("F2"))

        'provide cycle separaation and time based related stuff
        FormatDataIntoCycles()

        'perform cycles averaging
        CyclesAveraging()

    End Sub

    ''' <summary>
    ''' Returns 0 rather than throwing when Cycles has not been created.
    ''' </summary>
    Public Function Count() As Integer

        If Me.Cycles IsNot Nothing Then
            Return Me.Cycles.Count
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Splits the record into index and up to three pressure columns, normalises the index channel,
    ''' measures samples per revolution from pulse spacing, and builds a clock column counting
    ''' samples since the last index pulse, divided by 1000 and shifted by the index crank angle.
    ''' </summary>
    Private Function SplitInterlacedDataWithSecondPressureSensor(interlacedArray() As Double, numberOfSamples As Integer) As System.Tuple(Of List(Of Double), List(Of Double), List(Of Double), List(Of Double), List(Of Double))

        Debug.WriteLine("start of splitting number of sample: {0}", interlacedArray.Count)

        Dim pressure1Array As New List(Of Double)
        Dim pressure2Array As New List(Of Double)
        Dim pressure3Array As New List(Of Double)
        Dim indexArray As New List(Of Double)
        Dim clockArray As New List(Of Double)

        DataCounter = 0
        FirstIndexCount = 0

        ' Cleared so intervals from an earlier instance are not averaged in.
        MaxDataCount.Clear()
        Debug.WriteLine("number of column to split: {0}", Me.numberOfColumn)

        Dim lastIndexPosition As Integer
        Dim dataCountSinceIndex As Integer
        Dim firstClockCount As Double

        For i As Integer = 0 To interlacedArray.Length - 1

            ' Column 0 is index and columns 1–3 are pressures; any higher column is dropped, and
            ' the clock is never read from the record.
            Dim remainder As Integer = i Mod Me.numberOfColumn

            Dim lineNumber As Integer = Math.Floor(i / Me.numberOfColumn)

            If remainder = 0 Then
                indexArray.Add(interlacedArray(i))
            ElseIf remainder = 1 Then
                pressure1Array.Add(interlacedArray(i))
            ElseIf remainder = 2 Then
                pressure2Array.Add(interlacedArray(i))
            ElseIf remainder = 3 Then
                pressure3Array.Add(interlacedArray(i))
            End If

            ' At the end of each row, missing pressure channels are padded with 0 so every
            ' pressure list stays as long as the index list.
            If remainder = Me.numberOfColumn - 1 Then

                'if number of sensor is less than required (2 or 3), add 0
                If Me.numberOfColumn - 1 < 2 Then
                    pressure2Array.Add(0)
                End If

                If Me.numberOfColumn - 1 < 3 Then
                    pressure3Array.Add(0)
                End If

                ' Rows are numbered from 0 and the check follows each row, so rows 0 through
                ' numberOfSamples are kept: numberOfSamples 3 with 2 columns reads 8 values.
                If lineNumber >= numberOfSamples Then
                    Exit For
                End If
            End If
        Next

        ' bring the index signal to a positive pulse starting from zero
        If indexArray.Average() > 3 Then
            ' A mean above 3 V means a high idle with dipping pulses, so the channel is inverted
            ' against its maximum; otherwise it is shifted down by its minimum. An idle of 5 V
            ' dipping to 0 becomes 0 rising to 5. An empty index list makes Average throw.
            Dim maxIndexVoltage As Double = indexArray.Max()
            For i As Integer = 0 To indexArray.Count - 1
                indexArray(i) = maxIndexVoltage - indexArray(i)
            Next
        Else
            Dim minIndexVoltage As Double = indexArray.Min()
            For i As Integer = 0 To indexArray.Count - 1
                indexArray(i) = indexArray(i) - minIndexVoltage
            Next
        End If

        ' −200 lets a pulse at sample 0 pass this 200-sample debounce, which is wider than the
        ' 20-sample one in the constructor.
        lastIndexPosition = -200
        FirstIndexCount = 0

        ' Find Max Data Count Between Index
        For i As Integer = 0 To indexArray.Count - 1
            ' An accepted pulse closes the previous interval. Counting starts on the sample after
            ' a pulse, so pulses at 50 and 410 record 359. A pulse closer than 200 samples to the
            ' last accepted one just adds to the count.
            If indexArray(i) > IndexThresVolt And i - lastIndexPosition > 200 Then
                lastIndexPosition = i
                ' A pulse at sample 0 leaves FirstIndexCount at 0, so the next accepted pulse is
                ' again treated as the first and its interval is not recorded.
                If FirstIndexCount = 0 Then
                    FirstIndexCount = i
                    Debug.WriteLine("First Index at: {0}", FirstIndexCount)
                Else
                    MaxDataCount.Add(dataCountSinceIndex)
                    Debug.WriteLine("Adding New Index of " & Str(dataCountSinceIndex) & "  From " & Str(i))
                End If
                dataCountSinceIndex = 0
            Else
                dataCountSinceIndex = dataCountSinceIndex + 1
            End If
            ' The clock value climbs to about DatasPerRevolution / 1000 and drops to 0 at each
            ' accepted pulse.
            clockArray.Add(dataCountSinceIndex / 1000)
        Next

        ' CInt rounds the mean interval to the nearest integer, halves to even; with no interval
        ' recorded, DatasPerRevolution keeps its prior value and scope mode is set.
        If MaxDataCount.Count <> 0 Then DatasPerRevolution = CInt(MaxDataCount.Average())
        If MaxDataCount.Count = 0 Then IsScopeMode = True

        Debug.WriteLine("Time based Cycle count: {0}", MaxDataCount.Count)
        Debug.WriteLine("Average Data between pulse: {0}", DatasPerRevolution)


        ' Samples before the first pulse get counts leading up to it, as if a revolution ended
        ' there. With DatasPerRevolution 359 and the first pulse at 3, the first three entries
        ' become 0.357, 0.358 and 0.359. Below 0 the loop adds DatasPerRevolution, wrapping into
        ' the revolution before.
        clockArray.RemoveRange(0, Me.FirstIndexCount)

        For i As Integer = Me.DatasPerRevolution To Me.DatasPerRevolution - Me.FirstIndexCount + 1 Step -1
            If i > -1 Then
                clockArray.Insert(0, ((i) / 1000))
            Else
                clockArray.Insert(0, (Me.DatasPerRevolution + i) / 1000)
            End If
        Next


        ' One-shot auto zero: the lowest raw pressure-1 voltage becomes P1Z, rounded to 3 decimals
        ' and shown in millivolts, and the form flag is cleared.
        If FormCombustionAnalysis.AutoZeroVoltage Then
            FormCombustionAnalysis.P1Z = Math.Round(pressure1Array.Min, 3)
            FormCombustionAnalysis.AutoZeroVoltage = CheckState.Unchecked
            Configurations.TBZP1.Text = (FormCombustionAnalysis.P1Z * 1000).ToString("F0")
            Debug.WriteLine(" Auto Zero ZERO VOLTAGE: " & Str(pressure1Array.Min * 1000))
        End If

        ' ADJUST INDEX CRANK ANGLE AFTER CHANGE TO BOTTOM DEAD CENTER
        firstClockCount = clockArray.First * 1000
        ' Shifts the clock later by the index crank angle: each step inserts a value at the front
        ' and drops the last, keeping the length. Steps are round((360 − angle Mod 360) / 360 ×
        ' DatasPerRevolution) + 1, so angle 90 at 360 samples gives 271. VB Mod keeps the sign, so
        ' −90 gives 451 steps. Values below 0 wrap by adding DatasPerRevolution.
        For t5 As Integer = CInt(firstClockCount) To CInt(firstClockCount - Math.Round((360 - Me.Encoder.CrankAngleOfIndexPulse Mod 360) / 360 * Me.DatasPerRevolution)) Step -1
            If t5 > -1 Then
                clockArray.Insert(0, (t5 - 1) / 1000)
            Else
                clockArray.Insert(0, (Me.DatasPerRevolution + t5 - 1) / 1000)
            End If
            clockArray.RemoveAt(clockArray.Count - 1)
        Next


        Debug.WriteLine("End of splitting. Num of pressure1:{0} pressure2:{1} pressure3: {2} index:{3} clock: {4}",
                        pressure1Array.Count, pressure2Array.Count, pressure3Array.Count, indexArray.Count, clockArray.Count)
        Return New System.Tuple(Of List(Of Double), List(Of Double), List(Of Double), List(Of Double), List(Of Double))(indexArray, pressure1Array,
                                                                                                                   pressure2Array, pressure3Array, clockArray)

    End Function

    ''' <summary>
    ''' Each sample's angle is carried with 1000 added and advances 360 / DatasPerRevolution per
    ''' sample; it wraps to one step past 0 on reaching 722 degrees, and a new cycle starts wherever
    ''' the angle falls back.
    ''' </summary>
    Private Sub FormatDataIntoCycles()

        '' detect cycles (consecutive index == true)
        '' within each cycle, convert pressureVoltage to pressure and compute the crank angle

        ' create temporary list to store the cycle separation
        Dim tempIndexPulseArray As New List(Of Boolean)
        Dim SinceLastPulse As Integer = 0

        ' IndexVoltage has already been normalised by the split, so one threshold works whichever
        ' way the raw pulse pointed.
        For Each element As Double In IndexVoltage
            If element > IndexThresVolt Then
                tempIndexPulseArray.Add(True)
            Else
                tempIndexPulseArray.Add(False)
            End If
        Next

        Dim Count As Integer = 0

        Dim crankAngle As Double = 0

        Dim PeakPressure As Double = 0
        Dim PeakAngle As Double = 0
        Dim tmpCrankAngle As New List(Of Double)
        Dim StartFrom As Integer = 0

        ' FirstCycWhole True starts the angle a full 360 degrees lower than False does.
        If FirstCycWhole Then
            Count = 0
            StartFrom = 0
        Else
            Count = 1
            StartFrom = 1
        End If

        Dim IndexCountCompare As Integer = 0
        Dim tmpIndexCount As New List(Of Integer)
        IndexCountCompare = FirstIndexCount

        Debug.WriteLine("Rev Derermination: Indexpulsecnt=" & tempIndexPulseArray.Count.ToString("F2"))

        FormCombustionAnalysis.RevCount = 0
        ' Start angle, with the 1000 offset, placed relative to the first index pulse and the
        ' index crank angle. With the pulse at sample 100, 360 samples per revolution, index angle
        ' 0 and FirstCycWhole False, sample 0 is stored as 1621 and sample 101 wraps to 1001.
        crankAngle = 1720 - FirstIndexCount * 360 / DatasPerRevolution + Me.Encoder.CrankAngleOfIndexPulse - (1 - StartFrom) * 360
        Dim CorrectRev As Boolean = False

        For i As Integer = 0 To tempIndexPulseArray.Count - 1

            ' Revolution boundaries are counted every DatasPerRevolution samples from
            ' FirstIndexCount, not from later pulses; on every second boundary CorrectRev holds
            ' the angle still for that one sample, and RevCount counts every boundary.
            If i - IndexCountCompare >= DatasPerRevolution Then

                IndexCountCompare = i

                FormCombustionAnalysis.RevCount += 1

                StartFrom = StartFrom + 1

                If StartFrom = 2 Then
                    Count = 0
                    StartFrom = 0
                    Debug.WriteLine("At Inedx CA=" & Str(crankAngle) & "Crank Angle Set to: " & Str(1360 + Me.Encoder.CrankAngleOfIndexPulse))
                    CorrectRev = True
                Else
                    Count = 1
                End If

            End If

            If Not CorrectRev Then
                crankAngle = crankAngle + 360 / DatasPerRevolution
            End If
            CorrectRev = False

            ' Reaching 1722 wraps to one step past 1000, which the cycle split below sees as a
            ' fall in angle.
            If crankAngle >= 1718 + 4 Then crankAngle = 1000.0 + 360 / DatasPerRevolution

            tmpIndexCount.Add(Count)
            tmpCrankAngle.Add(crankAngle)
        Next

        ' Stored angles below −720 or above 1440 degrees switch to scope mode.
        If tmpCrankAngle.Min < 280 Then IsScopeMode = True
        If tmpCrankAngle.Max > 2440 Then IsScopeMode = True
        Debug.WriteLine("Min Temp Angle: " & Str(tmpCrankAngle.Min) & "  Max: " & Str(tmpCrankAngle.Max) & " Scope Mode: " & Str(IsScopeMode))

        Dim cycle As Cycle
        cycle = New Cycle
        cycle.DataRows = New List(Of DataRow)

        Dim dataRow As DataRow
        ' One DataRow variable serves every sample; Add stores a copy, so later assignments do not
        ' alter rows already in a cycle.
        dataRow = New DataRow

        For t8 As Integer = 0 To tempIndexPulseArray.Count - 1
            dataRow.PressureVoltage1 = Me.PressureVoltage1(t8)
            dataRow.PressureVoltage2 = Me.PressureVoltage2(t8)
            dataRow.PressureVoltage3 = Me.PressureVoltage3(t8)
            dataRow.IndexVoltage = Me.IndexVoltage(t8)

            ' Pressure 1 is offset by the form's zero voltage and intake pressure; pressures 2 and
            ' 3 use their own sensor zero.
            dataRow.Pressure1 = VoltageToPressureConversion(Me.PressureVoltage1(t8), DataColumn.Pressure1)
            dataRow.Pressure2 = VoltageToPressureConversion(Me.PressureVoltage2(t8), DataColumn.Pressure2)
            dataRow.Pressure3 = VoltageToPressureConversion(Me.PressureVoltage3(t8), DataColumn.Pressure3)

            dataRow.Index = tempIndexPulseArray(t8)

            ' The 1000 offset is removed here, so stored angles run from about 0 to 722 degrees.
            dataRow.CrankAngle = tmpCrankAngle(t8) - 1000

            dataRow.Volume = Volume(dataRow.CrankAngle)

            ' Pressure rise is taken from the previous raw sample, so the first row of each cycle
            ' still gets a value; only sample 0 of the record gets 0.
            If t8 > 0 Then
                dataRow.PressureRise = dataRow.Pressure1 - VoltageToPressureConversion(Me.PressureVoltage1(t8 - 1), DataColumn.Pressure1)
            Else
                dataRow.PressureRise = 0
            End If
            dataRow.ClockVoltage = Me.ClockVoltage(t8)

            cycle.DataRows.Add(dataRow)
            ' The peak search keeps the first maximum and starts at 0, so a cycle with no positive
            ' pressure reports 0 at angle 0.
            If dataRow.Pressure1 > PeakPressure Then
                PeakPressure = dataRow.Pressure1
                PeakAngle = tmpCrankAngle(t8) - 1000
            End If

            ' A cycle ends at the row before the angle falls back; its IMEP is taken before
            ' ComputeGraphFor adds the derived columns. Rows after the last fall are not placed in
            ' any cycle, and the final sample can never end one.
            If t8 < tempIndexPulseArray.Count - 1 Then
                If tmpCrankAngle(t8 + 1) < tmpCrankAngle(t8) Then
                    cycle.IndexInRawData = t8
                    cycle.PeakPressure = PeakPressure
                    cycle.PeakPressureAngle = PeakAngle
                    cycle.Imep = ImepFromCycle(cycle)
                    cycle = ComputeGraphFor(cycle)
                    Cycles.Add(cycle)
                    PeakPressure = 0
                    PeakAngle = 0
                    cycle = New Cycle
                    cycle.DataRows = New List(Of DataRow)
                End If
            End If

        Next

        ' CyclesAveraging, which runs next, is the only place that sets this back to True.
        Me.IsAverageAvailable = False

    End Sub

    ''' <summary>
    ''' Builds the averaged cycle from cycles whose length is near the expected count, averaging
    ''' pressures and pressure rise row by row, and computes the coefficient of variation of
    ''' per-cycle IMEP.
    ''' </summary>
    Private Sub CyclesAveraging()

        Dim newAveragedCycle As Cycle = New Cycle
        newAveragedCycle.DataRows = New List(Of DataRow)

        Dim averagedDataRrow As DataRow = New DataRow

        Dim averagedCycles As New List(Of Cycle)
        ' Expected rows per cycle: DatasPerRevolution times (NumberOfStroke + 1); if
        ' NumberOfStroke evaluated to 1, 360 samples per revolution would give 720.
        Dim numberOfData As Integer = Me.DatasPerRevolution * (Me.Engine.NumberOfStroke + 1)

        Dim pressure1Accumulator As Double = 0
        Dim pressureNRiseAccumulator As Double = 0

        Dim pressure2Accumulator As Double = 0
        Dim pressure3Accumulator As Double = 0

        Dim peakPressureAngleArray As New List(Of Double)
        Dim peakPressureArray As New List(Of Double)
        Dim imepArray As New List(Of Double)

        Debug.WriteLine("Total cycles:{0}", Me.AllCycles.Count)

        If Me.IsTimeBased Then
            ' Time-based cycles are trimmed alternately at the front and back until they fit: 725
            ' rows against 720 lose three at the front and two at the back. DataRows is a shared
            ' List, so trimming inside For Each changes the stored cycles.
            For Each item As Cycle In Me.AllCycles()
                While item.DataRows.Count > numberOfData
                    item.DataRows.RemoveAt(0)
                    If item.DataRows.Count > numberOfData Then
                        item.DataRows.RemoveAt(item.DataRows.Count - 1)
                    End If
                End While

            Next
        End If


        For Each item As Cycle In Me.AllCycles()

            Debug.WriteLine("*** Cycle " + item.DataRows.Count.ToString + " Avg = " + numberOfData.ToString)

            'skip the item if the number of data row of the cycle is too far from the average for the whole session
            If Math.Abs(item.DataRows.Count - numberOfData) <= Me.Encoder.PulsesWithinIndexPulse + 20 Then
                averagedCycles.Add(item)
            End If

        Next

        Debug.WriteLine("Total cycles in sorted:{0}", averagedCycles.Count)

        If averagedCycles.Count > 0 Then

            Dim i As Integer = 0
            Dim imepAverage As Double = 0
            Dim imepSumOfSqure As Double = 0
            Dim imepStd As Double = 0

            Me.IsAverageAvailable = True

            ' The row count comes from the first kept cycle, so every other kept cycle must have
            ' at least as many rows or indexing past its end throws; rows are paired by position,
            ' not by angle.
            For Each item As CombustionData.DataRow In averagedCycles(0).DataRows

                For Each cycle As CombustionData.Cycle In averagedCycles

                    pressure1Accumulator = pressure1Accumulator + cycle.DataRows(i).Pressure1

                    pressure2Accumulator = pressure2Accumulator + cycle.DataRows(i).Pressure2
                    pressure3Accumulator = pressure3Accumulator + cycle.DataRows(i).Pressure3
                    pressureNRiseAccumulator = pressureNRiseAccumulator + cycle.DataRows(i).PressureRise

                Next

                averagedDataRrow.Pressure1 = pressure1Accumulator / averagedCycles.Count
                averagedDataRrow.Pressure2 = pressure2Accumulator / averagedCycles.Count
                averagedDataRrow.Pressure3 = pressure3Accumulator / averagedCycles.Count
                averagedDataRrow.PressureRise = pressureNRiseAccumulator / averagedCycles.Count

                ' Angle is copied from the first kept cycle and volume recomputed from it;
                ' voltages, index and clock stay 0 in averaged rows.
                averagedDataRrow.CrankAngle = item.CrankAngle
                averagedDataRrow.Volume = Me.Engine.VolumeAt(item.CrankAngle)

                newAveragedCycle.DataRows.Add(averagedDataRrow)

                pressure1Accumulator = 0
                pressureNRiseAccumulator = 0

                pressure2Accumulator = 0
                pressure3Accumulator = 0
                i = i + 1

            Next

            Me.CoefficientOfVariationPercentageInImep = 0
            newAveragedCycle.Imep = ImepFromCycle(newAveragedCycle)

            ' also adding together peakPressureAngle
            For Each cycle As CombustionData.Cycle In averagedCycles
                peakPressureAngleArray.Add(cycle.PeakPressureAngle)
                peakPressureArray.Add(cycle.PeakPressure)
                imepArray.Add(cycle.Imep)
            Next

            ' Uses the population standard deviation: IMEPs 9, 10 and 11 give mean 10, squared
            ' deviations summing to 2, deviation √(2/3) ≈ 0.816 and 8.16 %.
            imepAverage = imepArray.Average()
            imepSumOfSqure = imepArray.Sum(Function(value As Double) (value - imepAverage) * (value - imepAverage))
            imepStd = Math.Sqrt(imepSumOfSqure / imepArray.Count)
            Me.CoefficientOfVariationPercentageInImep = imepStd / imepAverage * 100

            Debug.WriteLine("imepAverage:{0} sumOfSqurare..:{1} std: {2} cov:{3}", imepAverage, imepSumOfSqure, imepStd, Me.CoefficientOfVariationPercentageInImep)

            ' Peak pressure and angle are means of the per-cycle values rather than read from the
            ' averaged curve, and SpecialInfo records how many cycles were averaged.
            newAveragedCycle = ComputeGraphFor(newAveragedCycle)
            newAveragedCycle.SpecialInfo = averagedCycles.Count

            newAveragedCycle.PeakPressureAngle = peakPressureAngleArray.Average()
            newAveragedCycle.PeakPressure = peakPressureArray.Average()
            Me.AveragedCycle = newAveragedCycle

        End If


        Debug.WriteLine("finish averaging")

    End Sub

    Private Function VoltageToPressureConversion(ByRef pressureVoltage As List(Of Double), pressureIndex As DataColumn) As List(Of Double)

        Dim pressure As New List(Of Double)

        For Each item As Double In pressureVoltage

            Me.VoltageToPressureConversion(item, pressureIndex)

        Next

        Return pressure

    End Function


    ''' <summary>
    ''' Pressure 1 is (voltage − P1Z) / SensitivityConversion() + Pin: with a divisor of 0.1, P1Z
    ''' 0.5 and Pin 1, 1.5 V gives 11. Pressures 2 and 3 subtract their own ZeroVoltage and add no
    ''' Pin; an empty sensor or any other column gives 0.
    ''' </summary>
    Private Function VoltageToPressureConversion(pressureVoltage As Double, pressureIndex As DataColumn) As Double

        Select Case pressureIndex

            Case DataColumn.Pressure1

                Return ((pressureVoltage - FormCombustionAnalysis.P1Z) / Me.PressureSensor1.SensitivityConversion()) + FormCombustionAnalysis.Pin

            Case DataColumn.Pressure2

                If Me.PressureSensor2.HasValue Then
                    Return (pressureVoltage - Me.PressureSensor2.Value.ZeroVoltage) / Me.PressureSensor2.Value.SensitivityConversion()
                Else
                    Return 0
                End If

            Case DataColumn.Pressure3

                If Me.PressureSensor3.HasValue = True Then
                    Return (pressureVoltage - Me.PressureSensor3.Value.ZeroVoltage) / Me.PressureSensor3.Value.SensitivityConversion()
                Else
                    Return 0
                End If
            Case Else

                Return 0
        End Select

    End Function

    Public Function Volume(crankAngle As Double) As Double
        Return Me.Engine.VolumeAt(crankAngle)
    End Function

    ''' <summary>
    ''' Returns the smaller of polyC_Now and p·V^Np while the angle is strictly between 270 and 330
    ''' degrees, so repeated calls keep a running minimum over that window; outside it the input
    ''' comes back unchanged.
    ''' </summary>
    Public Function CheckPolytropicConstant(polyC_Now As Double, _pressure As Double, crankAngle As Double) As Double
        ' returns polytropic constant when crank angle is from 270 to 330
        If crankAngle > 270 And crankAngle < 330 Then
            Dim NpN As Double = _pressure * (Me.Volume(crankAngle) ^ Np)
            If NpN < polyC_Now Then
                Return NpN
            End If
            Return polyC_Now
        Else
            Return polyC_Now
        End If

    End Function

    ''' <summary>
    ''' A volume ratio of 10 with intake pressure 1 gives 10^1.22 ≈ 16.6.
    ''' </summary>
    Public Function CompPressure(intakePress As Double, Vbdc As Double, Vnow As Double) As Double
        Return intakePress * ((Vbdc / Vnow) ^ Np)

    End Function

    ''' <summary>
    ''' Heat release per degree, scaled by 100: gamma·p·dV/dθ + K·V·dp/dθ, with dV a central
    ''' difference over crankAngle ± _dCA/2. ComputeGraphFor passes the previous and next rows'
    ''' pressures as _p1 and _p2.
    ''' </summary>
    Public Function HeatReleaseRate(_p1 As Double, _p2 As Double, _pressure As Double, crankAngle As Double, _dCA As Double) As Double
        Dim gamma As Double = Np / (Np - 1)
        Dim K As Double = 1 / (Np - 1)
        Dim Cb As Double = crankAngle - _dCA / 2
        Dim Cf As Double = crankAngle + _dCA / 2
        Return 100 * (gamma * _pressure * (Me.Volume(Cf) - Me.Volume(Cb)) / _dCA + K * Me.Volume(crankAngle) * (_p2 - _p1) / _dCA)
    End Function

    ''' <summary>
    ''' Ideal-gas scaling from a reference point: _t1 × (_p2·V(θ)) / (_p1·V(θ − _dCA/2)); a zero _p1
    ''' gives an infinite result.
    ''' </summary>
    Public Function CombustionTemp(_t1 As Double, _p1 As Double, _p2 As Double, crankAngle As Double, _dCA As Double) As Double
        Return _t1 * (_p2 * Me.Volume(crankAngle)) / (_p1 * Me.Volume(crankAngle - _dCA / 2))
    End Function

    ''' <summary>
    ''' One rectangle step of the running integral: adds _HRR × _dCA to the sum carried in from the
    ''' previous row.
    ''' </summary>
    Public Function MassFactionBurn(_SumHR As Double, _HRR As Double, _dCA As Double) As Double
        Return _SumHR + _HRR * _dCA
    End Function

    ''' <summary>
    ''' Trapezoid integral of pressure 1 over volume, divided by displacement. Rows at 10 and 12
    ''' with volume rising 1e−4 add 0.0011, which over a displacement of 5e−4 gives 2.2. Rows are
    ''' taken in stored order, so falling volume subtracts; fewer than two rows give 0.
    ''' </summary>
    Public Function ImepFromCycle(cycle As Cycle) As Double

        '   Find I.M.E.P of one Cycle
        Dim sumOfTotalWork As Double = 0.0
        For t4 = 0 To cycle.DataRows.Count - 2

            sumOfTotalWork = sumOfTotalWork + 0.5 * (cycle.DataRows(t4 + 1).Pressure1 + cycle.DataRows(t4).Pressure1) * (cycle.DataRows(t4 + 1).Volume - cycle.DataRows(t4).Volume)
        Next
        'Divide bydisplacement
        Return sumOfTotalWork / Me.Engine.Displacement()

    End Function

    ''' <summary>
    ''' Multiplies by 100000, the pascals in one bar, and divides by 2π × (NumberOfStroke + 1).
    ''' </summary>
    Public Function IndicatedTorque(_IMEP As Double) As Double
        Return _IMEP * 100000 * Me.Engine.Displacement / (2 * Math.PI * (Me.Engine.NumberOfStroke + 1))
    End Function

    ''' <summary>
    ''' Linear rescale: 7 from 2..12 onto 0..100 gives 50. Equal fromStart and fromEnd divide by
    ''' zero, giving NaN or infinity.
    ''' </summary>
    Private Function Map(value As Double, fromStart As Double, fromEnd As Double, toStart As Double, toEnd As Double) As Double
        Return (value - fromStart) * (toEnd - toStart) / (fromEnd - fromStart) + toStart
    End Function

    ''' <summary>
    ''' Runs first-order smoothing forward then backward over every column whose weight in filter is
    ''' nonzero, or over BurnFraction when none is. Each output is w·previous output + (1 −
    ''' w)·current value, so weight 0.8, previous 10 and current 20 give 12. The backward pass also
    ''' records the BurnFraction peak and the lowest value after it.
    ''' </summary>
    Private Sub DoubleOrderFilter(ByRef cycle As Cycle, filter As DataRow)

        Dim reversedDataRow As DataRow = New DataRow

        ' copyDataRow carries the previous filter output; starting it at row 0 makes the first
        ' output equal row 0.
        Dim copyDataRow As DataRow = cycle.DataRows(0)

        'Work with CombustionData.DataColumn enum 
        Dim lengthOfEnum As Integer = [Enum].GetNames(GetType(CombustionData.DataColumn)).Length
        Dim filterColumns As New List(Of String)
        For i As Integer = 0 To lengthOfEnum - 1

            Dim enumName As String = [Enum].GetName(GetType(CombustionData.DataColumn), i)

            Dim filterValue As Double = GetStructValue(filter, enumName)

            If filterValue <> 0 Then
                filterColumns.Add([Enum].GetName(GetType(CombustionData.DataColumn), i))
            End If

        Next

        If filterColumns.Count < 1 Then
            filterColumns.Add("BurnFraction")
        End If

        cycle.MaxHeat = 0
        Dim looper As Integer
        ' looper starts at 0, rises while y ≤ turnPoint and falls afterwards, so 4 rows are
        ' visited 0, 1, 2, 3, 2, 1, 0: every row is filtered twice except the last, which is the
        ' turn.
        Dim turnPoint As Integer = cycle.DataRows.Count - 2

        For y As Integer = 0 To (cycle.DataRows.Count - 1) * 2

            ' Looper will handle forward and backwards 
            reversedDataRow = cycle.DataRows.Item(looper)

            For z As Integer = 0 To filterColumns.Count - 1

                Dim originalValue As Double = GetStructValue(copyDataRow, filterColumns(z))
                Dim filterValue As Double = GetStructValue(filter, filterColumns(z))
                ' SetStructValue writes back only Pressure1–3, CombustionTemperature,
                ' BurnFraction and HeatReleaseRate. A nonzero weight on any other column changes
                ' nothing.
                Dim cycleValue As Double = GetStructValue(cycle.DataRows(looper), filterColumns(z))

                'NOW FILTERNG FORWARD AND BACKWARD LOOPER
                SetStructValue(copyDataRow, filterColumns(z), (originalValue * filterValue) + cycleValue - (cycleValue * filterValue))
                ' set structure value of FORWARD
                SetStructValue(reversedDataRow, filterColumns(z), (originalValue * filterValue) + cycleValue - (cycleValue * filterValue))



                ' Only visits with y from Count onward, which are backward-pass visits, feed the
                ' search, so the last row, visited once, is not searched.
                If y > cycle.DataRows.Count - 1 And filterColumns(z) = "BurnFraction" Then
                    'finish running forward and backward filter
                    If cycle.MaxHeat < reversedDataRow.BurnFraction Then
                        cycle.MaxHeat = reversedDataRow.BurnFraction
                        cycle.EndOfIgnition = reversedDataRow.CrankAngle
                        cycle.MinHeat = reversedDataRow.BurnFraction

                    End If
                    If cycle.MinHeat > reversedDataRow.BurnFraction And reversedDataRow.CrankAngle > 300 Then
                        cycle.MinHeat = reversedDataRow.BurnFraction
                        cycle.StartOfIgnition = reversedDataRow.CrankAngle
                    End If

                End If

            Next

            ' The row is a copy, so the filtered values must be written back by index.
            cycle.DataRows(looper) = reversedDataRow

            If y > turnPoint Then
                looper = looper - 1
            Else
                looper = looper + 1

            End If

        Next

    End Sub

    '###############################################
    Public Function ComputeGraphFor(TemporaryCycle As Cycle) As CombustionData.Cycle

        ' Derives compression pressure, rate of pressure rise, temperature, heat release and burn
        ' fraction, then filters and rescales burn fraction to 0–100. TemporaryCycle is passed by
        ' value but DataRows is a shared List, so the caller's rows change too; only the returned
        ' copy carries MinHeat, MaxHeat and the ignition angles.
        Dim Cbdc As Double = 1000   'volume
        Dim MassFactionBurned As Double = 0    ' combustion temperature and mfb
        Dim Pbdc As Double = 0.0      'Pressure in
        Dim Tbdc As Double = 0.0    'Intake temp. in kelvin        
        Dim Pnow As Double
        Dim i As Integer
        Dim LastData As Integer
        Dim Count As Integer

        LastData = TemporaryCycle.DataRows.Count - 1
        ' Expected rows for a full cycle, computed as in CyclesAveraging.
        Count = DatasPerRevolution * (Me.Engine.NumberOfStroke + 1)  ' total data should be

        ' Pin is forced to 1 when 0, a global change that keeps the combustion-temperature formula
        ' from dividing by zero.
        If FormCombustionAnalysis.Pin = 0 Then FormCombustionAnalysis.Pin = 1

        ' only do compute here if have complete cycle for compression stroke
        If TemporaryCycle.DataRows(0).CrankAngle < 170 And TemporaryCycle.DataRows(LastData).CrankAngle > 550 And LastData > 0.9 * Count Then
            ' Runs only for a cycle that starts before 170 degrees, ends after 550 and has more
            ' than 0.9 of the expected rows (650 when 720 are expected); others come back with
            ' derived columns at 0. Those angle limits also keep the i − 1 and i + 1 reads inside
            ' the list.
            For i = 0 To LastData

                Dim _dataRow As DataRow = TemporaryCycle.DataRows(i)

                ' VBDC is set to the 180-degree volume on every row; the compression and
                ' temperature formulas below divide by it.
                FormCombustionAnalysis.VBDC = Volume(180)
                ' Cbdc is a running minimum of p·V^Np between 270 and 330 degrees, starting from
                ' 1000.
                Cbdc = CheckPolytropicConstant(Cbdc, TemporaryCycle.DataRows(i).Pressure1, TemporaryCycle.DataRows(i).CrankAngle)

                If TemporaryCycle.DataRows(i).CrankAngle > 180 And TemporaryCycle.DataRows(i).CrankAngle < 540 Then   ' compression or power stroke

                    ' Tbdc = 0 marks the first row of the 180–540 range, where the reference
                    ' temperature starts at IntakeTemperature and the reference pressure at the
                    ' previous row's.
                    If Tbdc = 0 Then
                        Tbdc = CombustionData.IntakeTemperature
                        Pbdc = TemporaryCycle.DataRows(i - 1).Pressure1
                    End If
                    Pnow = TemporaryCycle.DataRows(i + 1).Pressure1

                    ' Same polytropic compression as CompPressure, referenced to Pin at the
                    ' 180-degree volume.
                    _dataRow.CompressionPressure = FormCombustionAnalysis.Pin * ((FormCombustionAnalysis.VBDC / TemporaryCycle.DataRows(i).Volume) ^ Np)

                    _dataRow.RateOfPressureRise = TemporaryCycle.DataRows(i).PressureRise / deltaCAngle

                    ' IntakeTemperature plus IntakeTemperature scaled by p·V relative to Pin·VBDC.
                    _dataRow.CombustionTemperature = CombustionData.IntakeTemperature + TemporaryCycle.DataRows(i).Pressure1 * TemporaryCycle.DataRows(i).Volume * (IntakeTemperature / (FormCombustionAnalysis.VBDC * FormCombustionAnalysis.Pin))

                    ' Heat release takes its pressure slope from the previous row (Pbdc) and the
                    ' next row (Pnow), and the burn-fraction sum accumulates it; Tbdc and Pbdc
                    ' then move to this row.
                    _dataRow.HeatReleaseRate = HeatReleaseRate(Pbdc, Pnow, TemporaryCycle.DataRows(i).Pressure1, TemporaryCycle.DataRows(i).CrankAngle, deltaCAngle)
                    _dataRow.BurnFraction = MassFactionBurn(MassFactionBurned, _dataRow.HeatReleaseRate, deltaCAngle)

                    MassFactionBurned = _dataRow.BurnFraction
                    Tbdc = _dataRow.CombustionTemperature
                    Pbdc = TemporaryCycle.DataRows(i).Pressure1
                Else    'intake and exhaust stroke

                    ' Outside 180–540 the compression pressure and temperature rest at Pin and
                    ' IntakeTemperature, heat release is 0 and the burn sum is held, so after 540
                    ' it stays at its final value.
                    _dataRow.CompressionPressure = FormCombustionAnalysis.Pin
                    _dataRow.CombustionTemperature = CombustionData.IntakeTemperature
                    _dataRow.BurnFraction = MassFactionBurned
                    _dataRow.HeatReleaseRate = 0

                End If

                ' From 530 degrees the temperature is recomputed from the reference pair; past 540
                ' Tbdc and Pbdc no longer move, so each later row is scaled from the last in-range
                ' row.
                If TemporaryCycle.DataRows(i).CrankAngle > 530 Then
                    _dataRow.CombustionTemperature = CombustionTemp(Tbdc, Pbdc, TemporaryCycle.DataRows(i).Pressure1, TemporaryCycle.DataRows(i).CrankAngle, deltaCAngle)
                End If

                TemporaryCycle.DataRows(i) = _dataRow
            Next

            ' One weight per column from the form's Filter row; a zero weight leaves that column
            ' unfiltered.
            Dim filter As DataRow = FormCombustionAnalysis.Filter

            DoubleOrderFilter(TemporaryCycle, filter)

            'map the temp to new range (0-100)

            For i = 0 To LastData

                Dim _dataRow As DataRow = TemporaryCycle.DataRows(i)

                ' MinHeat maps to 0 and MaxHeat to 100, so with 2 and 12 a value of 7 becomes 50;
                ' rows are then clamped by angle. Equal MinHeat and MaxHeat divide by zero.
                _dataRow.BurnFraction = Map(TemporaryCycle.DataRows(i).BurnFraction, _
                                                   TemporaryCycle.MinHeat, TemporaryCycle.MaxHeat, 0, 100)

                'zero out the BurnFraction before the start and fill it after the end
                If _dataRow.CrankAngle < TemporaryCycle.StartOfIgnition Then
                    _dataRow.BurnFraction = 0
                End If
                If _dataRow.CrankAngle > TemporaryCycle.EndOfIgnition Then
                    _dataRow.BurnFraction = 100
                End If

                TemporaryCycle.DataRows(i) = _dataRow
            Next

        End If
        Return TemporaryCycle

    End Function

    ''' <summary>
    ''' Returns the internal list itself, so changes a caller makes to it change this object's
    ''' cycles.
    ''' </summary>
    Public Function AllCycles() As List(Of Cycle)
        Return Cycles
    End Function

    ''' <summary>
    ''' GetRange returns a shallow copy: 10 cycles with Start 8 and NumberOfCycle 5 give cycles 8
    ''' and 9. A negative Start is not clamped and makes GetRange throw.
    ''' </summary>
    Public Function CyclesInRange(range As CycleRange) As List(Of Cycle)

        ' With no cycles, Start becomes −1 and GetRange throws. A count running past the end is
        ' cut to the cycles that remain.
        If range.Start > (Cycles.Count - 1) Then range.Start = Cycles.Count - 1
        If range.NumberOfCycle > (Cycles.Count - range.Start) Then range.NumberOfCycle = Cycles.Count - range.Start

        Return Cycles.GetRange(range.Start, range.NumberOfCycle)

    End Function

    ''' <summary>
    ''' Reads a public instance field by name; parent is boxed, and the Object result becomes Double
    ''' by implicit conversion, which needs Option Strict Off. An unknown name leaves fieldInfo
    ''' Nothing, so GetValue throws NullReferenceException.
    ''' </summary>
    Private Shared Function GetStructValue(parent As Object, fieldName As String) As Double

        'dangerous
        Dim fieldInfo As Reflection.FieldInfo = parent.GetType.GetField(fieldName, _
                                                          Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
        Return fieldInfo.GetValue(parent)

    End Function

    ''' <summary>
    ''' Names are matched exactly and case-sensitively.
    ''' </summary>
    Private Shared Sub SetStructValue(ByRef _datarow As DataRow, fieldName As String, newFieldValue As Double)
        ' DataRow is a structure, so the change reaches the caller's row through ByRef.
        If "Pressure1" = fieldName Then
            _datarow.Pressure1 = newFieldValue
        End If
        If "Pressure2" = fieldName Then
            _datarow.Pressure2 = newFieldValue
        End If
        If "Pressure3" = fieldName Then
            _datarow.Pressure3 = newFieldValue
        End If


        If "CombustionTemperature" = fieldName Then
            _datarow.CombustionTemperature = newFieldValue
        End If
        If "BurnFraction" = fieldName Then
            _datarow.BurnFraction = newFieldValue
        End If
        If "HeatReleaseRate" = fieldName Then
            _datarow.HeatReleaseRate = newFieldValue
        End If
    End Sub

    ''' <summary>
    ''' Collects one named column from every row through reflection; a value that is not a defined
    ''' DataColumn member yields an empty list. A cycle whose DataRows is Nothing makes For Each
    ''' throw.
    ''' </summary>
    Public Function DataColumnInCycle(dataColum As DataColumn, ByRef cycle As Cycle) As List(Of Double)

        Dim data As New List(Of Double)

        Dim columnName As String = [Enum].GetName(dataColum.GetType, dataColum)

        If columnName <> Nothing Then

            For Each item As DataRow In cycle.DataRows
                data.Add(GetStructValue(item, columnName))
            Next
        Else
            ' Return empty array  
        End If

        Return data

    End Function

    ''' <summary>
    ''' Concatenates the column across the clamped range with nothing marking where one cycle ends.
    ''' CyclesInRange takes range by value, so its clamping does not reach the caller despite ByRef
    ''' here.
    ''' </summary>
    Public Function DataColumnInRange(dataColumn As DataColumn, ByRef range As CycleRange) As List(Of Double)

        Dim rangeCycles As List(Of Cycle) = CyclesInRange(range)
        Dim data As New List(Of Double)

        For Each item As Cycle In rangeCycles
            data.AddRange(DataColumnInCycle(dataColumn, item))
        Next

        Return data

    End Function

    ''' <summary>
    ''' Check IsAverageAvailable first: without an average, AveragedCycle.DataRows is Nothing and
    ''' the row loop throws.
    ''' </summary>
    Public Function DataColumnInAveragedCycle(dataColumn As DataColumn) As List(Of Double)
        Return DataColumnInCycle(dataColumn, Me.AveragedCycle)
    End Function

    Public Function AveragedPeakPressure() As Double
        Return Me.AveragedCycle.PeakPressure
    End Function

    Public Function AveragedPeakPressureAngle() As Double
        Return Me.AveragedCycle.PeakPressureAngle
    End Function

    ''' <summary>
    ''' Appends all cycles to filePath and, when an average exists, the averaged cycle to a sibling
    ''' file. Header and column-title blocks are written only when the target does not yet exist,
    ''' and their marker strings are the ones ImportDataFromCSV looks for.
    ''' </summary>
    Public Sub ExportDataToCSV(filePath As String, description As String)

        Dim allCyclesContent As New System.Text.StringBuilder


        ' get the right path of filename for all cycles(filePath) and the average cycle(filePathOfAverage)
        If IO.File.Exists(filePath) Then
            ' An existing file is not overwritten: a timestamp goes in before the last four
            ' characters, which for run.csv is the extension, giving run, a space, the timestamp
            ' and .csv. A path shorter than four characters makes Insert throw.
            filePath = filePath.Insert(filePath.Length - 4, Now.ToString(" yyMMdd_HHmmss"))
        End If

        ' run.csv gives runAveraged.csv; it is derived after any timestamp is added.
        Dim filePathOfAverage As String = filePath.Insert(filePath.Length - 4, "Averaged")
        Dim allCyclesCountMessage As Integer

        ' A Nothing Cycles list throws here and ends the export before any file is written.
        Try
            allCyclesCountMessage = Cycles.Count
        Catch ex As Exception
            Return
        End Try

        Dim content As String

        If Not IO.File.Exists(filePath) Then

            'csv file of all cycle doesn't exist, then write the header description
            allCyclesContent.AppendFormat("Description:,{0}{1}", description, System.Environment.NewLine)
            allCyclesContent.AppendFormat("Total cycles:,{0}{1}", Me.Count(), System.Environment.NewLine)
            allCyclesContent.AppendLine("Engine Parameters (in mm and cc):")
            ' Lengths are multiplied by 1000 and clearance volume by 1000 × 1000, so metre values
            ' print as mm and cubic-metre values as cc, matching the header text.
            allCyclesContent.AppendFormat("Configuration:,{0},Bore:,{1},Stroke:,{2},Connecting Rod:,{3},Clearance Volume:,{4}{5}",
                    System.Enum.GetName(GetType(Engine.StrokeNumber), Me.Engine.NumberOfStroke),
                    Me.Engine.Bore * 1000,
                    Me.Engine.Stroke * 1000,
                    Me.Engine.ConnectingRod * 1000,
                    Me.Engine.ClearanceVolume * 1000 * 1000,
                    System.Environment.NewLine)
            allCyclesContent.AppendLine("Pressure Sensor Parameters (in mV):")
            ' Sensor 1's zero comes from the form's P1Z, the value pressure 1 is converted with,
            ' not its own ZeroVoltage; sensors 2 and 3 must have values here.
            allCyclesContent.AppendFormat("Identifier:,{0},Zero Voltage:,{1},Sensitivity:,{2},{3},{4}",
                                      Me.PressureSensor1.Identifier,
                                      FormCombustionAnalysis.P1Z * 1000,
                                      Me.PressureSensor1.Sensitivity * 1000,
                                      [Enum].GetName(GetType(AnalogSensor.SensitivityUnit), Me.PressureSensor1.UnitOfSensitivity),
                                      System.Environment.NewLine)
            allCyclesContent.AppendFormat("Identifier:,{0},Zero Voltage:,{1},Sensitivity:,{2},{3},{4}",
                                          Me.PressureSensor2.Value.Identifier,
                                          Me.PressureSensor2.Value.ZeroVoltage * 1000,
                                          Me.PressureSensor2.Value.Sensitivity * 1000,
                                          [Enum].GetName(GetType(AnalogSensor.SensitivityUnit), Me.PressureSensor2.Value.UnitOfSensitivity),
                                          System.Environment.NewLine)
            allCyclesContent.AppendFormat("Identifier:,{0},Zero Voltage:,{1},Sensitivity:,{2},{3},{4}",
                                          Me.PressureSensor3.Value.Identifier,
                                          Me.PressureSensor3.Value.ZeroVoltage * 1000,
                                          Me.PressureSensor3.Value.Sensitivity * 1000,
                                          [Enum].GetName(GetType(AnalogSensor.SensitivityUnit), Me.PressureSensor3.Value.UnitOfSensitivity),
                                          System.Environment.NewLine)
            allCyclesContent.AppendLine("Encoder Parameters")

            If Not Me.IsTimeBased Then
                ' Crank-angle exports give PPR; time-based exports give the measured samples per
                ' revolution.
                allCyclesContent.AppendFormat("PPR:,{0},Index Angle:,{1},{2}",
                                      Me.Encoder.PulsesPerRevolution,
                                       Me.Encoder.CrankAngleOfIndexPulse,
                                      System.Environment.NewLine)
            Else
                allCyclesContent.AppendFormat("DPR:,{0},Index Angle:,{1},{2}",
                                      Me.DatasPerRevolution,
                                       Me.Encoder.CrankAngleOfIndexPulse,
                                      System.Environment.NewLine)

            End If

            ' Written as one field so ImportDataFromCSV can match IsPressureSensor2Enabled:True or
            ' IsPressureSensor3Enabled:True as a whole string.
            allCyclesContent.AppendFormat("IsPressureSensor2Enabled:{0}{1}", Me.IsPressureSensor2Enabled, System.Environment.NewLine)
            allCyclesContent.AppendFormat("IsPressureSensor3Enabled:{0}{1}", Me.IsPressureSensor3Enabled, System.Environment.NewLine)

            content = allCyclesContent.ToString()
            ' AppendAllText creates the file on first write; the same header also starts the
            ' averaged file.
            System.IO.File.AppendAllText(filePath, content, System.Text.Encoding.UTF8)

            If Me.IsAverageAvailable Then
                'create average csv file here as well
                System.IO.File.AppendAllText(filePathOfAverage, content, System.Text.Encoding.UTF8)

            End If

            allCyclesContent.Clear()

            If Me.IsTimeBased Then
                allCyclesContent.AppendFormat("Data capture mode:,Time based,,,Sample Rate:,{0},Hz{1}",
                                              FormCombustionAnalysis.TimeSampleRate,
                                              System.Environment.NewLine)
                allCyclesContent.AppendLine("")
                ' Time-based rows put the clock third and have no pressure-voltage-3 column; the
                ' data loop below writes the same order.
                allCyclesContent.AppendFormat("Pressure Voltage1 (V),Pressure Voltage2 (V),Clock (PT),Index Voltage (V),Index (Boolean),Crank Angle (Deg),")
                allCyclesContent.AppendFormat("Pressure1 ({0}),Pressure2 ({1}),Pressure3 ({2}),",
                                              Right(System.Enum.GetName(GetType(AnalogSensor.PressureUnit), Me.PressureSensor1.UnitOfSensitivity), 3),
                                              Right(System.Enum.GetName(GetType(AnalogSensor.PressureUnit), Me.PressureSensor2.Value.UnitOfSensitivity), 3),
                                              Right(System.Enum.GetName(GetType(AnalogSensor.PressureUnit), Me.PressureSensor3.Value.UnitOfSensitivity), 3))
                allCyclesContent.AppendLine("Volume (m3)")

                content = allCyclesContent.ToString()
                System.IO.File.AppendAllText(filePath, content, System.Text.Encoding.UTF8)
                allCyclesContent.Clear()


                If Me.IsAverageAvailable Then
                    allCyclesContent.AppendFormat("Data capture mode:,Time based,,,Sample Rate:,{0},Hz{1}",
                                              FormCombustionAnalysis.TimeSampleRate,
                                              System.Environment.NewLine)
                    allCyclesContent.AppendFormat("Total cycles in averaging:,{0}{1}",
                                              Me.AveragedCycle.SpecialInfo,
                                              System.Environment.NewLine)
                    ' Discarded cycles are all cycles less the averaged count held in SpecialInfo.
                    allCyclesContent.AppendFormat("Total discarded cycles:,{0}{1}",
                                              Cycles.Count - Me.AveragedCycle.SpecialInfo,
                                              System.Environment.NewLine)

                    allCyclesContent.AppendFormat("Peak pressure (bar):,{0}, at crank angle:,{1}{2}",
                                               Me.AveragedCycle.PeakPressure,
                                               Me.AveragedCycle.PeakPressureAngle,
                                               System.Environment.NewLine)

                    allCyclesContent.AppendFormat("IMEP (bar):,{0}, COVimep (%):,{1}{2}",
                                             Me.AveragedCycle.Imep,
                                             Me.CoefficientOfVariationPercentageInImep,
                                             System.Environment.NewLine)

                    allCyclesContent.AppendFormat("Start of Ignition,{0},{1}",
                                             Me.AveragedCycle.StartOfIgnition,
                                             System.Environment.NewLine)

                    allCyclesContent.AppendLine("")

                    allCyclesContent.AppendFormat("Crank Angle (Deg),Pressure1 ({0}),Pressure2 ({1}),Pressure3 ({2}),",
                                      Right(System.Enum.GetName(GetType(AnalogSensor.PressureUnit), Me.PressureSensor1.UnitOfSensitivity), 3),
                                      Right(System.Enum.GetName(GetType(AnalogSensor.PressureUnit), Me.PressureSensor2.Value.UnitOfSensitivity), 3),
                                      Right(System.Enum.GetName(GetType(AnalogSensor.PressureUnit), Me.PressureSensor3.Value.UnitOfSensitivity), 3))
                    ' Column order matches the averaged-row loop at the end.
                    allCyclesContent.AppendLine("Volume (m3),Combustion Temperature (K),Heat Release Rate (kJ/deg),Rate of Pressure Rise (bar/deg), Mass Fraction Burned (%)")

                    content = allCyclesContent.ToString()
                    System.IO.File.AppendAllText(filePathOfAverage, content, System.Text.Encoding.UTF8)
                    allCyclesContent.Clear()
                End If
            Else
                ' ImportDataFromCSV matches this exact text to set crank-angle mode.
                allCyclesContent.AppendLine("Data capture mode:,Crank angle based")
                allCyclesContent.AppendLine("")
                ' Pressure Voltage1 (V) and Index Voltage (V) are the titles ImportDataFromCSV
                ' searches for to locate its columns.
                allCyclesContent.AppendFormat("Pressure Voltage1 (V),Pressure Voltage2 (V),Pressure Voltage3 (V),Index Voltage (V),Index (Boolean),Crank Angle (Deg),")
                allCyclesContent.AppendFormat("Pressure1 ({0}),Pressure2 ({1}),Pressure3 ({2}),",
                                              Right(System.Enum.GetName(GetType(AnalogSensor.PressureUnit), Me.PressureSensor1.UnitOfSensitivity), 3),
                                              Right(System.Enum.GetName(GetType(AnalogSensor.PressureUnit), Me.PressureSensor2.Value.UnitOfSensitivity), 3),
                                              Right(System.Enum.GetName(GetType(AnalogSensor.PressureUnit), Me.PressureSensor3.Value.UnitOfSensitivity), 3))
                allCyclesContent.AppendLine("Volume (m3)")

                content = allCyclesContent.ToString()
                System.IO.File.AppendAllText(filePath, content, System.Text.Encoding.UTF8)
                allCyclesContent.Clear()


                If Me.IsAverageAvailable Then
                    allCyclesContent.AppendLine("Data capture mode:,Crank angle based")

                    allCyclesContent.AppendFormat("Total cycles in averaging:,{0}{1}",
                                               Me.AveragedCycle.SpecialInfo,
                                               System.Environment.NewLine)
                    allCyclesContent.AppendFormat("Total discarded cycles:,{0}{1}",
                                                  Cycles.Count - Me.AveragedCycle.SpecialInfo,
                                                  System.Environment.NewLine)


                    allCyclesContent.AppendFormat("Peak pressure (bar):,{0}, at crank angle:,{1}{2}",
                                               Me.AveragedCycle.PeakPressure,
                                               Me.AveragedCycle.PeakPressureAngle,
                                               System.Environment.NewLine)
                    allCyclesContent.AppendFormat("IMEP (bar):,{0}, COVimep (%):,{1}{2}",
                                             Me.AveragedCycle.Imep,
                                             Me.CoefficientOfVariationPercentageInImep,
                                             System.Environment.NewLine)

                    allCyclesContent.AppendLine("")
                    allCyclesContent.AppendFormat("Crank Angle (Deg),Pressure1 ({0}),Pressure2 ({1}),Pressure3 ({2}),",
                                      Right(System.Enum.GetName(GetType(AnalogSensor.PressureUnit), Me.PressureSensor1.UnitOfSensitivity), 3),
                                      Right(System.Enum.GetName(GetType(AnalogSensor.PressureUnit), Me.PressureSensor2.Value.UnitOfSensitivity), 3),
                                      Right(System.Enum.GetName(GetType(AnalogSensor.PressureUnit), Me.PressureSensor3.Value.UnitOfSensitivity), 3))
                    allCyclesContent.AppendLine("Volume (m3),Combustion Temperature (K),Heat Release Rate (kJ/deg),Rate of Pressure Rise (bar/deg), Mass Fraction Burned (%)")
                    content = allCyclesContent.ToString()
                    System.IO.File.AppendAllText(filePathOfAverage, content, System.Text.Encoding.UTF8)
                    allCyclesContent.Clear()
                End If

            End If

        End If

        ' Data rows are appended whether or not the headers were just written.
        If Me.IsTimeBased Then

            For Each cycle As Cycle In Cycles
                For Each dataRow As DataRow In cycle.DataRows
                    ' Voltages use f5, index voltage and pressures f2, angle f1 and volume f12.
                    allCyclesContent.AppendFormat("{0:f5}", dataRow.PressureVoltage1)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f5}", dataRow.PressureVoltage2)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f5}", dataRow.ClockVoltage)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f2}", dataRow.IndexVoltage)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0}", dataRow.Index)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f1}", dataRow.CrankAngle)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f2}", dataRow.Pressure1)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f2}", dataRow.Pressure2)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f2}", dataRow.Pressure3)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f12}", dataRow.Volume)
                    allCyclesContent.Append(System.Environment.NewLine)

                Next

            Next

        Else
            For Each cycle As Cycle In Cycles
                For Each dataRow As DataRow In cycle.DataRows
                    allCyclesContent.AppendFormat("{0:f5}", dataRow.PressureVoltage1)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f5}", dataRow.PressureVoltage2)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f5}", dataRow.PressureVoltage3)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f2}", dataRow.IndexVoltage)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0}", dataRow.Index)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f1}", dataRow.CrankAngle)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f2}", dataRow.Pressure1)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f2}", dataRow.Pressure2)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f2}", dataRow.Pressure3)
                    allCyclesContent.Append(",")

                    allCyclesContent.AppendFormat("{0:f12}", dataRow.Volume)
                    allCyclesContent.Append(System.Environment.NewLine)
                Next

            Next
        End If

        content = allCyclesContent.ToString()
        System.IO.File.AppendAllText(filePath, content, System.Text.Encoding.UTF8)
        allCyclesContent.Clear()

        ' Averaged rows carry the derived columns that per-cycle rows leave out.
        If Me.IsAverageAvailable Then

            For Each dataRow In Me.AveragedCycle.DataRows

                allCyclesContent.AppendFormat("{0:f1}", dataRow.CrankAngle)
                allCyclesContent.Append(",")

                allCyclesContent.AppendFormat("{0:f2}", dataRow.Pressure1)
                allCyclesContent.Append(",")

                allCyclesContent.AppendFormat("{0:f2}", dataRow.Pressure2)
                allCyclesContent.Append(",")

                allCyclesContent.AppendFormat("{0:f2}", dataRow.Pressure3)
                allCyclesContent.Append(",")

                allCyclesContent.AppendFormat("{0:f12}", dataRow.Volume)
                allCyclesContent.Append(",")

                allCyclesContent.AppendFormat("{0:f12}", dataRow.CombustionTemperature)
                allCyclesContent.Append(",")

                allCyclesContent.AppendFormat("{0:f12}", dataRow.HeatReleaseRate)
                allCyclesContent.Append(",")

                allCyclesContent.AppendFormat("{0:f12}", dataRow.RateOfPressureRise)
                allCyclesContent.Append(",")

                allCyclesContent.AppendFormat("{0:f12}", dataRow.BurnFraction)
                allCyclesContent.Append(System.Environment.NewLine)

            Next

            content = allCyclesContent.ToString()
            System.IO.File.AppendAllText(filePathOfAverage, content, System.Text.Encoding.UTF8)
            allCyclesContent.Clear()

        End If


    End Sub

    ''' <summary>
    ''' Reads an exported all-cycles CSV back into the interlaced layout the constructor splits. A
    ''' row with any non-numeric field other than True or False is treated as header text and
    ''' scanned for markers and column titles; numeric rows supply values from the recorded columns.
    ''' Rows that throw while parsing are skipped by the empty Catch.
    ''' </summary>
    Public Function ImportDataFromCSV(filePath As String) As Double()

        Dim returnData As Double()

        Dim indexValues As New List(Of Double)
        Dim pressure1Values As New List(Of Double)
        Dim pressure2Values As New List(Of Double)
        Dim pressure3Values As New List(Of Double)

        ' Column positions for pressures 1–3, grown as their titles are found.
        Dim pressureIndex(0) As Integer
        Dim indexVoltageTemp As Integer

        Dim numberOfLine As Integer
        Dim returnDataList As List(Of Double)

        Using fieldsReader As New TextFieldParser(filePath)
            With fieldsReader
                .TextFieldType = FieldType.Delimited

                .SetDelimiters(",")

                ' Both flags start False and only a matching marker turns them on; IsTimeBased, by
                ' contrast, is only ever set False here and otherwise keeps its prior value.
                Me.IsPressureSensor2Enabled = False
                Me.IsPressureSensor3Enabled = False

                While Not fieldsReader.EndOfData

                    Try
                        Dim currentRow As String() = fieldsReader.ReadFields()

                        Dim isRowNumeric As Boolean = True

                        Dim columnCounter As Integer = 0

                        For Each item As String In currentRow

                            ' True and False are exempted below so the Index column does not
                            ' disqualify a data row.
                            If Not IsNumeric(item) Then
                                ' not numeric field will not be sorted into the data

                                If String.Compare(item, "Crank angle based") = 0 Then
                                    Me.IsTimeBased = False
                                    Debug.WriteLine("crank angle based detection: {0}", Not Me.IsTimeBased)

                                End If

                                If String.Compare(item, "TwoStroke") = 0 Then
                                    Me.Engine.NumberOfStroke = Engine.StrokeNumber.TwoStroke
                                    Debug.WriteLine("Engine is Two Stroke")

                                End If

                                If String.Compare(item, "FourStroke") = 0 Then
                                    Me.Engine.NumberOfStroke = Engine.StrokeNumber.FourStroke
                                    Debug.WriteLine("Engine is Four Stroke")
                                End If

                                If String.Compare(item, "IsPressureSensor2Enabled:True") = 0 Then
                                    Me.IsPressureSensor2Enabled = True
                                    Debug.WriteLine("string compare: {0} field: {1}", String.Compare(item, "IsPressureSensor2Enabled:True"), item)
                                End If

                                If String.Compare(item, "IsPressureSensor3Enabled:True") = 0 Then
                                    Me.IsPressureSensor3Enabled = True
                                    Debug.WriteLine("string compare: {0} field: {1}", String.Compare(item, "IsPressureSensor3Enabled:True"), item)
                                End If

                                'detects the column header which are interested
                                If String.Compare(item, "Pressure Voltage1 (V)") = 0 Or String.Compare(item, "Pressure1 Voltage (V)") = 0 Then

                                    ' Either title spelling maps to the same slot.
                                    ReDim Preserve pressureIndex(0)
                                    pressureIndex(0) = columnCounter
                                    Debug.WriteLine("Pressure Voltage2 (V) column : " & columnCounter)
                                End If

                                If String.Compare(item, "Pressure Voltage2 (V)") = 0 Or String.Compare(item, "Pressure2 Voltage (V)") = 0 Then

                                    ' ReDim Preserve keeps pressure 1's position while adding this
                                    ' slot.
                                    ReDim Preserve pressureIndex(1)
                                    pressureIndex(1) = columnCounter
                                    Debug.WriteLine("Pressure Voltage2 (V) column : " & columnCounter)
                                End If

                                If String.Compare(item, "Pressure Voltage3 (V)") = 0 Or String.Compare(item, "Pressure3 Voltage (V)") = 0 Then

                                    ReDim Preserve pressureIndex(2)
                                    pressureIndex(2) = columnCounter
                                    Debug.WriteLine("Pressure Voltage3 (V) column : " & columnCounter)
                                End If

                                If String.Compare(item, "Index Voltage (V)") = 0 Then

                                    indexVoltageTemp = columnCounter
                                    Debug.WriteLine("Index Voltage (V) column : " & columnCounter)
                                End If

                                If String.Compare(item, "False", StringComparison.InvariantCultureIgnoreCase) <> 0 And
                                   String.Compare(item, "True", StringComparison.InvariantCultureIgnoreCase) <> 0 Then

                                    isRowNumeric = False
                                End If
                            End If
                            columnCounter = columnCounter + 1

                        Next

                        ' Values are read by recorded column position, and numberOfColumn follows
                        ' the sensor count: 4, 3 or 2.
                        If isRowNumeric Then

                            If Me.IsPressureSensor3Enabled Then
                                pressure1Values.Add(CDbl(currentRow(pressureIndex(0))))
                                pressure2Values.Add(CDbl(currentRow(pressureIndex(1))))
                                pressure3Values.Add(CDbl(currentRow(pressureIndex(2))))
                                indexValues.Add(CDbl(currentRow(indexVoltageTemp)))

                                Me.numberOfColumn = 4

                            Else

                                If Me.IsPressureSensor2Enabled Then

                                    pressure1Values.Add(CDbl(currentRow(pressureIndex(0))))
                                    pressure2Values.Add(CDbl(currentRow(pressureIndex(1))))
                                    indexValues.Add(CDbl(currentRow(indexVoltageTemp)))

                                    Me.numberOfColumn = 3
                                Else

                                    pressure1Values.Add(CDbl(currentRow(pressureIndex(0))))
                                    indexValues.Add(CDbl(currentRow(indexVoltageTemp)))

                                    Me.numberOfColumn = 2
                                End If

                            End If

                        End If

                    Catch ex As Exception
                    End Try

                End While

            End With

        End Using

        numberOfLine = pressure1Values.Count

        returnDataList = New List(Of Double)

        ' Interleaves the columns row by row; with both extra sensors off each row contributes two
        ' values, index then pressure 1.
        For i As Integer = 0 To numberOfLine - 1
            If Me.IsPressureSensor3Enabled Then
                returnDataList.Add(indexValues(i))
                returnDataList.Add(pressure1Values(i))
                returnDataList.Add(pressure2Values(i))
                returnDataList.Add(pressure3Values(i))

            Else
                If Me.IsPressureSensor2Enabled Then
                    returnDataList.Add(indexValues(i))
                    returnDataList.Add(pressure1Values(i))
                    returnDataList.Add(pressure2Values(i))
                Else
                    returnDataList.Add(indexValues(i))
                    returnDataList.Add(pressure1Values(i))
                End If
            End If

        Next

        returnData = returnDataList.ToArray()

        Debug.WriteLine("rawData count: {0}", returnData.Count)

        Debug.WriteLine("ispressuresensor2enabled from read file: {0}", Me.IsPressureSensor2Enabled)
        Debug.WriteLine("ispressuresensor3enabled from read file: {0}", Me.IsPressureSensor3Enabled)

        ' if imported data is empty
        If returnData.Count = 0 Then
            ' The empty array is still returned after this message.
            MessageBox.Show("Invalid data file, make sure to select raw data file captured by Focus Combustion Analsysis is selected.")
        End If

        Return returnData

    End Function

End Structure
