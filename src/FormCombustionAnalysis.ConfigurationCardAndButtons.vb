' Connects the main combustion-analysis form to its configuration dialog, the analog-input driver
' events, the split chart panel and the toolbar buttons. Settings flow both ways.
' PopulateFormConfigurations copies the current engine, encoder, sensor and DAQ values into
' FormConfigurations. LoadConfigurationsFromFormConfiguration reads them back, and the dialog's
' events decide whether the result is applied, saved or thrown away. During a capture, DataReady
' hands NumberOfSampleCaptured to the UI thread for the progress display, and Stopped copies the
' driver buffer into AnalogInputRawData before queuing DataUpdated. ChartDidPainted,
' SaveDataFilePath and the CombustionData store are shared between these handlers.
#Region "Imports"

Imports System.IO
Imports Automation.BDaq
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows

#End Region ' Imports

Partial Public Class FormCombustionAnalysis
    Inherits System.Windows.Forms.Form

#Region "Memeber Variables"


    'Graph form variables


    'Data Graph Variable




    'Data Refresh in Timer

#End Region 'Memeber Variables

#Region "Configurations"

    ''' <summary>
    ''' Fills the dialog from the stored settings, scaling by the inverse of
    ''' LoadConfigurationsFromFormConfiguration. Lengths and voltages are multiplied by 1000 and the
    ''' clearance volume by 1,000,000, so a value saved and reloaded comes back in the same stored
    ''' units.
    ''' </summary>
    Private Sub PopulateFormConfigurations()
        With FormConfigurations
            .TextBoxBore.Text = Engine.Bore * 1000
            .TextBoxStroke.Text = Engine.Stroke * 1000
            .TextBoxConnectingRod.Text = Engine.ConnectingRod * 1000
            .TBCV.Text = Engine.ClearanceVolume * 1000000
            .ComboBoxNumberOfStroke.Items.Clear()
            ' The list is rebuilt from the enum names, so list position and enum value match only
            ' while the enum runs 0, 1, 2… in declaration order.
            .ComboBoxNumberOfStroke.Items.AddRange([Enum].GetNames(GetType(Engine.StrokeNumber)))
            .ComboBoxNumberOfStroke.SelectedIndex = Engine.NumberOfStroke
            .TextBoxPulsePerRevolution.Text = Encoder.PulsesPerRevolution

            .TBIndex.Text = Encoder.CrankAngleOfIndexPulse

            .TextBoxPulsesWithinIndexPulse.Text = Encoder.PulsesWithinIndexPulse
            .ComboBoxMvPerUnitPressure1.Items.Clear()
            .ComboBoxMvPerUnitPressure1.Items.AddRange([Enum].GetNames(GetType(AnalogSensor.SensitivityUnit)))
            .ComboBoxMvPerUnitPressure1.SelectedIndex = PressureSensor1.UnitOfSensitivity
            .TextBoxIdentifierPressure1.Text = PressureSensor1.Identifier

            .TBZP1.Text = P1Z * 1000

            .TBTresh.Text = Pthres.ToString

            .TextBoxSensitivityPressure1.Text = PressureSensor1.Sensitivity * 1000
            .ComboBoxMvPerUnitPressure2.Items.Clear()
            .ComboBoxMvPerUnitPressure2.Items.AddRange([Enum].GetNames(GetType(AnalogSensor.SensitivityUnit)))

            ' PressureSensor2 is a nullable value read through .Value. When it is absent,
            ' placeholder text is shown instead, and that text is read back only if the user ticks
            ' the enable box.
            If PressureSensor2 IsNot Nothing Then
                .TextBoxIdentifierPressure2.Text = PressureSensor2.Value.Identifier
                .TextBoxZeroVoltagePressure2.Text = PressureSensor2.Value.ZeroVoltage * 1000
                .TextBoxSensitivityPressure2.Text = PressureSensor2.Value.Sensitivity * 1000
                If IsPressureSensor2Enabled Then
                    .CheckBoxEnablePressure2.CheckState = CheckState.Checked
                Else
                    .CheckBoxEnablePressure2.CheckState = CheckState.Unchecked
                End If
                .ComboBoxMvPerUnitPressure2.SelectedIndex = PressureSensor2.Value.UnitOfSensitivity
            Else
                .TextBoxIdentifierPressure2.Text = "None"
                .TextBoxZeroVoltagePressure2.Text = "0"
                .TextBoxSensitivityPressure2.Text = "0"
                .CheckBoxEnablePressure2.CheckState = CheckState.Unchecked
                .ComboBoxMvPerUnitPressure2.SelectedIndex = 0
            End If

            .ComboBoxMvPerUnitPressure3.Items.Clear()
            .ComboBoxMvPerUnitPressure3.Items.AddRange([Enum].GetNames(GetType(AnalogSensor.SensitivityUnit)))

            If PressureSensor3 IsNot Nothing Then
                .TextBoxIdentifierPressure3.Text = PressureSensor3.Value.Identifier
                .TextBoxZeroVoltagePressure3.Text = PressureSensor3.Value.ZeroVoltage * 1000
                .TextBoxSensitivityPressure3.Text = PressureSensor3.Value.Sensitivity * 1000
                If IsPressureSensor3Enabled Then
                    .CheckBoxEnablePressure3.CheckState = CheckState.Checked
                Else
                    .CheckBoxEnablePressure3.CheckState = CheckState.Unchecked
                End If
                .ComboBoxMvPerUnitPressure3.SelectedIndex = PressureSensor3.Value.UnitOfSensitivity
            Else
                .TextBoxIdentifierPressure3.Text = "None"
                .TextBoxZeroVoltagePressure3.Text = "0"
                .TextBoxSensitivityPressure3.Text = "0"
                .CheckBoxEnablePressure3.CheckState = CheckState.Unchecked
                .ComboBoxMvPerUnitPressure3.SelectedIndex = 0
            End If
            .TextBoxNumberOfSample.Text = TargetedNumberOfSample
            ' Cycle count is derived as samples / pulses per revolution / (stroke index + 1) - 1.
            ' For example, 36000 samples at 360 pulses with stroke index 1 gives 36000 / 360 / 2 -
            ' 1 = 49. Uneven inputs show a decimal, because "/" yields Double.
            .TextBoxNumberOfCycle.Text = TargetedNumberOfSample / Encoder.PulsesPerRevolution / (Engine.NumberOfStroke + 1) - 1

            ' The device and channel are selected by index here but read back from the combo text.
            ' The two agree only while the lists hold the numbers 0, 1, 2… in order.
            .ComboBoxDAQDeviceNumberSelection.SelectedIndex = DeviceNumber
            .ComboBoxStartChannel.SelectedIndex = StartChannel
            .TextBoxSampleRate.Text = TimeSampleRate
            .TextBoxSampleSize.Text = TimeSampleSize
            .TextBoxMonitorInterval.Text = MonitorInterval

            ' These fields hold CheckState values (see the end of
            ' LoadConfigurationsFromFormConfiguration), so they assign straight across.
            .CheckBoxAutoIndex.CheckState = AutoIndexAngle
            .CheckBoxAutoPPR.CheckState = AutoPPRDetect
            .CheckBoxAutoZeroV.CheckState = AutoZeroVoltage

            .TBZP1.Text = P1Z * 1000

        End With

    End Sub

    ''' <summary>
    ''' Applies the dialog's settings and then persists them. The fields must be loaded first so
    ''' that SerializeSettingsFiles writes the new values. The pointer file keeps one line naming
    ''' the active configuration file. ApplicationSettingsFilePath is updated so that a later Cancel
    ''' reloads this file. A conversion error in the load escapes before anything is written.
    ''' </summary>
    Private Sub FormConfigurations_SettingsChanged() Handles FormConfigurations.SettingsChanged


        Debug.WriteLine("setting changed event handle")

        LoadConfigurationsFromFormConfiguration()

        If File.Exists(CurrentConfigurationFilePath) Then
            File.Delete(CurrentConfigurationFilePath)
        End If

        Using sw As StreamWriter = File.CreateText(CurrentConfigurationFilePath)
            sw.WriteLine(FormConfigurations.currentConfigurationFilePath)
        End Using

        ApplicationSettingsFilePath = FormConfigurations.currentConfigurationFilePath
        SerializeSettingsFiles(ApplicationSettingsFilePath)

        IsAverageSelected = False

        Try

            Debug.WriteLine("CombustionData count:{0}", CombustionData.Count)

            ' Redraws only when data exists and all three auto options are Checked. Any exception
            ' from the redraw is logged and dropped, so the average checkbox below is still
            ' cleared.
            If CombustionData.Count <> 0 And AutoPPRDetect = CheckState.Checked And AutoIndexAngle = CheckState.Checked And AutoZeroVoltage = CheckState.Checked Then
                DataUpdated()
            End If
        Catch
            Debug.WriteLine("error")

        End Try
        CBAvg.CheckState = CheckState.Unchecked
    End Sub

    ''' <summary>
    ''' Reads every dialog field into the live settings. Values are divided by 1000 (or 1,000,000
    ''' for clearance volume) to undo the display scaling. CType and CInt raise an exception on
    ''' blank or non-numeric text, and there is no Catch here, so the caller sees the failure.
    ''' Fields assigned before the bad one keep their new values.
    ''' </summary>
    Private Sub LoadConfigurationsFromFormConfiguration()

        With Encoder
            .CrankAngleOfIndexPulse = CType(FormConfigurations.TBIndex.Text, Double)
            .PulsesPerRevolution = CInt(FormConfigurations.TextBoxPulsePerRevolution.Text)
            .PulsesWithinIndexPulse = CInt(FormConfigurations.TextBoxPulsesWithinIndexPulse.Text)
        End With

        With Engine
            .Bore = CType(FormConfigurations.TextBoxBore.Text, Double) / 1000
            .ClearanceVolume = CType(FormConfigurations.TBCV.Text, Double) / 1000000
            .ConnectingRod = CType(FormConfigurations.TextBoxConnectingRod.Text, Double) / 1000
            .NumberOfStroke = FormConfigurations.ComboBoxNumberOfStroke.SelectedIndex
            .Stroke = CType(FormConfigurations.TextBoxStroke.Text, Double) / 1000
        End With

        With PressureSensor1
            .Identifier = FormConfigurations.TextBoxIdentifierPressure1.Text
            .UnitOfSensitivity = FormConfigurations.ComboBoxMvPerUnitPressure1.SelectedIndex
            .Sensitivity = CType(FormConfigurations.TextBoxSensitivityPressure1.Text, Double) / 1000
            .ZeroVoltage = CType(FormConfigurations.TBZP1.Text, Double) / 1000
            ' P1Z mirrors the sensor's ZeroVoltage, so both carry the same scaled value.
            P1Z = CType(FormConfigurations.TBZP1.Text, Double) / 1000
            Pthres = CInt(FormConfigurations.TBTresh.Text)
            ' The threshold must lie within 0 to 100. For example, an entry of 150 or -5 is
            ' replaced by 25.
            If Pthres < 0 Or Pthres > 100 Then
                Pthres = 25
            End If
        End With

        If FormConfigurations.CheckBoxEnablePressure2.CheckState = CheckState.Checked Then
            IsPressureSensor2Enabled = True
        Else
            IsPressureSensor2Enabled = False
        End If


        ' When the box is unchecked, PressureSensor2 keeps its previous value rather than being
        ' cleared. The dialog therefore shows the old sensor the next time it opens.
        If IsPressureSensor2Enabled Then
            Dim sensor2 As New AnalogSensor
            With sensor2
                .Identifier = FormConfigurations.TextBoxIdentifierPressure2.Text
                .UnitOfSensitivity = FormConfigurations.ComboBoxMvPerUnitPressure2.SelectedIndex
                .Sensitivity = CType(FormConfigurations.TextBoxSensitivityPressure2.Text, Double) / 1000
                .ZeroVoltage = CType(FormConfigurations.TextBoxZeroVoltagePressure2.Text, Double) / 1000
            End With
            PressureSensor2 = sensor2
        End If

        If FormConfigurations.CheckBoxEnablePressure3.CheckState = CheckState.Checked Then
            IsPressureSensor3Enabled = True
        Else
            IsPressureSensor3Enabled = False
        End If

        If IsPressureSensor3Enabled Then
            Dim sensor3 As New AnalogSensor
            With sensor3
                .Identifier = FormConfigurations.TextBoxIdentifierPressure3.Text
                .UnitOfSensitivity = FormConfigurations.ComboBoxMvPerUnitPressure3.SelectedIndex
                .Sensitivity = CType(FormConfigurations.TextBoxSensitivityPressure3.Text, Double) / 1000
                .ZeroVoltage = CType(FormConfigurations.TextBoxZeroVoltagePressure3.Text, Double) / 1000
            End With
            PressureSensor3 = sensor3
        End If

        ' TargetedNumberOfSample feeds the cycle count shown by PopulateFormConfigurations.
        TargetedNumberOfSample = CInt(FormConfigurations.TextBoxNumberOfSample.Text)
        DeviceNumber = CInt(FormConfigurations.ComboBoxDAQDeviceNumberSelection.Text)
        StartChannel = CInt(FormConfigurations.ComboBoxStartChannel.Text)

        TimeSampleRate = CInt(FormConfigurations.TextBoxSampleRate.Text)
        TimeSampleSize = CInt(FormConfigurations.TextBoxSampleSize.Text)
        MonitorInterval = CInt(FormConfigurations.TextBoxMonitorInterval.Text)

        AutoIndexAngle = FormConfigurations.CheckBoxAutoIndex.CheckState
        AutoPPRDetect = FormConfigurations.CheckBoxAutoPPR.CheckState
        AutoZeroVoltage = FormConfigurations.CheckBoxAutoZeroV.CheckState

    End Sub

    ''' <summary>
    ''' Loads the chosen file into the live settings, then refreshes the dialog so it shows what was
    ''' just loaded.
    ''' </summary>
    Private Sub FormConfigurations_OpenConfigurationFile() Handles FormConfigurations.OpenConfigurationFile
        LoadSavedConfiguration(FormConfigurations.currentConfigurationFilePath)
        PopulateFormConfigurations()
    End Sub

    ''' <summary>
    ''' Writes the dialog's values to the dialog's own path. It does not touch
    ''' ApplicationSettingsFilePath or the pointer file, so the active configuration stays the same.
    ''' </summary>
    Private Sub FormConfigurations_SaveConfigurationFile() Handles FormConfigurations.SaveConfigurationFile
        LoadConfigurationsFromFormConfiguration()
        SerializeSettingsFiles(FormConfigurations.currentConfigurationFilePath)
    End Sub

    ''' <summary>
    ''' Reloads the active settings file, discarding anything an Open or Save applied to the live
    ''' settings during this dialog session.
    ''' </summary>
    Private Sub FormConfigurations_Cancel() Handles FormConfigurations.Canceled
        LoadSavedConfiguration(ApplicationSettingsFilePath)
    End Sub
#End Region 'Configurations

#Region "Data Acquision"
    ''' <summary>
    ''' Runs on the driver's thread. GetData copies e.Count values, so AnalogInputRawData must hold
    ''' at least that many. Any exception here is swallowed. The status label is set on the UI
    ''' thread.
    ''' </summary>
    Private Sub CombustionAnalogInput_Stopped(ByVal sender As Object, ByVal e As BfdAiEventArgs)
        Try

            Debug.WriteLine("DAQ stopped")

            Debug.WriteLine("just before getting all data")

            Debug.WriteLine("Buffer capacity:{0}", AnalogInputControl.BufferCapacity)
            Debug.WriteLine("raw array capacity:{0}", AnalogInputRawData.Length)

            ' GetData copies e.Count values from the driver buffer. On failure the method returns
            ' early, which skips the Ready status update after the Try.
            Dim resultCode As ErrorCode = AnalogInputControl.GetData(e.Count, AnalogInputRawData)
            If resultCode <> ErrorCode.Success Then
                HandleError(resultCode)
                Return
            End If

            ' Reset restores the open dialog's defaults, including its chosen file names, before
            ' the new capture is drawn.
            openDialog.Reset()

            ' BeginInvoke queues the redraw on the UI thread without making the driver thread wait
            ' for it.
            BeginInvoke(Sub() DataUpdated())
        Catch ex As Exception

        End Try

        BeginInvoke(Sub() UpdateToolStripStatusLabel(Status.Ready))

    End Sub

    ''' <summary>
    ''' Stores the count and offset in fields, then blocks the driver thread with Invoke until the
    ''' progress display has read them. The update happens only when the event arrives off the UI
    ''' thread.
    ''' </summary>
    Private Sub CombustionAnalogInput_DataReady(ByVal sender As Object, ByVal e As BfdAiEventArgs)

        NumberOfSampleCaptured = e.Count
        offset = e.Offset

        If InvokeRequired Then
            Try
                If InvokeRequired Then
                    Invoke(New DataUpdatedDelegate(AddressOf Me.CombustionAnalogInputProgressUpdate))
                End If
            Catch ex As Exception
                Debug.WriteLine("Error catched: {0}", ex.Data)
            End Try
        End If

    End Sub

    Private Sub CombustionAnalogInput_PropertyChanged(ByVal sender As Object, ByVal e As DeviceEventArgs)

        Debug.WriteLine("Buffer capacity:{0}", AnalogInputControl.BufferCapacity)

        Debug.WriteLine("AnalogInputControl property changed: {0}", e.ToString)
        ' Buffer capacity is logged before and after UpdateProperties, so any change it causes
        ' shows in the debug output.
        AnalogInputControl.UpdateProperties()

        Debug.WriteLine("Buffer capacity:{0}", AnalogInputControl.BufferCapacity)

    End Sub

    Private Sub AnalogInputControl_Reconnected(ByVal sender As Object, ByVal e As DeviceEventArgs)

        Debug.WriteLine("daq reconnected")

        UpdateToolStripStatusLabel(Status.Ready)
        ' The dialog's DAQ indicator is updated only while the dialog is open.
        ' PopulateFormConfigurations does not set it.
        If FormConfigurations.Visible Then
            FormConfigurations.DaqStatus = FormConfigurations.DAQReady
        End If
    End Sub

    Private Sub AnalogInputControl_Removed(ByVal sender As Object, ByVal e As DeviceEventArgs)

        Debug.WriteLine("daq removed")

        UpdateToolStripStatusLabel(Status.DaqError)
        ' Same as the reconnect case, with the not-found status.
        If FormConfigurations.Visible Then
            FormConfigurations.DaqStatus = FormConfigurations.DAQNotFound
        End If
    End Sub

    Private Sub CombustionAnalogInputProgressUpdate()

        With ToolStripProgressBarProgress
            .Text = "Data capture in progress"
            ' NumberOfSampleCaptured counts values across all channels, while
            ' LatchedNumberOfSample is per channel. For example, 54000 values over 3 channels
            ' against 36000 gives 54000 / 36000 / 3 * 100 = 50. The bar hides only at exactly 100.
            .Value = NumberOfSampleCaptured / LatchedNumberOfSample / AnalogInputControl.ScanChannel.ChannelCount * 100
            If .Value = 100 Then
                .Visible = False
            Else
                .Visible = True
            End If
        End With

        ' Per-channel samples are rounded down to thousands. For example, 55500 values over 3
        ' channels gives 18500, shown as "18000 / " followed by the target.
        Dim statusLabel As String = Math.Floor(NumberOfSampleCaptured / AnalogInputControl.ScanChannel.ChannelCount / 1000) * 1000 _
        & " / " _
        & AnalogInputControl.ScanChannel.Samples

        ToolStripStatusLabelStatus.Text = statusLabel

    End Sub

    Private Sub UpdateToolStripStatusLabel(ByVal currentStatus As Status)

        Dim statusText As String

        ' Any Status without a case clears the label.
        Select Case currentStatus
            Case Status.Ready
                statusText = "Ready"
            Case Status.DaqError
                statusText = "DAQ error"
            Case Status.UpdatingGraph
                statusText = "Updating graph"
            Case Status.CapturingData
                statusText = "Capturing data"
            Case Else
                statusText = ""
        End Select

        ToolStripStatusLabelStatus.Text = statusText

    End Sub

    ''' <summary>
    ''' Accepts only names that start with a letter, then ":\", and contain no "?" or invalid path
    ''' characters. For example, "C:\data.csv" passes, while "data.csv" and "\\server\x" fail
    ''' because ":\" is not at position 2.
    ''' </summary>
    Public Function IsValidFileNameOrPath(ByVal name As String) As Boolean
        ' Determines if the name Is Null.
        If (name Is Nothing) Or (name = "") Then
            ' This Is an invalid name.
            Return False
        End If
        ' Determines If there are bad characters in the name. 
        For Each badChar As Char In System.IO.Path.GetInvalidPathChars
            ' InStr is 1-based and returns 0 when the character is not found, so any positive
            ' result means the character is present.
            If InStr(name, badChar) > 0 Then
                ' This name has a bad character.
                Return False
            End If
        Next
        ' determines if file start with drive letter, colon and back slash
        If InStr(name, "?") > 0 _
            Or InStr(name, ":\") <> 2 _
            Or Not Char.IsLetter(name.Chars(0)) Then
            Return False
        End If

        ' The name Is valid.
        Return True
    End Function

#End Region 'Data Acquisition

#Region "Chart"
    ''' <summary>
    ''' ChartDidPainted tells ButtonRunOnce_Click that the charts have drawn at least once, so
    ''' capture can start directly.
    ''' </summary>
    Private Sub Charts_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChartRawVsTime.Paint, ChartPressureVsCrankAngle.Paint
        Debug.WriteLine("painted")
        ChartDidPainted = True
    End Sub
#End Region 'Chart/Graph

#Region "spliter tween"


    ''' <summary>
    ''' With the splitter more than 50 px above the bottom, a double-click collapses the lower
    ''' panel. Within 20 px of the bottom, it expands the panel and redraws the raw chart. For
    ''' example, at height 600: 500 collapses, 590 expands, and 560 does nothing.
    ''' </summary>
    Private Sub SplitContainerUpDown_DoubleClick(ByVal container As SplitContainer, ByVal e As System.EventArgs) Handles SplitContainerUpDown.DoubleClick
        If container.SplitterDistance < container.Height - 50 Then
            showSplitPanel2(container, False)
            IsRawVsTimeChartVisible = False
        ElseIf container.SplitterDistance > container.Height - 20 Then
            showSplitPanel2(container, True)
            IsRawVsTimeChartVisible = True
            UpdateGraphData(Graphs.RawVsTime)
        End If

    End Sub

    ''' <summary>
    ''' SplitterWidth serves as the panel state: 9 means collapsed and 4 means shown (set in
    ''' showSplitPanel2). A collapsed panel dragged above height - 13 expands. A shown panel dragged
    ''' below four fifths of the height (480 at height 600) collapses.
    ''' </summary>
    Private Sub SplitContainerUpDown_SplitterMoved(ByVal container As SplitContainer, ByVal e As SplitterEventArgs) Handles SplitContainerUpDown.SplitterMoved
        If Not Visible Then
            Return
        End If

        If e.Y < container.Height - 13 And container.SplitterWidth > 5 Then
            showSplitPanel2(container, True)
        ElseIf e.Y > CInt(container.Height * 4 / 5) And container.SplitterWidth < 5 Then
            showSplitPanel2(container, False)
        End If
    End Sub

    ''' <summary>
    ''' Moves the splitter in steps, with Update repainting after each move. Showing steps by a
    ''' third of the starting distance down to two thirds of the height. Hiding steps by half of it
    ''' up to height - 13. For example, at height 900 a splitter at 887 steps 296, overshoots 600,
    ''' and is set to 600 in one move.
    ''' </summary>
    Private Sub showSplitPanel2(ByRef container As SplitContainer, ByVal showPanel As Boolean)

        If showPanel Then
            container.SplitterWidth = 4
            Dim offset As Integer = CInt(container.SplitterDistance / 3)
            Dim maxSplitDistance As Integer = CInt(container.Height * 2 / 3)

            While container.SplitterDistance > maxSplitDistance
                If container.SplitterDistance - offset > maxSplitDistance Then
                    container.SplitterDistance -= offset
                Else
                    container.SplitterDistance = maxSplitDistance
                End If
                Update()
            End While

        Else
            container.SplitterWidth = 9
            Dim verticleoffset As Integer = CInt(container.SplitterDistance / 2)
            Dim minSplitDistance As Integer = container.Height - 13
            While container.SplitterDistance < minSplitDistance

                If container.SplitterDistance + verticleoffset < minSplitDistance Then
                    container.SplitterDistance += verticleoffset
                Else
                    container.SplitterDistance = minSplitDistance
                End If

                Update()
            End While
        End If

        Debug.WriteLine("is panel 2 visible: {0}", container.Panel2.Visible)
    End Sub


#End Region

#Region "UI"

    Private Sub ButtonRunOnce_Click(sender As System.Object, e As System.EventArgs) Handles ButtonRunOnce.Click

        LabelFile.Text = "IMPORT/EXPORT DATA"

        ' Capture starts only when the driver is idle. Before the charts have first painted,
        ' TimerCombustionAnalogInputRefresh is started instead of the capture.
        If AnalogInputControl.State <> ControlState.Running Then
            If ChartDidPainted Then
                StartCombustionAnalogInput()
            Else
                TimerCombustionAnalogInputRefresh.Start()
                Debug.WriteLine("timer started")
            End If
        End If

    End Sub


    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        ' Monitoring is unchecked before the driver stops, and the progress bar is hidden because
        ' no further progress updates will clear it.
        CheckBoxMonitoring.CheckState = CheckState.Unchecked
        AnalogInputControl.Stop()
        Me.ToolStripProgressBarProgress.Visible = False
    End Sub

    Private Sub ButtonConfiguration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonConfiguration.Click
        ' Pointing the dialog at the active settings file makes that file the default target for
        ' its save and open actions. The dialog is filled before ShowDialog, because the call is
        ' modal.
        FormConfigurations.currentConfigurationFilePath = ApplicationSettingsFilePath
        PopulateFormConfigurations()
        FormConfigurations.ShowDialog()
    End Sub

    Private Sub ButtonView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonView.Click
        ' The view list is built once, on first use, when the grid has no columns yet.
        If FormView.GridView.Columns.Count < 1 Then
            FormView.PopulateList()
        End If

        If FormView.Visible = False Then
            FormView.ShowDialog()
        End If

    End Sub

    Private Sub ButtonRefreshGraph_Click(sender As System.Object, e As System.EventArgs) Handles ButtonRefreshGraph.Click
        RefreshGraph()
    End Sub

    ''' <summary>
    ''' Also handles FormView.ViewHasChanged. The redraw is skipped when nothing has been captured,
    ''' but the axis titles are cleared either way.
    ''' </summary>
    Private Sub RefreshGraph() Handles FormView.ViewHasChanged
        If CombustionData.Count <> 0 Then
            DataUpdated()
        End If
        PressureVsCrankAngleChart.Y1axisTitle("")
        PressureVsCrankAngleChart.Y2axisTitle("")

    End Sub

    ''' <summary>
    ''' Applies a filter factor strictly between 0 and 1 to the data column named in the row's
    ''' Formula cell. For example, 0.3 on the Pressure2 row sets Filter.Pressure2 to 0.3. A value of
    ''' 1, an unmatched row or unparseable text resets the cell to 0.
    ''' </summary>
    Private Sub ViewSettingChange(ByVal row As Integer, ByVal column As Integer) Handles FormView.FilterValueChanged
        Try
            With FormView.GridView.Rows.Item(row)
                Dim filterValue As Double = CType(.Cells(column).Value(), Double)

                If filterValue > 0 And filterValue < 1 Then
                    If .Cells(GraphView.ColumnHeader.Formula).Value = CombustionData.DataColumn.Pressure1 Then
                        Filter.Pressure1 = filterValue
                    ElseIf .Cells(GraphView.ColumnHeader.Formula).Value = CombustionData.DataColumn.Pressure2 Then
                        Filter.Pressure2 = filterValue
                    ElseIf .Cells(GraphView.ColumnHeader.Formula).Value = CombustionData.DataColumn.Pressure3 Then
                        Filter.Pressure3 = filterValue
                    ElseIf .Cells(GraphView.ColumnHeader.Formula).Value = CombustionData.DataColumn.CombustionTemperature Then
                        Filter.CombustionTemperature = filterValue
                    ElseIf .Cells(GraphView.ColumnHeader.Formula).Value = CombustionData.DataColumn.PressureRise Then
                        Filter.PressureRise = filterValue
                    ElseIf .Cells(GraphView.ColumnHeader.Formula).Value = CombustionData.DataColumn.RateOfPressureRise Then
                        Filter.RateOfPressureRise = filterValue
                    ElseIf .Cells(GraphView.ColumnHeader.Formula).Value = CombustionData.DataColumn.HeatReleaseRate Then
                        Filter.HeatReleaseRate = filterValue
                    ElseIf .Cells(GraphView.ColumnHeader.Formula).Value = CombustionData.DataColumn.BurnFraction Then
                        Filter.BurnFraction = filterValue
                    Else
                        FormView.GridView.Rows.Item(row).Cells(column).Value = 0.0
                    End If
                Else
                    FormView.GridView.Rows.Item(row).Cells(column).Value = 0.0
                End If

            End With

        Catch
            FormView.GridView.Rows.Item(row).Cells(column).Value = 0.0
        End Try

    End Sub

    Private Sub ButtonOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpenFile.Click

        With openDialog

            Debug.WriteLine("select file")
            ' Reset clears any earlier selection so the checks below see only this pick. Only the
            ' first selected file is checked and shown.
            .Reset()
            Dim result = .ShowDialog()
            Debug.WriteLine("result: {0}", result)
            If result = Windows.Forms.DialogResult.OK Then

                Debug.WriteLine("imported data filePath: {0}", .FileNames(0))

                If File.Exists(.FileNames(0)) Then

                    DataUpdated()

                    LabelFile.Text = "DATA: " & .FileNames(0)

                End If

            End If

        End With
    End Sub

    Private Sub ButtonAnalysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnalysis.Click
        ' Passes the pressure-rise and crank-angle columns for the first two cycles, starting at
        ' cycle 0, to the pressure-rise graph.
        pressureRiseGraphForm.updateGraph(CombustionData.DataColumnInRange(CombustionData.DataColumn.PressureRise, New CombustionData.CycleRange With {.Start = 0, .NumberOfCycle = 2}), CombustionData.DataColumnInRange(CombustionData.DataColumn.CrankAngle, New CombustionData.CycleRange With {.Start = 0, .NumberOfCycle = 2}))
    End Sub

    Private Sub ButtonPV_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPV.Click
        ' Same two-cycle range, pairing Pressure1 with Volume and labelling the axis in cubic
        ' metres.
        pressureVsVolumeGraphForm.updateGraph(CombustionData.DataColumnInRange(CombustionData.DataColumn.Pressure1, New CombustionData.CycleRange With {.Start = 0, .NumberOfCycle = 2}), CombustionData.DataColumnInRange(CombustionData.DataColumn.Volume, New CombustionData.CycleRange With {.Start = 0, .NumberOfCycle = 2}), "Volume, m3")
    End Sub

    Private Sub ButtonSelectFileAndSave_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSelectFileAndSave.Click
        Dim dialog As New SaveFileDialog
        With dialog

            .OverwritePrompt = True
            ' The default name is a timestamp: two-digit year, month and day, then an underscore
            ' and 24-hour time.
            .FileName = Now.ToString("yyMMdd_HHmmss")
            .DefaultExt = "csv"
            .Filter = "CSV|*.csv"
            .Title = "Save data into file"
            Dim result = .ShowDialog
            If result = Windows.Forms.DialogResult.OK Then
                TextBoxSaveDataFilePath.Text = dialog.FileName
                ' The chosen path is kept so that ButtonSaveData_Click can export again without
                ' asking.
                SaveDataFilePath = dialog.FileName
                CombustionData.ExportDataToCSV(SaveDataFilePath, TestDescription)
            End If

        End With
    End Sub

    Private Sub ButtonSaveData_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSave.Click

        ' A path must first be chosen through ButtonSelectFileAndSave_Click. Until then, only a
        ' message is shown.
        If SaveDataFilePath = "" Then
            MessageBox.Show("Please select file location before saving data")
        Else
            CombustionData.ExportDataToCSV(SaveDataFilePath, TestDescription)
        End If
    End Sub

#End Region 'UI

#Region "Form Controls"

#End Region

End Class
