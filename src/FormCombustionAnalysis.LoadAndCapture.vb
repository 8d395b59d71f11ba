' Sets up the combustion-analysis form, starts a DAQ capture, and turns either a capture or an
' imported CSV file into a new CombustionData object. On load, the form builds its chart wrappers
' and defaults. It then loads the saved configuration file and overrides it with any non-empty
' application-setting entries. Last, it looks for a DAQ device whose description contains "4716".
' StartCombustionAnalogInput sizes and clocks the scan from IsTimeBased and the pressure-sensor
' enable flags. DataUpdated reads those same flags back when it rebuilds CombustionData from a
' capture or a file, so they act as shared state between capture and analysis.
Imports System.IO
Imports Automation.BDaq
Imports System.Deployment.Application
Imports System.Configuration

Partial Public Class FormCombustionAnalysis
    Inherits Form

#Region "declaration"

#Region "form object"
    ''' <summary>
    ''' Refresh timer; its Interval is set from MonitorInterval during form load, after the saved
    ''' configuration has been read.
    ''' </summary>
    Private WithEvents TimerCombustionAnalogInputRefresh As Timer = New Timer()

#End Region


#Region "DAQ object"
    ''' <summary>
    ''' Milliseconds; copied into the refresh timer's Interval at load, so 1000 gives one tick per
    ''' second.
    ''' </summary>
    Private MonitorInterval As Integer = 1000
    ''' <summary>
    ''' Per-quantity filter values, filled from the Filter* application settings; each value set
    ''' here is also shown in the grid's Filter column.
    ''' </summary>
    Public Filter As CombustionData.DataRow = New CombustionData.DataRow()
#End Region

#Region "instantiate new graph form"
    Private pressureRiseGraphForm As New FormGraph()
    Private pressureVsVolumeGraphForm As New FormGraph()
#End Region

#Region "scale"
    Private ScaleChangeStep As Integer = 500
#End Region

#Region "chart setting"

    ''' <summary>
    ''' Default series chart types; the TimeChartLine, AngleChartLine, VolumeChartLine and
    ''' AverageChartLine settings replace them at load when present and non-zero.
    ''' </summary>
    Private RawVsTimeLine As DataVisualization.Charting.SeriesChartType = DataVisualization.Charting.SeriesChartType.FastLine
    Private PressureVsCrankAngleLine As DataVisualization.Charting.SeriesChartType = DataVisualization.Charting.SeriesChartType.FastPoint
    Private PressureVsVolumeLine As DataVisualization.Charting.SeriesChartType = DataVisualization.Charting.SeriesChartType.FastPoint
    Private AverageChartLine As DataVisualization.Charting.SeriesChartType = DataVisualization.Charting.SeriesChartType.FastLine

    ''' <summary>
    ''' Reads return the clamped value, not the raw assigned one; for example, assigning 0 stores 1,
    ''' and assigning 250 when TrackStart.Maximum is 200 stores 200.
    ''' </summary>
    Public Property ChartStartCycle As Integer
        Get
            Return chartStartCycleValue
        End Get
        Set(value As Integer)
            ' Cycle numbers start at 1. The value is also pushed into TrackStart, which throws if
            ' it is outside that track bar's Minimum and Maximum, so it is kept to the Maximum.
            If value < 1 Then value = 1
            If value > TrackStart.Maximum Then value = TrackStart.Maximum
            chartStartCycleValue = value
            TrackStart.Value = value
            ' The text box shows the clamped value, so the displayed start cycle always matches
            ' the one that is stored.
            TBStartCyc.Text = value.ToString()
        End Set
    End Property

#End Region


#Region "data analyzes variable"
    Private Pthres As Integer = 25
#End Region

