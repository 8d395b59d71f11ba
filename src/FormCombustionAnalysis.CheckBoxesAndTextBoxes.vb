' Event handlers for the combustion analysis form turn control input into form state and chart
' redraws. Monitoring, time-based, averaging and auto-save check boxes set flags, and monitoring
' also starts or stops the analog input refresh. The mouse wheel pans the raw-versus-time chart,
' or resizes its window when Ctrl is held. The cycle count, start box and track bar keep the start
' cycle within the recorded cycles and redraw the pressure graphs. Text boxes store the
' description, save path and Pin, and closing the form disposes the analog input control.
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.collections.ObjectModel
Imports Automation.BDaq

Partial Public Class FormCombustionAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves four check boxes and branches on the sender's Name, so a renamed control
    ''' must still match its Case.
    ''' </summary>
    Private Sub CheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBoxMonitoring.CheckStateChanged, CheckBoxTimeBased.CheckStateChanged, CBAvg.CheckStateChanged, CheckBoxAutoSave.CheckStateChanged
        Dim Self As CheckBox = CType(sender, CheckBox)
        Dim state As CheckState = Self.CheckState
        Select Case Self.Name
            Case CheckBoxMonitoring.Name
                If state = CheckState.Checked Then
                    IsMonitoring = True
                    ' Checking starts acquisition, while unchecking only stops the refresh timer.
                    StartCombustionAnalogInput()
                Else
                    IsMonitoring = False
                    TimerCombustionAnalogInputRefresh.Stop()
                End If
            Case CheckBoxTimeBased.Name
                If state = CheckState.Checked Then
                    IsTimeBased = True
                Else
                    IsTimeBased = False
                End If
            Case CBAvg.Name
                If state = CheckState.Checked Then
                    ' With no data yet, the choice is only recorded and nothing is redrawn.
                    If (CombustionData.Count() <> 0) Then
                        If (CombustionData.IsAverageAvailable = True) Then
                            IsAverageSelected = True
                            UpdateGraphData(FormCombustionAnalysis.Graphs.PressureVsCrankAngle)
                            UpdateGraphData(FormCombustionAnalysis.Graphs.PressureVsVolume)
                            UpdateGraphData(FormCombustionAnalysis.Graphs.PressureRiseVsCrankAngle)
                        Else
                            ' Unchecking raises CheckStateChanged again, so the Else branch runs
                            ' and redraws the three graphs with IsAverageSelected False.
                            CBAvg.CheckState = CheckState.Unchecked
                        End If
                    Else
                        IsAverageSelected = True
                    End If
                Else
                    IsAverageSelected = False
                    UpdateGraphData(FormCombustionAnalysis.Graphs.PressureVsCrankAngle)
                    UpdateGraphData(FormCombustionAnalysis.Graphs.PressureVsVolume)
                    UpdateGraphData(FormCombustionAnalysis.Graphs.PressureRiseVsCrankAngle)
                End If
            Case CheckBoxAutoSave.Name
                If state = CheckState.Checked Then
                    IsAutoSave = True
                Else
                    IsAutoSave = False
                End If
        End Select
    End Sub
    Private Sub ChartRawVsTime_Click(sender As Object, e As EventArgs) Handles ChartRawVsTime.Click
        'flush mouse cursor of auto-scroll
        ChartRawVsTime.Focus()
    End Sub
    Private Sub ChartRawVsTime_MouseWheel(sender As Object, e As MouseEventArgs) Handles ChartRawVsTime.MouseWheel
        Debug.WriteLine("mouse wheel event")
        Debug.WriteLine("targeted number of sample: {0}", TargetedNumberOfSample)
        ' The visible window width in samples is taken from the current axis bounds. Pan steps are
        ' a fifth of it, so a 0 to 1000 window moves 200 samples per notch.
        Dim TotalScaleRange As Integer = CInt(ChartRawVsTime.ChartAreas(0).AxisX.Maximum - ChartRawVsTime.ChartAreas(0).AxisX.Minimum)  ''testcode, change the auto scale into fix scale here
        Dim iScaleCount As Integer = 5  'change the dynamic range count
        ScaleChangeStep = TotalScaleRange \ iScaleCount
        With ChartRawVsTime.ChartAreas(0).AxisX
            If e.Delta > 0 Then
                Debug.WriteLine("delta > 0")
                'change range
                If My.Computer.Keyboard.CtrlKeyDown Then
                    'change zoom range
                    If TotalScaleRange - 100 > 50 Then
                        TotalScaleRange = TotalScaleRange - 100
                        .Maximum -= 100
                    End If

                    If (TotalScaleRange / ScaleChangeStep) > 5 Then ScaleChangeStep = TotalScaleRange \ ScaleChangeStep Else ScaleChangeStep = 5 'prevent the navigation is stucked
                Else
                    ' Wheel up pans right. With window 0 to 1000 and step 200, the axis becomes
                    ' 200 to 1200 if 1200 is below the last sample index. Otherwise the window is
                    ' pinned to end at the last sample.
                    If (.Maximum + ScaleChangeStep) < (CombustionData.IndexVoltage.Count - 1) Then


                        Debug.WriteLine("changeStep: {0} scaleRange: {1}", ScaleChangeStep, TotalScaleRange)

                        .Maximum += ScaleChangeStep
                        Debug.WriteLine("new max: {0}", .Maximum)

                        .Minimum = .Maximum - TotalScaleRange
                        Debug.WriteLine("new min: {0}", .Minimum)
                    Else
                        .Maximum = CombustionData.IndexVoltage.Count - 1
                        .Minimum = .Maximum - TotalScaleRange
                    End If
                End If
            Else
                Debug.WriteLine("delta < 0")
                'change range
                If My.Computer.Keyboard.CtrlKeyDown Then
                    ' Ctrl with wheel down widens the window by 100 samples, up to just under
                    ' 10000.
                    If TotalScaleRange + 100 < 10000 Then
                        TotalScaleRange = TotalScaleRange + 100
                        .Maximum += 100
                    End If

                    If (TotalScaleRange / ScaleChangeStep) > 5 Then ScaleChangeStep = TotalScaleRange \ ScaleChangeStep Else ScaleChangeStep = 5 'prevent the navigation is stucked
                Else
                    ' Wheel down pans left. From 200 to 1200 with step 200, 1200 - 200 - 1000 = 0
                    ' is not above zero, so the window snaps to 0 to 1000.
                    If (.Maximum - ScaleChangeStep - TotalScaleRange) > 0 Then
                        .Maximum -= ScaleChangeStep
                        .Minimum = .Maximum - TotalScaleRange
                    Else
                        .Minimum = 0
                        .Maximum = .Minimum + TotalScaleRange
                    End If
                End If
            End If
            ' Pinning to the last sample can push Minimum negative when there are fewer samples
            ' than the window width, so it is clamped here.
            If .Minimum < 0 Then .Minimum = 0
        End With

    End Sub
    Private Sub TextBoxNumberOfCycle_Validated(sender As Object, e As EventArgs) Handles TBNumCyc.Validated
        ' Text that is not numeric is replaced by the current count. Writing the value back shows
        ' the rounded whole number.
        If Not IsNumeric(TBNumCyc.Text) Then TBNumCyc.Text = ChartNumberOfCycle.ToString
        ' CInt rounds fractional input, so "2.6" becomes 3.
        ChartNumberOfCycle = CInt(TBNumCyc.Text)
        TBNumCyc.Text = ChartNumberOfCycle.ToString
        If CombustionData.Count = 0 Then Exit Sub

        Dim max As Integer
        ' The last valid start cycle leaves room for ChartNumberOfCycle cycles. With 100 cycles
        ' and 10 shown it is 90, and a start of 95 is pulled back to 90.
        max = CombustionData.AllCycles.Count - ChartNumberOfCycle

        If CInt(TBStartCyc.Text) > max Then
            TBStartCyc.Text = max.ToString
            ChartStartCycle = max
        End If
        TrackStart.Maximum = max
        UpdateGraphData(FormCombustionAnalysis.Graphs.PressureVsCrankAngle)
        UpdateGraphData(FormCombustionAnalysis.Graphs.PressureVsVolume)
    End Sub

    Private Sub TextBoxStartCycle_Validated(sender As Object, e As EventArgs) Handles TBStartCyc.Validated
        ' Text that is not numeric is replaced by the current start cycle.
        If Not IsNumeric(TBStartCyc.Text) Then TBStartCyc.Text = ChartStartCycle.ToString
        ' Unlike the cycle-count handler, this one does not clamp the start cycle against the
        ' number of recorded cycles.
        ChartStartCycle = CInt(TBStartCyc.Text)
        If CombustionData.Count = 0 Then Exit Sub
        UpdateGraphData(FormCombustionAnalysis.Graphs.PressureVsCrankAngle)
        UpdateGraphData(FormCombustionAnalysis.Graphs.PressureVsVolume)
    End Sub

    Private Sub TrackBarStartCycle_ValueChanged(sender As Object, e As EventArgs) Handles TrackStart.ValueChanged
        ' The text box is updated in code, which does not raise its Validated handler, so the
        ' graphs are redrawn here instead.
        ChartStartCycle = TrackStart.Value
        TBStartCyc.Text = ChartStartCycle.ToString
        If CombustionData.Count = 0 Then Exit Sub
        Dim max As Integer
        max = CombustionData.AllCycles.Count - ChartNumberOfCycle

        If CInt(TBStartCyc.Text) > max Then
            TBStartCyc.Text = max.ToString
            ChartStartCycle = max
        End If
        ' The track bar's range follows the same limit as the cycle-count handler.
        TrackStart.Maximum = max
        UpdateGraphData(FormCombustionAnalysis.Graphs.PressureVsCrankAngle)
        UpdateGraphData(FormCombustionAnalysis.Graphs.PressureVsVolume)
    End Sub

    Private Sub TextBoxDescription_Leave(sender As Object, e As EventArgs) Handles TextBoxTestDescription.Leave
        Dim self As TextBox = CType(sender, TextBox)
        ' The description is only stored when focus leaves the box, not on each keystroke.
        TestDescription = self.Text
    End Sub

    Private Sub TextBoxDescription_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBoxTestDescription.MouseClick
        ' Clicking selects the whole text so it can be overtyped.
        TextBoxTestDescription.SelectAll()
    End Sub

    Private Sub TextBoxSaveDataFilePath_Leave(sender As Object, e As EventArgs) Handles TextBoxSaveDataFilePath.Leave
        Dim path As String = TextBoxSaveDataFilePath.Text
        ' An invalid path keeps the previous SaveDataFilePath and sends focus back, so the user
        ' has to correct it before moving on.
        If IsValidFileNameOrPath(path) = True Then
            SaveDataFilePath = path
            Debug.WriteLine("File path changed:{0}", SaveDataFilePath)
        Else
            TextBoxSaveDataFilePath.Focus()
        End If
    End Sub

    Private Sub CBAutoAlign_CheckedChanged(sender As Object, e As EventArgs) Handles CBAutoAlign.CheckedChanged

    End Sub

    Private Sub FormCombustionAnalysis_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The analog input control is disposed as the form closes, so acquisition resources do not
        ' outlive the window.
        AnalogInputControl.Dispose()
    End Sub


    Private Sub LabelImep_Click(sender As Object, e As EventArgs) Handles LabelImep.Click
        ' Each click flips ShowIndicatedTorque, and the derived values are recomputed only when
        ' data exists.
        ShowIndicatedTorque = Not ShowIndicatedTorque
        If CombustionData.Count <> 0 Then
            updateCombustionDataBasedOnUpdatedData()
        End If
    End Sub

    Private Sub TBPin_TextChanged(sender As Object, e As EventArgs) Handles TBPin.TextChanged
        ' Replacing empty text with "0" raises TextChanged again, and that pass parses "0".
        If TBPin.Text = "" Then TBPin.Text = "0"
        ' Val reads only the leading numeric part, so "12abc" gives 12 and text with no leading
        ' number gives 0.
        Pin = Val(TBPin.Text)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes sure the base form is disposed even if disposing the component list
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
