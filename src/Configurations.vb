''' <summary>
''' A dialog form for editing engine geometry and data-acquisition settings; it reports outcomes
''' through events and leaves the actual work to whoever subscribes. OK and Cancel raise
''' SettingsChanged or Canceled before closing. Open and Save only pick a .bin path, store it in
''' currentConfigurationFilePath and raise an event, so reading and writing the file happen in the
''' listener. While the user edits, the form derives the sample count from cycles, pulses per
''' revolution and stroke selection. It also shows cylinder displacement and compression ratio as
''' tooltips. The DAQ status label is refreshed through FormCombustionAnalysis on load and whenever
''' a device or channel combo box changes.
''' </summary>
Public Class Configurations


    Public Event SettingsChanged()
    Public Event Canceled()
    Public Event OpenConfigurationFile()
    Public Event SaveConfigurationFile()

    Public Property IsSettingsChanged As Boolean = False

    Private currentConfigurationFilePathValue As String

    ''' <summary>
    ''' Setting the path also retitles the form with the bare file name, so choosing "run1.bin"
    ''' shows "Configurations - run1".
    ''' </summary>
    Public Property currentConfigurationFilePath As String
        Get
            Return currentConfigurationFilePathValue
        End Get
        Set(ByVal value As String)
            currentConfigurationFilePathValue = value
            Me.Text = "Configurations - " + System.IO.Path.GetFileNameWithoutExtension(value)
        End Set
    End Property

    Private daqStatusValue As String
    ''' <summary>
    ''' The setter mirrors the value into LabelDAQStatus, so assigning DaqStatus is the only step
    ''' needed to update the display.
    ''' </summary>
    Public Property DaqStatus As String
        Get
            Return daqStatusValue
        End Get
        Set(value As String)
            daqStatusValue = value
            LabelDAQStatus.Text = value
        End Set
    End Property

    ''' <summary>
    ''' These are the only two texts this form assigns to DaqStatus.
    ''' </summary>
    Public DAQNotFound As String = "DAQ not found"
    Public DAQReady As String = "DAQ ready"

    Private Sub PictureBoxEngine_Layout(sender As Object, e As LayoutEventArgs) Handles PictureBoxEngine.Layout
        ' The picture is loaded once; each layout pass would otherwise load another copy.
        If Me.PictureBoxEngine.Image Is Nothing Then Me.PictureBoxEngine.Image = My.Resources.ResourceManager.GetObject("EngineGeometry")
    End Sub

    ''' <summary>
    ''' Both buttons share this handler. Events are raised synchronously before Close, so
    ''' subscribers can still read the form's controls while handling them.
    ''' </summary>
    Private Sub ButtonConfigurations_Click(sender As Object, e As EventArgs) Handles ButtonConfigurationsOk.Click, ButtonConfigurationsCancel.Click
        If sender Is ButtonConfigurationsOk Then
            RaiseEvent SettingsChanged()
        Else
            RaiseEvent Canceled()
        End If
        Me.Close()

    End Sub

    Private Sub FormConfigurations_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Dim sensorTextBox As New List(Of TextBox)
        With sensorTextBox
            .Add(TextBoxBore)
            .Add(TextBoxStroke)
            .Add(TextBoxConnectingRod)
            .Add(TBCV)
            .Add(TBZP1)
            .Add(TextBoxSensitivityPressure1)
            .Add(TextBoxPulsePerRevolution)
            .Add(TBIndex)
            .Add(TextBoxNumberOfSample)
            .Add(TextBoxNumberOfCycle)
        End With


        ' Tooltips are computed from the initial field values before any edits happen.
        updateDisplacementCR()


        ' A device is probed only while the analog input is not yet initialized; otherwise it is
        ' reported ready without checking.
        If FormCombustionAnalysis.AnalogInputControl.Initialized = False Then
            VerifyDaq(ComboBoxDAQDeviceNumberSelection.SelectedIndex)
        Else
            Me.DaqStatus = DAQReady
        End If
    End Sub

    Private Sub BatchAssignValidation(ByRef textBoxes As List(Of TextBox), validationType As Boolean)
        For Each textBoxItem In textBoxes
        Next
    End Sub

    ''' <summary>
    ''' Any exception from the probe is reported the same way as a device that is not found.
    ''' </summary>
    Private Sub VerifyDaq(deviceNumber As Integer)
        Try
            If FormCombustionAnalysis.VerifyDaq(deviceNumber) Then
                Me.DaqStatus = DAQReady
            Else
                Me.DaqStatus = DAQNotFound
            End If
        Catch ex As Exception
            Me.DaqStatus = DAQNotFound
        End Try
    End Sub

    ''' <summary>
    ''' A change of start channel also re-probes, but always with the selected device index.
    ''' </summary>
    Private Sub ComboBoxDAQDeviceNumberSelection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxDAQDeviceNumberSelection.SelectedIndexChanged, ComboBoxStartChannel.SelectedIndexChanged
        Debug.WriteLine("combobox changed??")
        VerifyDaq(ComboBoxDAQDeviceNumberSelection.SelectedIndex)

    End Sub

    Private Sub TextBoxNumberOfCycle_Leave(sender As Object, e As EventArgs) Handles TextBoxNumberOfCycle.Leave
        ' A cycle count that is not a number becomes 1 before the sample count is recomputed from it.
        If Not IsNumeric(TextBoxNumberOfCycle.Text) Then TextBoxNumberOfCycle.Text = "1"
        updateNumberOfSample()
    End Sub

    ''' <summary>
    ''' Non-numeric text and values of zero or below become 1. CInt rounds first, so "0.4" becomes 0
    ''' and is then replaced.
    ''' </summary>
    Private Sub TextBoxPulsePerRevolution_Leave(sender As Object, e As EventArgs) Handles TextBoxPulsePerRevolution.Leave
        If Not IsNumeric(TextBoxPulsePerRevolution.Text) Then
            TextBoxPulsePerRevolution.Text = "1"
        ElseIf Not CInt(TextBoxPulsePerRevolution.Text) > 0 Then
            TextBoxPulsePerRevolution.Text = "1"

        End If
        updateNumberOfSample()
    End Sub

    Private Sub ComboBoxNumberOfStroke_Change(sender As Object, e As EventArgs) Handles ComboBoxNumberOfStroke.SelectedIndexChanged
        updateNumberOfSample()
    End Sub

    ''' <summary>
    ''' Relies on both text boxes holding numbers, which their Leave handlers enforce. It adds one
    ''' cycle and multiplies by the stroke index plus one: 10 cycles, 360 pulses and index 1 give 11
    ''' × 360 × 2 = 7920.
    ''' </summary>
    Private Sub updateNumberOfSample()
        Dim numberOfSample As Integer = (CInt(TextBoxNumberOfCycle.Text) + 1) * CInt(TextBoxPulsePerRevolution.Text) * (ComboBoxNumberOfStroke.SelectedIndex + 1)
        TextBoxNumberOfSample.Text = CStr(numberOfSample)
    End Sub

    ''' <summary>
    ''' The filter restricts the choice to .bin files. Cancelling leaves the path unchanged and
    ''' raises nothing.
    ''' </summary>
    Private Sub ButtonOpen_Click(sender As Object, e As EventArgs) Handles ButtonOpen.Click
        ' Create and setup the datafile dialog
        Dim FileDialog As New OpenFileDialog
        With FileDialog
            .Multiselect = False
            .Filter = "Data File | *.bin"
        End With

        ' Try to open user selected configuration file
        Dim openResult As DialogResult = FileDialog.ShowDialog
        If openResult = DialogResult.OK Then
            currentConfigurationFilePath = FileDialog.FileName
            RaiseEvent OpenConfigurationFile()
        End If
    End Sub

    ''' <summary>
    ''' Only the path is set here; writing the file is left to the SaveConfigurationFile subscriber.
    ''' </summary>
    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        ' Define dialog
        Dim SaveFileDialog As New SaveFileDialog
        With SaveFileDialog
            .Filter = "Data File | *.bin"
        End With

        ' Try to save
        Dim saveResult As DialogResult = SaveFileDialog.ShowDialog
        If saveResult = DialogResult.OK Then
            currentConfigurationFilePath = SaveFileDialog.FileName
            RaiseEvent SaveConfigurationFile()
        End If
    End Sub

    ''' <summary>
    ''' Enabling pressure 3 forces pressure 2 on, but unchecking 3 leaves 2 as it is.
    ''' </summary>
    Private Sub CheckBoxEnablePressure3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxEnablePressure3.CheckedChanged
        If CheckBoxEnablePressure3.CheckState <> CheckState.Unchecked Then _
            CheckBoxEnablePressure2.CheckState = CheckState.Checked
    End Sub

    ''' <summary>
    ''' Bore recomputes on every keystroke, while stroke and chamber volume recompute only when
    ''' focus leaves them.
    ''' </summary>
    Private Sub TextBoxBore_Changed(sender As Object, e As EventArgs) Handles TextBoxBore.TextChanged, TextBoxStroke.Leave, TBCV.Leave
        updateDisplacementCR()
    End Sub

    Private Sub updateDisplacementCR()
        ' If any of the three fields is not numeric, or the chamber volume is zero, the tooltips keep
        ' their previous text.
        If IsNumeric(TextBoxBore.Text) And IsNumeric(TextBoxStroke.Text) And IsNumeric(TBCV.Text) AndAlso CDbl(TBCV.Text) <> 0 Then
            'assume bore/stroke in mm, compression chamber in cc
            Dim displacementVolume As Integer = CInt(3.1415927 * (CDbl(TextBoxBore.Text) ^ 2) * CDbl(TextBoxStroke.Text) / 4000)
            ' The ratio is scaled by 10 and rounded, then divided by 10 for display, which keeps
            ' one decimal. With bore 86 and stroke 86, displacement is π × 7396 × 86 / 4000 ≈
            ' 499.6, giving 500. A chamber of 45 then gives 545 × 10 / 45 ≈ 121.1, which rounds to
            ' 121 and displays as 12.1.
            Dim compressionRatio As Integer = CInt(((displacementVolume + CDbl(TBCV.Text)) * 10) / (CDbl(TBCV.Text)))

            ToolTip1.SetToolTip(TextBoxBore, "Cylinder Displacement :" + CStr(displacementVolume) + " cc")
            ToolTip1.SetToolTip(TextBoxStroke, "Cylinder Displacement :" + CStr(displacementVolume) + " cc")
            ToolTip1.SetToolTip(TBCV, "CompressionRatio :" + CStr(compressionRatio / 10))
        End If

    End Sub

End Class