#Region "splitted raw data"
    Private OldDataBuffer As FormCombustionAnalysis.SplittedAnalogInputScaledData
    ''' <summary>
    ''' Both lists are created up front, so code can add split samples without checking for Nothing
    ''' first.
    ''' </summary>
    Private SplittedData As FormCombustionAnalysis.SplittedAnalogInputScaledData = _
    New FormCombustionAnalysis.SplittedAnalogInputScaledData() With {.PressureVoltage = New List(Of Double), .IndexVoltage = New List(Of Double)}

#End Region

    ''' <summary>
    ''' Chooses the capture mode: internal clock when True, external encoder clock when False. Load
    ''' resets it to False, and importing a file overwrites it with the file's mode.
    ''' </summary>
    Public IsTimeBased As Boolean = False
    Private IsMonitoring As Boolean = False


#End Region

#Region "new"

    ''' <summary>
    ''' Used with the designer defaults; the device is picked later, during load, through VerifyDaq
    ''' or IterateDeviceNumber.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The device chosen here is replaced at load, because VerifyDaq(DeviceNumber) sets
    ''' SelectedDevice again.
    ''' </summary>
    Public Sub New(ByVal deviceNumber As Integer)
        InitializeComponent()
        AnalogInputControl.SelectedDevice = New DeviceInformation(deviceNumber)
    End Sub

#End Region

#Region "form load"

    ''' <summary>
    ''' Order matters here. Defaults are set first, then the saved configuration file is loaded,
    ''' then application settings override it. Device detection runs after that, and finally the
    ''' grid and text boxes are synced to the resulting values.
    ''' </summary>
    Private Sub FormCombustionAnalysis_Initialise(sender As Object, e As EventArgs) Handles MyBase.Load


        LabelFile.Text = "IMPORT/EXPORT DATA"
        IsTimeBased = False

        CheckBoxTimeBased.CheckState = CheckState.Unchecked

        ' Each darkChart wraps an existing designer chart control and sets its axis titles.
        PressureVsCrankAngleChart = New darkChart(ChartPressureVsCrankAngle)
        PressureVsCrankAngleChart.axesTitles("Crank angle, deg", "Pressure, bar")

        PressureVsVolumeChart = New darkChart(ChartPressureVsVolume)
        PressureVsVolumeChart.axesTitles("Volume, m3", "Pressure, bar")

        RawVsTimeChart = New darkChart(ChartRawVsTime)
        RawVsTimeChart.axesTitles("Sample", "Voltage, V")

        ' Set initial values.
        Fact = 2.0
        Facta = 2.0
        Pin = 1.0
        TBPin.Text = "1"

        ' The grid lookups below index rows up to 9, so the list must already hold at least ten
        ' rows when they run.
        FormView.PopulateList()

        Debug.WriteLine("version " + GetType(FormCombustionAnalysis).Assembly.GetName.Version.ToString)

        ' A VB array bound is an upper index, so this allocates 2,000,001 doubles; a capture from
        ' hardware is analysed from this buffer in DataUpdated.
        Me.AnalogInputRawData = New Double(2000000) {}

        ' Acquisition-finished and data-ready notifications are routed to handlers in other parts
        ' of this class.
        AddHandler AnalogInputControl.Stopped, New EventHandler(Of BfdAiEventArgs)(AddressOf CombustionAnalogInput_Stopped)
        AddHandler AnalogInputControl.DataReady, New EventHandler(Of BfdAiEventArgs)(AddressOf CombustionAnalogInput_DataReady)

        ' These handlers attach to the device that is selected at this moment.
        AddHandler AnalogInputControl.Device.Reconnected, New EventHandler(Of DeviceEventArgs)(AddressOf AnalogInputControl_Reconnected)
        AddHandler AnalogInputControl.Device.Removed, New EventHandler(Of DeviceEventArgs)(AddressOf AnalogInputControl_Removed)
        AddHandler AnalogInputControl.Device.PropertyChanged, New EventHandler(Of DeviceEventArgs)(AddressOf CombustionAnalogInput_PropertyChanged)

        Debug.WriteLine("form loaded")

        Debug.WriteLine("applicatoinSettingsFilePath: {0}", ApplicationSettingsFilePath)
        Debug.WriteLine("currentApplicationSettingFilePath: {0}", CurrentConfigurationFilePath)

        ' The first line of this file names the settings file to load. If the file is missing,
        ' ApplicationSettingsFilePath keeps its existing value; if the file is empty, ReadLine
        ' returns Nothing.
        If (File.Exists(CurrentConfigurationFilePath)) Then
            'Open the file to read from.
            Using sr As StreamReader = New StreamReader(CurrentConfigurationFilePath)
                ApplicationSettingsFilePath = sr.ReadLine()
            End Using
        End If


        Debug.WriteLine("applicatoinSettingsFilePath: {0}", ApplicationSettingsFilePath)
        ' The saved configuration is loaded before the AppSettings checks below, so any non-zero
        ' setting there wins over the saved value.
        LoadSavedConfiguration(ApplicationSettingsFilePath)
        Me.TimerCombustionAnalogInputRefresh.Interval = Me.MonitorInterval

        If (ApplicationDeployment.IsNetworkDeployed) Then
            Dim ver As Version = ApplicationDeployment.CurrentDeployment.CurrentVersion
            ToolStripStatusLabelVersion.Text = "V" & ver.Major & "." & ver.Minor & "." & ver.Revision
        End If

        ' The string is compared numerically. A missing key gives Nothing and a value of "0"
        ' equals 0, so either one leaves the default in place. A non-numeric value cannot be
        ' converted during the comparison, which makes load throw.
        If (Not ConfigurationManager.AppSettings.Get("CompressionPressureVoltageThreshold") = 0) Then
            CombustionData.CompressionPressureVoltageThreshold = CDbl(ConfigurationManager.AppSettings.Get("CompressionPressureVoltageThreshold"))
        End If
        If (Not ConfigurationManager.AppSettings.Get("IndexVoltageThreshold") = 0) Then
            CombustionData.IndexThresVolt = CDbl(ConfigurationManager.AppSettings.Get("IndexVoltageThreshold"))
        End If
        If (Not ConfigurationManager.AppSettings.Get("TimebaseChannel") = 0) Then
            TimeBasedNumberOfChannel = CInt(ConfigurationManager.AppSettings.Get("TimebaseChannel"))
        End If
        If (Not ConfigurationManager.AppSettings.Get("TimeChartLine") = 0) Then
            ' The string is converted to the enum through its numeric value, so these entries must
            ' hold the SeriesChartType number, not its name.
            RawVsTimeLine = CType(ConfigurationManager.AppSettings.Get("TimeChartLine"), DataVisualization.Charting.SeriesChartType)
        End If
        If (Not ConfigurationManager.AppSettings.Get("VolumeChartLine") = 0) Then
            PressureVsVolumeLine = CType(ConfigurationManager.AppSettings.Get("VolumeChartLine"), DataVisualization.Charting.SeriesChartType)
        End If
        If (Not ConfigurationManager.AppSettings.Get("AngleChartLine") = 0) Then
            PressureVsCrankAngleLine = CType(ConfigurationManager.AppSettings.Get("AngleChartLine"), DataVisualization.Charting.SeriesChartType)
        End If
        If (Not ConfigurationManager.AppSettings.Get("AverageChartLine") = 0) Then
            AverageChartLine = CType(ConfigurationManager.AppSettings.Get("AverageChartLine"), DataVisualization.Charting.SeriesChartType)
        End If
        If (Not ConfigurationManager.AppSettings.Get("PolytropicConstant") = 0) Then
            CombustionData.Np = CDbl(ConfigurationManager.AppSettings.Get("PolytropicConstant"))
        End If
        If (Not ConfigurationManager.AppSettings.Get("IntakeTemperature") = 0) Then
            CombustionData.IntakeTemperature = CDbl(ConfigurationManager.AppSettings.Get("IntakeTemperature"))
        End If
        If (Not ConfigurationManager.AppSettings.Get("StartOfInjection") = 0) Then
            ' Although this is text, the comparison above is numeric, so the start-of-injection
            ' entry must still be a number.
            FormView.TextBoxInjectAngle.Text = ConfigurationManager.AppSettings.Get("StartOfInjection")
        End If


        ' Filter grid rows by index: 0 to 2 are pressures 1 to 3, 3 is pressure rise, 6 is
        ' temperature, 7 is rate of pressure rise, 8 is burn fraction and 9 is heat release rate.
        If (Not ConfigurationManager.AppSettings.Get("FilterPressure1") = 0) Then
            Filter.Pressure1 = CDbl(ConfigurationManager.AppSettings.Get("FilterPressure1"))
            FormView.GridView.Rows(0).Cells(GraphView.ColumnHeader.Filter).Value = Filter.Pressure1
        End If
        If (Not ConfigurationManager.AppSettings.Get("FilterPressure2") = 0) Then
            Filter.Pressure2 = CDbl(ConfigurationManager.AppSettings.Get("FilterPressure2"))
            FormView.GridView.Rows(1).Cells(GraphView.ColumnHeader.Filter).Value = Filter.Pressure2
        End If
        If (Not ConfigurationManager.AppSettings.Get("FilterPressure3") = 0) Then
            Filter.Pressure3 = CDbl(ConfigurationManager.AppSettings.Get("FilterPressure3"))
            FormView.GridView.Rows(2).Cells(GraphView.ColumnHeader.Filter).Value = Filter.Pressure3
        End If
        If (Not ConfigurationManager.AppSettings.Get("FilterPressureRise") = 0) Then
            Filter.PressureRise = CDbl(ConfigurationManager.AppSettings.Get("FilterPressureRise"))
            FormView.GridView.Rows(3).Cells(GraphView.ColumnHeader.Filter).Value = Filter.PressureRise
        End If
        If (Not ConfigurationManager.AppSettings.Get("FilterPressureRR") = 0) Then
            Filter.RateOfPressureRise = CDbl(ConfigurationManager.AppSettings.Get("FilterPressureRR"))
            FormView.GridView.Rows(7).Cells(GraphView.ColumnHeader.Filter).Value = Filter.RateOfPressureRise
        End If
        If (Not ConfigurationManager.AppSettings.Get("FilterTemperature") = 0) Then
            Filter.CombustionTemperature = CDbl(ConfigurationManager.AppSettings.Get("FilterTemperature"))
            FormView.GridView.Rows(6).Cells(GraphView.ColumnHeader.Filter).Value = Filter.CombustionTemperature
        End If
        If (Not ConfigurationManager.AppSettings.Get("FilterHeatReleaseRate") = 0) Then
            Filter.HeatReleaseRate = CDbl(ConfigurationManager.AppSettings.Get("FilterHeatReleaseRate"))
            FormView.GridView.Rows(9).Cells(GraphView.ColumnHeader.Filter).Value = Filter.HeatReleaseRate
        End If
        If (Not ConfigurationManager.AppSettings.Get("FilterBurnFraction") = 0) Then
            Filter.BurnFraction = CDbl(ConfigurationManager.AppSettings.Get("FilterBurnFraction"))
            FormView.GridView.Rows(8).Cells(GraphView.ColumnHeader.Filter).Value = Filter.BurnFraction
        End If

        ' Comparing a string with Nothing is also true for an empty string, so a missing or empty
        ' name or unit leaves the grid cell unchanged.
        If (Not ConfigurationManager.AppSettings.Get("NamePressure1") = Nothing) Then
            FormView.GridView.Rows(0).Cells(GraphView.ColumnHeader.Name).Value = ConfigurationManager.AppSettings.Get("NamePressure1")
        End If
        If (Not ConfigurationManager.AppSettings.Get("NamePressure2") = Nothing) Then
            FormView.GridView.Rows(1).Cells(GraphView.ColumnHeader.Name).Value = ConfigurationManager.AppSettings.Get("NamePressure2")
        End If
        If (Not ConfigurationManager.AppSettings.Get("NamePressure3") = Nothing) Then
            FormView.GridView.Rows(2).Cells(GraphView.ColumnHeader.Name).Value = ConfigurationManager.AppSettings.Get("NamePressure3")
        End If
        If (Not ConfigurationManager.AppSettings.Get("UnitPressure1") = Nothing) Then
            FormView.GridView.Rows(0).Cells(GraphView.ColumnHeader.Unit).Value = ConfigurationManager.AppSettings.Get("UnitPressure1")
        End If
        If (Not ConfigurationManager.AppSettings.Get("UnitPressure2") = Nothing) Then
            FormView.GridView.Rows(1).Cells(GraphView.ColumnHeader.Unit).Value = ConfigurationManager.AppSettings.Get("UnitPressure2")
        End If
        If (Not ConfigurationManager.AppSettings.Get("UnitPressure3") = Nothing) Then
            FormView.GridView.Rows(2).Cells(GraphView.ColumnHeader.Unit).Value = ConfigurationManager.AppSettings.Get("UnitPressure3")
        End If
        ' And then fianlly, we need to configure device detection since end user might need to remove or add daq for specific ports. If user plug out the daq and plug in again, we will detect the device number automatically, means it is not fixed and need to be detected by code if user accidentally removed it. 

        If (Not VerifyDaq(DeviceNumber)) Then
            ' Runs only when the configured device number is not an accepted DAQ; it searches the
            ' other device numbers instead.
            IterateDeviceNumber()
        Else
            UpdateToolStripStatusLabel(Status.Ready)
        End If

        ' Set up the initial condition.
        Me.ChartStartCycle = 1

        ' Rows 0 and 5 are always shown; rows 1 and 2 follow the enable flags of pressure sensors
        ' 2 and 3.
        FormView.GridView.Rows(0).Cells(GraphView.ColumnHeader.View).Value = True
        FormView.GridView.Rows(1).Cells(GraphView.ColumnHeader.View).Value = IsPressureSensor2Enabled
        FormView.GridView.Rows(2).Cells(GraphView.ColumnHeader.View).Value = IsPressureSensor3Enabled
        FormView.GridView.Rows(5).Cells(GraphView.ColumnHeader.View).Value = True
        ' These text boxes show the polytropic index and the intake temperature after any setting
        ' overrides.
        FormView.TextBoxPolyIndex.Text = CStr(CombustionData.Np)
        FormView.TextBoxIntakeTemp.Text = CStr(CombustionData.IntakeTemperature)

    End Sub

    ''' <summary>
    ''' Tries device numbers 0 to 10 inclusive and keeps the first one VerifyDaq accepts. If none is
    ''' accepted, DeviceNumber is unchanged and the last device tried stays selected. An exception
    ''' only sets the error status, and the loop continues.
    ''' </summary>
    Private Sub IterateDeviceNumber()
        For i As Integer = 0 To 10 Step 1
            Try
                AnalogInputControl.SelectedDevice = New DeviceInformation(i)
                If (VerifyDaq(i)) Then
                    Me.DeviceNumber = i
                    Exit For
                End If
            Catch ex As Exception
                UpdateToolStripStatusLabel(Status.DaqError)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Selecting the device and updating the status label are side effects of this check. Only a
    ''' description containing "4716" is accepted. If an exception occurs, the method returns False
    ''' without changing the status.
    ''' </summary>
    Public Function VerifyDaq(ByVal deviceNumber As Integer) As Boolean
        Debug.WriteLine("device number to verify: {0}", deviceNumber)
        Try
            AnalogInputControl.SelectedDevice = New DeviceInformation(deviceNumber)
            Debug.WriteLine("selected device: {0}", AnalogInputControl.Device.Description)
            If (AnalogInputControl.Device.Description.Contains("4716")) Then
                UpdateToolStripStatusLabel(Status.Ready)
                Return True
            Else
                UpdateToolStripStatusLabel(Status.DaqError)
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "start and stop analog input"

    Private Sub StartCombustionAnalogInput()
        Dim ret As ErrorCode = ErrorCode.Success

        If (VerifyDaq(DeviceNumber)) Then
            Debug.WriteLine("start daq: {0}", AnalogInputControl.Device.Description)
            Debug.WriteLine("start channel: {0}", StartChannel)

            Try
                With AnalogInputControl
                    .ScanChannel.ChannelStart = StartChannel
                    .ScanChannel.IntervalCount = 1000

                    ' With streaming off, the acquisition collects a fixed number of samples per
                    ' channel rather than running continuously.
                    .Streaming = False

                    ' In time-based mode, an internal clock runs at TimeSampleRate over
                    ' TimeBasedNumberOfChannel channels. In angle mode, an external digital clock
                    ' paces the samples.
                    If IsTimeBased Then
                        .ScanChannel.Samples = TimeSampleSize
                        .ConvertClock.Source = SignalDrop.SigInternalClock
                        .ConvertClock.Rate = TimeSampleRate
                        .ScanChannel.ChannelCount = TimeBasedNumberOfChannel
                    Else
                        ' Enabling sensor 3 always gives four channels, even if sensor 2 is off.
                        ' Otherwise it is three channels with sensor 2, or two channels without
                        ' it.
                        If IsPressureSensor3Enabled Then
                            .ScanChannel.ChannelCount = 4
                        ElseIf IsPressureSensor2Enabled Then
                            .ScanChannel.ChannelCount = 3
                        Else
                            .ScanChannel.ChannelCount = 2
                        End If

                        ' The targeted total is split across the channels. For example, 120000
                        ' with 3 channels gives 40000 per channel, and 100000 with 3 channels
                        ' rounds to 33333.
                        .ScanChannel.Samples = CInt(TargetedNumberOfSample / .ScanChannel.ChannelCount)

                        .ConvertClock.Source = SignalDrop.SigExtDigClock
                        Debug.WriteLine(.ScanChannel.ChannelCount)
                    End If

                    ' latch the number of sample that is going to be used for analog input initialisation.
                    LatchedNumberOfSample = .ScanChannel.Samples

                    ' Every scanned channel, from StartChannel through StartChannel + ChannelCount
                    ' - 1, is set to ±10 V single-ended; for example, start 0 with 4 channels
                    ' configures channels 0 to 3.
                    For i As Integer = StartChannel To StartChannel + .ScanChannel.ChannelCount - 1
                        .Channels(i).ValueRange = ValueRange.V_Neg10To10
                        .Channels(i).SignalType = AiSignalType.SingleEnded
                    Next

                End With
            Catch ex As Exception
                ' Any configuration exception shows its message, and End then terminates the whole
                ' application.
                MessageBox.Show(ex.Message)
                End
            End Try

            ' Start is attempted only after Prepare succeeds, and a failure from either call goes
            ' to HandleError with the error status.
            ret = AnalogInputControl.Prepare()


            If ret = ErrorCode.Success Then
                ret = AnalogInputControl.Start()
                Debug.WriteLine("DAQ started")
            End If


            If ret <> ErrorCode.Success Then

                HandleError(ret)
                Debug.WriteLine("DAQ error")
                UpdateToolStripStatusLabel(Status.DaqError)
            Else
                ' we will draw the chart on the end of background worker
            End If


        Else
            UpdateToolStripStatusLabel(Status.DaqError)

        End If

    End Sub


#End Region

#Region "relevant to daq"
    ''' <summary>
    ''' If a file name is set on openDialog, the selected CSV file is analysed; otherwise the
    ''' captured buffer is used. Both paths replace CombustionData and then refresh the views
    ''' through updateCombustionDataBasedOnUpdatedData.
    ''' </summary>
    Private Sub DataUpdated()
        If openDialog.FileName <> "" Then
            ' Only the first selected file is imported.
            Dim AnalogData As Double() = CombustionData.ImportDataFromCSV(openDialog.FileNames(0))
            If (AnalogData.Count > 0) Then
                ' The column count gives samples per channel; for example, 60000 values over 3
                ' columns gives 20000 per channel.
                Dim totalChannel As Integer = (CombustionData.numberOfColumn)

                ' The import's stroke count, time-base flag and sensor flags are copied before
                ' CombustionData is replaced, so the new object is built with the file's settings.
                Engine.NumberOfStroke = CombustionData.Engine.NumberOfStroke
                IsTimeBased = CombustionData.IsTimeBased
                IsPressureSensor2Enabled = CombustionData.IsPressureSensor2Enabled
                IsPressureSensor3Enabled = CombustionData.IsPressureSensor3Enabled

                ' For some reason, somehow we ended up to provide NumberOfSamplePerChannels as argument in constructor. However, we have defined it as readonly property. Maybe there is odd case that specific combination of files not assigning property properly. I need to further debug this code to identify why it necessary to pass the NumberOfSamplePerChannels again while it has been defined as property within the class.
                CombustionData = New CombustionData(AnalogData, Encoder, Engine, PressureSensor1, PressureSensor2.Value, PressureSensor3.Value, IsPressureSensor2Enabled, IsPressureSensor3Enabled, IsTimeBased, CInt(AnalogData.Count / totalChannel))

                ' When call2x is set, the object is built a second time from the same arguments,
                ' replacing the first one.
                If (call2x) Then
                    CombustionData = New CombustionData(AnalogData, Encoder, Engine, PressureSensor1, PressureSensor2.Value, PressureSensor3.Value, IsPressureSensor2Enabled, IsPressureSensor3Enabled, IsTimeBased, CInt(AnalogData.Count / totalChannel))
                End If

                ' A result with fewer than two cycles is treated as an invalid file, and the same
                ' message is shown as for an empty import.
                If (CombustionData.AllCycles.Count > 1) Then
                    Call updateCombustionDataBasedOnUpdatedData()
                Else
                    MessageBox.Show("Invalid data file, make sure to select raw data file (not the averaged data file) captured by Focus Combustion Analsysis.")
                End If
            Else
                MessageBox.Show("Invalid data file, make sure to select raw data file (not the averaged data file) captured by Focus Combustion Analsysis.")
            End If
        Else

            Debug.WriteLine("channel count: {0} IsTimeBased: {1}", AnalogInputControl.ScanChannel.ChannelCount, IsTimeBased)
            Debug.WriteLine(AnalogInputRawData(0))
            Debug.WriteLine(Encoder.PulsesPerRevolution.ToString())
            Debug.WriteLine(Engine.NumberOfStroke.ToString())
            Debug.WriteLine((P1Z * 1000).ToString())
            Debug.WriteLine(PressureSensor2.HasValue)
            Debug.WriteLine(PressureSensor3.HasValue)
            Debug.WriteLine(IsPressureSensor2Enabled)
            Debug.WriteLine(IsTimeBased)
            Debug.WriteLine(AnalogInputControl.ScanChannel.Samples)

            ' The captured path passes the whole raw buffer, and the per-channel sample count set
            ' at the last start.
            CombustionData = New CombustionData(AnalogInputRawData, Encoder, Engine, PressureSensor1, PressureSensor2.Value, PressureSensor3.Value, IsPressureSensor2Enabled, IsPressureSensor3Enabled, IsTimeBased, AnalogInputControl.ScanChannel.Samples)

            updateCombustionDataBasedOnUpdatedData()

        End If
    End Sub


#End Region

End Class
