<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Configurations
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ButtonConfigurationsOk = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBoxEngine = New System.Windows.Forms.GroupBox()
        Me.ComboBoxNumberOfStroke = New System.Windows.Forms.ComboBox()
        Me.LabelNumberOfStroke = New System.Windows.Forms.Label()
        Me.TBCV = New System.Windows.Forms.TextBox()
        Me.TextBoxConnectingRod = New System.Windows.Forms.TextBox()
        Me.TextBoxStroke = New System.Windows.Forms.TextBox()
        Me.TextBoxBore = New System.Windows.Forms.TextBox()
        Me.LabelClearanceVolulmeUnit = New System.Windows.Forms.Label()
        Me.LabelClearanceVolume = New System.Windows.Forms.Label()
        Me.LabelConnectingRodUnit = New System.Windows.Forms.Label()
        Me.LabelConnectingRod = New System.Windows.Forms.Label()
        Me.LabelStrokeUnit = New System.Windows.Forms.Label()
        Me.LabelStroke = New System.Windows.Forms.Label()
        Me.LabelBoreUnit = New System.Windows.Forms.Label()
        Me.LabelBore = New System.Windows.Forms.Label()
        Me.ButtonOpen = New System.Windows.Forms.Button()
        Me.GroupBoxEncoder = New System.Windows.Forms.GroupBox()
        Me.CheckBoxAutoPPR = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAutoIndex = New System.Windows.Forms.CheckBox()
        Me.TextBoxPulsesWithinIndexPulse = New System.Windows.Forms.TextBox()
        Me.TBIndex = New System.Windows.Forms.TextBox()
        Me.TextBoxPulsePerRevolution = New System.Windows.Forms.TextBox()
        Me.LabelPulsesWithinIndexPulse = New System.Windows.Forms.Label()
        Me.LabelCrankAngleOfIndexPulseUnit = New System.Windows.Forms.Label()
        Me.LabelCrankAngleOfIndexPulse = New System.Windows.Forms.Label()
        Me.LabelPulsePerRevolutionUnit = New System.Windows.Forms.Label()
        Me.LabelPulsePerRevolution = New System.Windows.Forms.Label()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.PictureBoxEngine = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxMonitorInterval = New System.Windows.Forms.TextBox()
        Me.TextBoxSampleSize = New System.Windows.Forms.TextBox()
        Me.TextBoxSampleRate = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBoxSensor = New System.Windows.Forms.GroupBox()
        Me.TBTresh = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CheckBoxAutoZeroV = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEnablePressure3 = New System.Windows.Forms.CheckBox()
        Me.TextBoxIdentifierPressure3 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CheckBoxEnablePressure2 = New System.Windows.Forms.CheckBox()
        Me.ComboBoxMvPerUnitPressure3 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxMvPerUnitPressure2 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxMvPerUnitPressure1 = New System.Windows.Forms.ComboBox()
        Me.TextBoxSensitivityPressure3 = New System.Windows.Forms.TextBox()
        Me.TextBoxZeroVoltagePressure3 = New System.Windows.Forms.TextBox()
        Me.TextBoxSensitivityPressure2 = New System.Windows.Forms.TextBox()
        Me.TextBoxZeroVoltagePressure2 = New System.Windows.Forms.TextBox()
        Me.TextBoxSensitivityPressure1 = New System.Windows.Forms.TextBox()
        Me.TextBoxIdentifierPressure2 = New System.Windows.Forms.TextBox()
        Me.TBZP1 = New System.Windows.Forms.TextBox()
        Me.LabelSensitivityPressure2 = New System.Windows.Forms.Label()
        Me.TextBoxIdentifierPressure1 = New System.Windows.Forms.TextBox()
        Me.LabelSensitivityPressure1 = New System.Windows.Forms.Label()
        Me.LabelZeroVoltagePressure2 = New System.Windows.Forms.Label()
        Me.LabelZeroVoltageUnitPressure2 = New System.Windows.Forms.Label()
        Me.LabelZeroVoltageUnitPressure1 = New System.Windows.Forms.Label()
        Me.LabelIdentifierPressure2 = New System.Windows.Forms.Label()
        Me.LabelZeroVoltagePressure1 = New System.Windows.Forms.Label()
        Me.LabelIdentifierPressure1 = New System.Windows.Forms.Label()
        Me.GroupBoxDAQ = New System.Windows.Forms.GroupBox()
        Me.LabelStartChannel = New System.Windows.Forms.Label()
        Me.LabelDeviceNumber = New System.Windows.Forms.Label()
        Me.ComboBoxStartChannel = New System.Windows.Forms.ComboBox()
        Me.ComboBoxDAQDeviceNumberSelection = New System.Windows.Forms.ComboBox()
        Me.TextBoxNumberOfCycle = New System.Windows.Forms.TextBox()
        Me.LabelNumberOfCycle = New System.Windows.Forms.Label()
        Me.TextBoxNumberOfSample = New System.Windows.Forms.TextBox()
        Me.LabelNumberOfSample = New System.Windows.Forms.Label()
        Me.LabelDAQStatus = New System.Windows.Forms.Label()
        Me.ButtonConfigurationsCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.GroupBoxEngine.SuspendLayout()
        Me.GroupBoxEncoder.SuspendLayout()
        CType(Me.PictureBoxEngine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxSensor.SuspendLayout()
        Me.GroupBoxDAQ.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonConfigurationsOk
        '
        Me.ButtonConfigurationsOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonConfigurationsOk.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonConfigurationsOk.Location = New System.Drawing.Point(392, 590)
        Me.ButtonConfigurationsOk.Name = "ButtonConfigurationsOk"
        Me.ButtonConfigurationsOk.Size = New System.Drawing.Size(75, 23)
        Me.ButtonConfigurationsOk.TabIndex = 20
        Me.ButtonConfigurationsOk.Text = "Ok"
        Me.ButtonConfigurationsOk.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBoxEngine)
        Me.Panel1.Controls.Add(Me.ButtonOpen)
        Me.Panel1.Controls.Add(Me.GroupBoxEncoder)
        Me.Panel1.Controls.Add(Me.ButtonSave)
        Me.Panel1.Controls.Add(Me.PictureBoxEngine)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(280, 618)
        Me.Panel1.TabIndex = 0
        '
        'GroupBoxEngine
        '
        Me.GroupBoxEngine.Controls.Add(Me.ComboBoxNumberOfStroke)
        Me.GroupBoxEngine.Controls.Add(Me.LabelNumberOfStroke)
        Me.GroupBoxEngine.Controls.Add(Me.TBCV)
        Me.GroupBoxEngine.Controls.Add(Me.TextBoxConnectingRod)
        Me.GroupBoxEngine.Controls.Add(Me.TextBoxStroke)
        Me.GroupBoxEngine.Controls.Add(Me.TextBoxBore)
        Me.GroupBoxEngine.Controls.Add(Me.LabelClearanceVolulmeUnit)
        Me.GroupBoxEngine.Controls.Add(Me.LabelClearanceVolume)
        Me.GroupBoxEngine.Controls.Add(Me.LabelConnectingRodUnit)
        Me.GroupBoxEngine.Controls.Add(Me.LabelConnectingRod)
        Me.GroupBoxEngine.Controls.Add(Me.LabelStrokeUnit)
        Me.GroupBoxEngine.Controls.Add(Me.LabelStroke)
        Me.GroupBoxEngine.Controls.Add(Me.LabelBoreUnit)
        Me.GroupBoxEngine.Controls.Add(Me.LabelBore)
        Me.GroupBoxEngine.ForeColor = System.Drawing.Color.White
        Me.GroupBoxEngine.Location = New System.Drawing.Point(15, 350)
        Me.GroupBoxEngine.Name = "GroupBoxEngine"
        Me.GroupBoxEngine.Size = New System.Drawing.Size(265, 142)
        Me.GroupBoxEngine.TabIndex = 0
        Me.GroupBoxEngine.TabStop = False
        Me.GroupBoxEngine.Text = "Engine"
        '
        'ComboBoxNumberOfStroke
        '
        Me.ComboBoxNumberOfStroke.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ComboBoxNumberOfStroke.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxNumberOfStroke.FormattingEnabled = True
        Me.ComboBoxNumberOfStroke.Items.AddRange(New Object() {"mV/bar", "mV/psi"})
        Me.ComboBoxNumberOfStroke.Location = New System.Drawing.Point(150, 112)
        Me.ComboBoxNumberOfStroke.Name = "ComboBoxNumberOfStroke"
        Me.ComboBoxNumberOfStroke.Size = New System.Drawing.Size(99, 21)
        Me.ComboBoxNumberOfStroke.TabIndex = 4
        '
        'LabelNumberOfStroke
        '
        Me.LabelNumberOfStroke.AutoSize = True
        Me.LabelNumberOfStroke.Location = New System.Drawing.Point(19, 115)
        Me.LabelNumberOfStroke.Name = "LabelNumberOfStroke"
        Me.LabelNumberOfStroke.Size = New System.Drawing.Size(90, 13)
        Me.LabelNumberOfStroke.TabIndex = 2
        Me.LabelNumberOfStroke.Text = "Number of Stroke"
        '
        'TBCV
        '
        Me.TBCV.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TBCV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBCV.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TBCV.Location = New System.Drawing.Point(150, 88)
        Me.TBCV.Name = "TBCV"
        Me.TBCV.Size = New System.Drawing.Size(50, 20)
        Me.TBCV.TabIndex = 3
        Me.TBCV.Text = "200"
        Me.TBCV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TBCV, "Engine Compression Ratio:")
        '
        'TextBoxConnectingRod
        '
        Me.TextBoxConnectingRod.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxConnectingRod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxConnectingRod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxConnectingRod.Location = New System.Drawing.Point(150, 64)
        Me.TextBoxConnectingRod.Name = "TextBoxConnectingRod"
        Me.TextBoxConnectingRod.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxConnectingRod.TabIndex = 2
        Me.TextBoxConnectingRod.Text = "1000"
        Me.TextBoxConnectingRod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxStroke
        '
        Me.TextBoxStroke.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxStroke.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxStroke.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxStroke.Location = New System.Drawing.Point(150, 40)
        Me.TextBoxStroke.Name = "TextBoxStroke"
        Me.TextBoxStroke.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxStroke.TabIndex = 1
        Me.TextBoxStroke.Text = "480"
        Me.TextBoxStroke.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBoxStroke, "Engine Displacement")
        '
        'TextBoxBore
        '
        Me.TextBoxBore.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxBore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxBore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxBore.Location = New System.Drawing.Point(150, 16)
        Me.TextBoxBore.Name = "TextBoxBore"
        Me.TextBoxBore.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxBore.TabIndex = 0
        Me.TextBoxBore.Text = "600"
        Me.TextBoxBore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBoxBore, "Engine Displacement :")
        '
        'LabelClearanceVolulmeUnit
        '
        Me.LabelClearanceVolulmeUnit.AutoSize = True
        Me.LabelClearanceVolulmeUnit.Location = New System.Drawing.Point(208, 90)
        Me.LabelClearanceVolulmeUnit.Name = "LabelClearanceVolulmeUnit"
        Me.LabelClearanceVolulmeUnit.Size = New System.Drawing.Size(19, 13)
        Me.LabelClearanceVolulmeUnit.TabIndex = 0
        Me.LabelClearanceVolulmeUnit.Text = "cc"
        '
        'LabelClearanceVolume
        '
        Me.LabelClearanceVolume.AutoSize = True
        Me.LabelClearanceVolume.Location = New System.Drawing.Point(19, 90)
        Me.LabelClearanceVolume.Name = "LabelClearanceVolume"
        Me.LabelClearanceVolume.Size = New System.Drawing.Size(112, 13)
        Me.LabelClearanceVolume.TabIndex = 0
        Me.LabelClearanceVolume.Text = "Clearance Volume, Vd"
        '
        'LabelConnectingRodUnit
        '
        Me.LabelConnectingRodUnit.AutoSize = True
        Me.LabelConnectingRodUnit.Location = New System.Drawing.Point(208, 66)
        Me.LabelConnectingRodUnit.Name = "LabelConnectingRodUnit"
        Me.LabelConnectingRodUnit.Size = New System.Drawing.Size(23, 13)
        Me.LabelConnectingRodUnit.TabIndex = 0
        Me.LabelConnectingRodUnit.Text = "mm"
        '
        'LabelConnectingRod
        '
        Me.LabelConnectingRod.AutoSize = True
        Me.LabelConnectingRod.Location = New System.Drawing.Point(19, 66)
        Me.LabelConnectingRod.Name = "LabelConnectingRod"
        Me.LabelConnectingRod.Size = New System.Drawing.Size(96, 13)
        Me.LabelConnectingRod.TabIndex = 0
        Me.LabelConnectingRod.Text = "Connecting Rod, L"
        '
        'LabelStrokeUnit
        '
        Me.LabelStrokeUnit.AutoSize = True
        Me.LabelStrokeUnit.Location = New System.Drawing.Point(208, 42)
        Me.LabelStrokeUnit.Name = "LabelStrokeUnit"
        Me.LabelStrokeUnit.Size = New System.Drawing.Size(23, 13)
        Me.LabelStrokeUnit.TabIndex = 0
        Me.LabelStrokeUnit.Text = "mm"
        '
        'LabelStroke
        '
        Me.LabelStroke.AutoSize = True
        Me.LabelStroke.Location = New System.Drawing.Point(19, 42)
        Me.LabelStroke.Name = "LabelStroke"
        Me.LabelStroke.Size = New System.Drawing.Size(51, 13)
        Me.LabelStroke.TabIndex = 0
        Me.LabelStroke.Text = "Stroke, S"
        '
        'LabelBoreUnit
        '
        Me.LabelBoreUnit.AutoSize = True
        Me.LabelBoreUnit.Location = New System.Drawing.Point(208, 18)
        Me.LabelBoreUnit.Name = "LabelBoreUnit"
        Me.LabelBoreUnit.Size = New System.Drawing.Size(23, 13)
        Me.LabelBoreUnit.TabIndex = 0
        Me.LabelBoreUnit.Text = "mm"
        '
        'LabelBore
        '
        Me.LabelBore.AutoSize = True
        Me.LabelBore.Location = New System.Drawing.Point(19, 18)
        Me.LabelBore.Name = "LabelBore"
        Me.LabelBore.Size = New System.Drawing.Size(42, 13)
        Me.LabelBore.TabIndex = 0
        Me.LabelBore.Text = "Bore, B"
        '
        'ButtonOpen
        '
        Me.ButtonOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonOpen.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonOpen.Location = New System.Drawing.Point(49, 588)
        Me.ButtonOpen.Name = "ButtonOpen"
        Me.ButtonOpen.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOpen.TabIndex = 22
        Me.ButtonOpen.Text = "Open"
        Me.ButtonOpen.UseVisualStyleBackColor = True
        '
        'GroupBoxEncoder
        '
        Me.GroupBoxEncoder.Controls.Add(Me.CheckBoxAutoPPR)
        Me.GroupBoxEncoder.Controls.Add(Me.CheckBoxAutoIndex)
        Me.GroupBoxEncoder.Controls.Add(Me.TextBoxPulsesWithinIndexPulse)
        Me.GroupBoxEncoder.Controls.Add(Me.TBIndex)
        Me.GroupBoxEncoder.Controls.Add(Me.TextBoxPulsePerRevolution)
        Me.GroupBoxEncoder.Controls.Add(Me.LabelPulsesWithinIndexPulse)
        Me.GroupBoxEncoder.Controls.Add(Me.LabelCrankAngleOfIndexPulseUnit)
        Me.GroupBoxEncoder.Controls.Add(Me.LabelCrankAngleOfIndexPulse)
        Me.GroupBoxEncoder.Controls.Add(Me.LabelPulsePerRevolutionUnit)
        Me.GroupBoxEncoder.Controls.Add(Me.LabelPulsePerRevolution)
        Me.GroupBoxEncoder.ForeColor = System.Drawing.Color.White
        Me.GroupBoxEncoder.Location = New System.Drawing.Point(15, 494)
        Me.GroupBoxEncoder.Name = "GroupBoxEncoder"
        Me.GroupBoxEncoder.Size = New System.Drawing.Size(265, 87)
        Me.GroupBoxEncoder.TabIndex = 2
        Me.GroupBoxEncoder.TabStop = False
        Me.GroupBoxEncoder.Text = "Encoder"
        '
        'CheckBoxAutoPPR
        '
        Me.CheckBoxAutoPPR.AutoSize = True
        Me.CheckBoxAutoPPR.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CheckBoxAutoPPR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxAutoPPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBoxAutoPPR.Location = New System.Drawing.Point(239, 18)
        Me.CheckBoxAutoPPR.Name = "CheckBoxAutoPPR"
        Me.CheckBoxAutoPPR.Size = New System.Drawing.Size(12, 11)
        Me.CheckBoxAutoPPR.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.CheckBoxAutoPPR, "Auto detect Pulse Per Revolution of angle sensor")
        Me.CheckBoxAutoPPR.UseVisualStyleBackColor = False
        '
        'CheckBoxAutoIndex
        '
        Me.CheckBoxAutoIndex.AutoSize = True
        Me.CheckBoxAutoIndex.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CheckBoxAutoIndex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxAutoIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBoxAutoIndex.Location = New System.Drawing.Point(239, 42)
        Me.CheckBoxAutoIndex.Name = "CheckBoxAutoIndex"
        Me.CheckBoxAutoIndex.Size = New System.Drawing.Size(12, 11)
        Me.CheckBoxAutoIndex.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.CheckBoxAutoIndex, "Auto detect Index Angle, ONLY use during Motoring cycle")
        Me.CheckBoxAutoIndex.UseVisualStyleBackColor = False
        '
        'TextBoxPulsesWithinIndexPulse
        '
        Me.TextBoxPulsesWithinIndexPulse.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxPulsesWithinIndexPulse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPulsesWithinIndexPulse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxPulsesWithinIndexPulse.Location = New System.Drawing.Point(150, 62)
        Me.TextBoxPulsesWithinIndexPulse.Name = "TextBoxPulsesWithinIndexPulse"
        Me.TextBoxPulsesWithinIndexPulse.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxPulsesWithinIndexPulse.TabIndex = 16
        Me.TextBoxPulsesWithinIndexPulse.Text = "30"
        Me.TextBoxPulsesWithinIndexPulse.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TBIndex
        '
        Me.TBIndex.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TBIndex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TBIndex.Location = New System.Drawing.Point(150, 38)
        Me.TBIndex.Name = "TBIndex"
        Me.TBIndex.Size = New System.Drawing.Size(50, 20)
        Me.TBIndex.TabIndex = 15
        Me.TBIndex.Text = "3500"
        Me.TBIndex.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxPulsePerRevolution
        '
        Me.TextBoxPulsePerRevolution.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxPulsePerRevolution.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPulsePerRevolution.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxPulsePerRevolution.Location = New System.Drawing.Point(150, 14)
        Me.TextBoxPulsePerRevolution.Name = "TextBoxPulsePerRevolution"
        Me.TextBoxPulsePerRevolution.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxPulsePerRevolution.TabIndex = 14
        Me.TextBoxPulsePerRevolution.Text = "780"
        Me.TextBoxPulsePerRevolution.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelPulsesWithinIndexPulse
        '
        Me.LabelPulsesWithinIndexPulse.AutoSize = True
        Me.LabelPulsesWithinIndexPulse.Location = New System.Drawing.Point(19, 64)
        Me.LabelPulsesWithinIndexPulse.Name = "LabelPulsesWithinIndexPulse"
        Me.LabelPulsesWithinIndexPulse.Size = New System.Drawing.Size(100, 13)
        Me.LabelPulsesWithinIndexPulse.TabIndex = 0
        Me.LabelPulsesWithinIndexPulse.Text = "Pulses Within Index"
        '
        'LabelCrankAngleOfIndexPulseUnit
        '
        Me.LabelCrankAngleOfIndexPulseUnit.AutoSize = True
        Me.LabelCrankAngleOfIndexPulseUnit.BackColor = System.Drawing.SystemColors.ControlLight
        Me.LabelCrankAngleOfIndexPulseUnit.ForeColor = System.Drawing.Color.Black
        Me.LabelCrankAngleOfIndexPulseUnit.Location = New System.Drawing.Point(208, 41)
        Me.LabelCrankAngleOfIndexPulseUnit.Name = "LabelCrankAngleOfIndexPulseUnit"
        Me.LabelCrankAngleOfIndexPulseUnit.Size = New System.Drawing.Size(29, 13)
        Me.LabelCrankAngleOfIndexPulseUnit.TabIndex = 0
        Me.LabelCrankAngleOfIndexPulseUnit.Text = "Auto"
        '
        'LabelCrankAngleOfIndexPulse
        '
        Me.LabelCrankAngleOfIndexPulse.AutoSize = True
        Me.LabelCrankAngleOfIndexPulse.Location = New System.Drawing.Point(19, 40)
        Me.LabelCrankAngleOfIndexPulse.Name = "LabelCrankAngleOfIndexPulse"
        Me.LabelCrankAngleOfIndexPulse.Size = New System.Drawing.Size(128, 13)
        Me.LabelCrankAngleOfIndexPulse.TabIndex = 0
        Me.LabelCrankAngleOfIndexPulse.Text = "Index Offset  (° from TDC)"
        '
        'LabelPulsePerRevolutionUnit
        '
        Me.LabelPulsePerRevolutionUnit.AutoSize = True
        Me.LabelPulsePerRevolutionUnit.BackColor = System.Drawing.SystemColors.ControlLight
        Me.LabelPulsePerRevolutionUnit.ForeColor = System.Drawing.Color.Black
        Me.LabelPulsePerRevolutionUnit.Location = New System.Drawing.Point(208, 17)
        Me.LabelPulsePerRevolutionUnit.Name = "LabelPulsePerRevolutionUnit"
        Me.LabelPulsePerRevolutionUnit.Size = New System.Drawing.Size(29, 13)
        Me.LabelPulsePerRevolutionUnit.TabIndex = 0
        Me.LabelPulsePerRevolutionUnit.Text = "Auto"
        '
        'LabelPulsePerRevolution
        '
        Me.LabelPulsePerRevolution.AutoSize = True
        Me.LabelPulsePerRevolution.Location = New System.Drawing.Point(19, 16)
        Me.LabelPulsePerRevolution.Name = "LabelPulsePerRevolution"
        Me.LabelPulsePerRevolution.Size = New System.Drawing.Size(106, 13)
        Me.LabelPulsePerRevolution.TabIndex = 0
        Me.LabelPulsePerRevolution.Text = "Pulse Per Revolution"
        '
        'ButtonSave
        '
        Me.ButtonSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSave.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonSave.Location = New System.Drawing.Point(155, 588)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(75, 23)
        Me.ButtonSave.TabIndex = 23
        Me.ButtonSave.Text = "Save"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'PictureBoxEngine
        '
        Me.PictureBoxEngine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxEngine.Image = My.Resources.Resources.EngineGeometry
        Me.PictureBoxEngine.Location = New System.Drawing.Point(13, 2)
        Me.PictureBoxEngine.Name = "PictureBoxEngine"
        Me.PictureBoxEngine.Padding = New System.Windows.Forms.Padding(10)
        Me.PictureBoxEngine.Size = New System.Drawing.Size(275, 356)
        Me.PictureBoxEngine.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxEngine.TabIndex = 0
        Me.PictureBoxEngine.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TextBoxMonitorInterval)
        Me.GroupBox1.Controls.Add(Me.TextBoxSampleSize)
        Me.GroupBox1.Controls.Add(Me.TextBoxSampleRate)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(306, 318)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(265, 92)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Timebase"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(211, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "ms"
        '
        'TextBoxMonitorInterval
        '
        Me.TextBoxMonitorInterval.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxMonitorInterval.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMonitorInterval.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxMonitorInterval.Location = New System.Drawing.Point(150, 62)
        Me.TextBoxMonitorInterval.Name = "TextBoxMonitorInterval"
        Me.TextBoxMonitorInterval.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxMonitorInterval.TabIndex = 16
        Me.TextBoxMonitorInterval.Text = "30"
        Me.TextBoxMonitorInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxSampleSize
        '
        Me.TextBoxSampleSize.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxSampleSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSampleSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxSampleSize.Location = New System.Drawing.Point(150, 38)
        Me.TextBoxSampleSize.Name = "TextBoxSampleSize"
        Me.TextBoxSampleSize.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxSampleSize.TabIndex = 15
        Me.TextBoxSampleSize.Text = "3500"
        Me.TextBoxSampleSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxSampleRate
        '
        Me.TextBoxSampleRate.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxSampleRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSampleRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxSampleRate.Location = New System.Drawing.Point(150, 14)
        Me.TextBoxSampleRate.Name = "TextBoxSampleRate"
        Me.TextBoxSampleRate.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxSampleRate.TabIndex = 14
        Me.TextBoxSampleRate.Text = "780"
        Me.TextBoxSampleRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Monitor Interval"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(208, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "sample"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Sample Size"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(208, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Hz"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Sample Rate"
        '
        'GroupBoxSensor
        '
        Me.GroupBoxSensor.Controls.Add(Me.TBTresh)
        Me.GroupBoxSensor.Controls.Add(Me.Label11)
        Me.GroupBoxSensor.Controls.Add(Me.CheckBoxAutoZeroV)
        Me.GroupBoxSensor.Controls.Add(Me.CheckBoxEnablePressure3)
        Me.GroupBoxSensor.Controls.Add(Me.TextBoxIdentifierPressure3)
        Me.GroupBoxSensor.Controls.Add(Me.Label1)
        Me.GroupBoxSensor.Controls.Add(Me.Label2)
        Me.GroupBoxSensor.Controls.Add(Me.Label3)
        Me.GroupBoxSensor.Controls.Add(Me.Label4)
        Me.GroupBoxSensor.Controls.Add(Me.CheckBoxEnablePressure2)
        Me.GroupBoxSensor.Controls.Add(Me.ComboBoxMvPerUnitPressure3)
        Me.GroupBoxSensor.Controls.Add(Me.ComboBoxMvPerUnitPressure2)
        Me.GroupBoxSensor.Controls.Add(Me.ComboBoxMvPerUnitPressure1)
        Me.GroupBoxSensor.Controls.Add(Me.TextBoxSensitivityPressure3)
        Me.GroupBoxSensor.Controls.Add(Me.TextBoxZeroVoltagePressure3)
        Me.GroupBoxSensor.Controls.Add(Me.TextBoxSensitivityPressure2)
        Me.GroupBoxSensor.Controls.Add(Me.TextBoxZeroVoltagePressure2)
        Me.GroupBoxSensor.Controls.Add(Me.TextBoxSensitivityPressure1)
        Me.GroupBoxSensor.Controls.Add(Me.TextBoxIdentifierPressure2)
        Me.GroupBoxSensor.Controls.Add(Me.TBZP1)
        Me.GroupBoxSensor.Controls.Add(Me.LabelSensitivityPressure2)
        Me.GroupBoxSensor.Controls.Add(Me.TextBoxIdentifierPressure1)
        Me.GroupBoxSensor.Controls.Add(Me.LabelSensitivityPressure1)
        Me.GroupBoxSensor.Controls.Add(Me.LabelZeroVoltagePressure2)
        Me.GroupBoxSensor.Controls.Add(Me.LabelZeroVoltageUnitPressure2)
        Me.GroupBoxSensor.Controls.Add(Me.LabelZeroVoltageUnitPressure1)
        Me.GroupBoxSensor.Controls.Add(Me.LabelIdentifierPressure2)
        Me.GroupBoxSensor.Controls.Add(Me.LabelZeroVoltagePressure1)
        Me.GroupBoxSensor.Controls.Add(Me.LabelIdentifierPressure1)
        Me.GroupBoxSensor.ForeColor = System.Drawing.Color.White
        Me.GroupBoxSensor.Location = New System.Drawing.Point(307, 7)
        Me.GroupBoxSensor.Name = "GroupBoxSensor"
        Me.GroupBoxSensor.Size = New System.Drawing.Size(265, 309)
        Me.GroupBoxSensor.TabIndex = 1
        Me.GroupBoxSensor.TabStop = False
        Me.GroupBoxSensor.Text = "Sensor"
        '
        'TBTresh
        '
        Me.TBTresh.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TBTresh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBTresh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TBTresh.Location = New System.Drawing.Point(206, 90)
        Me.TBTresh.Name = "TBTresh"
        Me.TBTresh.Size = New System.Drawing.Size(50, 20)
        Me.TBTresh.TabIndex = 26
        Me.TBTresh.Text = "10.44"
        Me.TBTresh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(19, 92)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(185, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Comp Press Threshold (% of Max-Min)"
        '
        'CheckBoxAutoZeroV
        '
        Me.CheckBoxAutoZeroV.AutoSize = True
        Me.CheckBoxAutoZeroV.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBoxAutoZeroV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxAutoZeroV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBoxAutoZeroV.Location = New System.Drawing.Point(235, 44)
        Me.CheckBoxAutoZeroV.Name = "CheckBoxAutoZeroV"
        Me.CheckBoxAutoZeroV.Size = New System.Drawing.Size(12, 11)
        Me.CheckBoxAutoZeroV.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.CheckBoxAutoZeroV, "Auto detect Zero Voltage")
        Me.CheckBoxAutoZeroV.UseVisualStyleBackColor = False
        '
        'CheckBoxEnablePressure3
        '
        Me.CheckBoxEnablePressure3.AutoSize = True
        Me.CheckBoxEnablePressure3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxEnablePressure3.Location = New System.Drawing.Point(22, 207)
        Me.CheckBoxEnablePressure3.Name = "CheckBoxEnablePressure3"
        Me.CheckBoxEnablePressure3.Size = New System.Drawing.Size(109, 17)
        Me.CheckBoxEnablePressure3.TabIndex = 22
        Me.CheckBoxEnablePressure3.Text = "Enable Pressure 3"
        Me.CheckBoxEnablePressure3.UseVisualStyleBackColor = True
        '
        'TextBoxIdentifierPressure3
        '
        Me.TextBoxIdentifierPressure3.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxIdentifierPressure3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIdentifierPressure3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxIdentifierPressure3.Location = New System.Drawing.Point(112, 227)
        Me.TextBoxIdentifierPressure3.Name = "TextBoxIdentifierPressure3"
        Me.TextBoxIdentifierPressure3.Size = New System.Drawing.Size(143, 20)
        Me.TextBoxIdentifierPressure3.TabIndex = 18
        Me.TextBoxIdentifierPressure3.Text = "Default"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 277)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Sensitivitty"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 253)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Zero Voltage"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(184, 253)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "mV"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 229)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Identifier"
        '
        'CheckBoxEnablePressure2
        '
        Me.CheckBoxEnablePressure2.AutoSize = True
        Me.CheckBoxEnablePressure2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxEnablePressure2.Location = New System.Drawing.Point(22, 114)
        Me.CheckBoxEnablePressure2.Name = "CheckBoxEnablePressure2"
        Me.CheckBoxEnablePressure2.Size = New System.Drawing.Size(109, 17)
        Me.CheckBoxEnablePressure2.TabIndex = 9
        Me.CheckBoxEnablePressure2.Text = "Enable Pressure 2"
        Me.CheckBoxEnablePressure2.UseVisualStyleBackColor = True
        '
        'ComboBoxMvPerUnitPressure3
        '
        Me.ComboBoxMvPerUnitPressure3.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ComboBoxMvPerUnitPressure3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxMvPerUnitPressure3.FormattingEnabled = True
        Me.ComboBoxMvPerUnitPressure3.Items.AddRange(New Object() {"mV/bar", "mV/psi"})
        Me.ComboBoxMvPerUnitPressure3.Location = New System.Drawing.Point(179, 275)
        Me.ComboBoxMvPerUnitPressure3.Name = "ComboBoxMvPerUnitPressure3"
        Me.ComboBoxMvPerUnitPressure3.Size = New System.Drawing.Size(76, 21)
        Me.ComboBoxMvPerUnitPressure3.TabIndex = 21
        '
        'ComboBoxMvPerUnitPressure2
        '
        Me.ComboBoxMvPerUnitPressure2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ComboBoxMvPerUnitPressure2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxMvPerUnitPressure2.FormattingEnabled = True
        Me.ComboBoxMvPerUnitPressure2.Items.AddRange(New Object() {"mV/bar", "mV/psi"})
        Me.ComboBoxMvPerUnitPressure2.Location = New System.Drawing.Point(179, 180)
        Me.ComboBoxMvPerUnitPressure2.Name = "ComboBoxMvPerUnitPressure2"
        Me.ComboBoxMvPerUnitPressure2.Size = New System.Drawing.Size(76, 21)
        Me.ComboBoxMvPerUnitPressure2.TabIndex = 13
        '
        'ComboBoxMvPerUnitPressure1
        '
        Me.ComboBoxMvPerUnitPressure1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ComboBoxMvPerUnitPressure1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxMvPerUnitPressure1.FormattingEnabled = True
        Me.ComboBoxMvPerUnitPressure1.Items.AddRange(New Object() {"mV/bar", "mV/psi"})
        Me.ComboBoxMvPerUnitPressure1.Location = New System.Drawing.Point(179, 64)
        Me.ComboBoxMvPerUnitPressure1.Name = "ComboBoxMvPerUnitPressure1"
        Me.ComboBoxMvPerUnitPressure1.Size = New System.Drawing.Size(76, 21)
        Me.ComboBoxMvPerUnitPressure1.TabIndex = 8
        '
        'TextBoxSensitivityPressure3
        '
        Me.TextBoxSensitivityPressure3.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxSensitivityPressure3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSensitivityPressure3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxSensitivityPressure3.Location = New System.Drawing.Point(112, 276)
        Me.TextBoxSensitivityPressure3.Name = "TextBoxSensitivityPressure3"
        Me.TextBoxSensitivityPressure3.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxSensitivityPressure3.TabIndex = 20
        Me.TextBoxSensitivityPressure3.Text = "10.44"
        Me.TextBoxSensitivityPressure3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxZeroVoltagePressure3
        '
        Me.TextBoxZeroVoltagePressure3.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxZeroVoltagePressure3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxZeroVoltagePressure3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxZeroVoltagePressure3.Location = New System.Drawing.Point(112, 251)
        Me.TextBoxZeroVoltagePressure3.Name = "TextBoxZeroVoltagePressure3"
        Me.TextBoxZeroVoltagePressure3.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxZeroVoltagePressure3.TabIndex = 19
        Me.TextBoxZeroVoltagePressure3.Text = "5000"
        Me.TextBoxZeroVoltagePressure3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxSensitivityPressure2
        '
        Me.TextBoxSensitivityPressure2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxSensitivityPressure2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSensitivityPressure2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxSensitivityPressure2.Location = New System.Drawing.Point(112, 180)
        Me.TextBoxSensitivityPressure2.Name = "TextBoxSensitivityPressure2"
        Me.TextBoxSensitivityPressure2.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxSensitivityPressure2.TabIndex = 12
        Me.TextBoxSensitivityPressure2.Text = "10.44"
        Me.TextBoxSensitivityPressure2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxZeroVoltagePressure2
        '
        Me.TextBoxZeroVoltagePressure2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxZeroVoltagePressure2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxZeroVoltagePressure2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxZeroVoltagePressure2.Location = New System.Drawing.Point(112, 156)
        Me.TextBoxZeroVoltagePressure2.Name = "TextBoxZeroVoltagePressure2"
        Me.TextBoxZeroVoltagePressure2.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxZeroVoltagePressure2.TabIndex = 11
        Me.TextBoxZeroVoltagePressure2.Text = "5000"
        Me.TextBoxZeroVoltagePressure2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxSensitivityPressure1
        '
        Me.TextBoxSensitivityPressure1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxSensitivityPressure1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSensitivityPressure1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxSensitivityPressure1.Location = New System.Drawing.Point(112, 64)
        Me.TextBoxSensitivityPressure1.Name = "TextBoxSensitivityPressure1"
        Me.TextBoxSensitivityPressure1.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxSensitivityPressure1.TabIndex = 7
        Me.TextBoxSensitivityPressure1.Text = "10.44"
        Me.TextBoxSensitivityPressure1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxIdentifierPressure2
        '
        Me.TextBoxIdentifierPressure2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxIdentifierPressure2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIdentifierPressure2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxIdentifierPressure2.Location = New System.Drawing.Point(112, 132)
        Me.TextBoxIdentifierPressure2.Name = "TextBoxIdentifierPressure2"
        Me.TextBoxIdentifierPressure2.Size = New System.Drawing.Size(143, 20)
        Me.TextBoxIdentifierPressure2.TabIndex = 10
        Me.TextBoxIdentifierPressure2.Text = "Default"
        '
        'TBZP1
        '
        Me.TBZP1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TBZP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBZP1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TBZP1.Location = New System.Drawing.Point(112, 40)
        Me.TBZP1.Name = "TBZP1"
        Me.TBZP1.Size = New System.Drawing.Size(50, 20)
        Me.TBZP1.TabIndex = 6
        Me.TBZP1.Text = "500"
        Me.TBZP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelSensitivityPressure2
        '
        Me.LabelSensitivityPressure2.AutoSize = True
        Me.LabelSensitivityPressure2.Location = New System.Drawing.Point(19, 182)
        Me.LabelSensitivityPressure2.Name = "LabelSensitivityPressure2"
        Me.LabelSensitivityPressure2.Size = New System.Drawing.Size(57, 13)
        Me.LabelSensitivityPressure2.TabIndex = 0
        Me.LabelSensitivityPressure2.Text = "Sensitivitty"
        '
        'TextBoxIdentifierPressure1
        '
        Me.TextBoxIdentifierPressure1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxIdentifierPressure1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIdentifierPressure1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxIdentifierPressure1.Location = New System.Drawing.Point(112, 16)
        Me.TextBoxIdentifierPressure1.Name = "TextBoxIdentifierPressure1"
        Me.TextBoxIdentifierPressure1.Size = New System.Drawing.Size(143, 20)
        Me.TextBoxIdentifierPressure1.TabIndex = 5
        Me.TextBoxIdentifierPressure1.Text = "Default"
        '
        'LabelSensitivityPressure1
        '
        Me.LabelSensitivityPressure1.AutoSize = True
        Me.LabelSensitivityPressure1.Location = New System.Drawing.Point(19, 66)
        Me.LabelSensitivityPressure1.Name = "LabelSensitivityPressure1"
        Me.LabelSensitivityPressure1.Size = New System.Drawing.Size(57, 13)
        Me.LabelSensitivityPressure1.TabIndex = 0
        Me.LabelSensitivityPressure1.Text = "Sensitivitty"
        '
        'LabelZeroVoltagePressure2
        '
        Me.LabelZeroVoltagePressure2.AutoSize = True
        Me.LabelZeroVoltagePressure2.Location = New System.Drawing.Point(19, 158)
        Me.LabelZeroVoltagePressure2.Name = "LabelZeroVoltagePressure2"
        Me.LabelZeroVoltagePressure2.Size = New System.Drawing.Size(68, 13)
        Me.LabelZeroVoltagePressure2.TabIndex = 0
        Me.LabelZeroVoltagePressure2.Text = "Zero Voltage"
        '
        'LabelZeroVoltageUnitPressure2
        '
        Me.LabelZeroVoltageUnitPressure2.AutoSize = True
        Me.LabelZeroVoltageUnitPressure2.Location = New System.Drawing.Point(184, 158)
        Me.LabelZeroVoltageUnitPressure2.Name = "LabelZeroVoltageUnitPressure2"
        Me.LabelZeroVoltageUnitPressure2.Size = New System.Drawing.Size(22, 13)
        Me.LabelZeroVoltageUnitPressure2.TabIndex = 0
        Me.LabelZeroVoltageUnitPressure2.Text = "mV"
        '
        'LabelZeroVoltageUnitPressure1
        '
        Me.LabelZeroVoltageUnitPressure1.AutoSize = True
        Me.LabelZeroVoltageUnitPressure1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.LabelZeroVoltageUnitPressure1.ForeColor = System.Drawing.Color.Black
        Me.LabelZeroVoltageUnitPressure1.Location = New System.Drawing.Point(202, 43)
        Me.LabelZeroVoltageUnitPressure1.Name = "LabelZeroVoltageUnitPressure1"
        Me.LabelZeroVoltageUnitPressure1.Size = New System.Drawing.Size(29, 13)
        Me.LabelZeroVoltageUnitPressure1.TabIndex = 0
        Me.LabelZeroVoltageUnitPressure1.Text = "Auto"
        '
        'LabelIdentifierPressure2
        '
        Me.LabelIdentifierPressure2.AutoSize = True
        Me.LabelIdentifierPressure2.Location = New System.Drawing.Point(19, 134)
        Me.LabelIdentifierPressure2.Name = "LabelIdentifierPressure2"
        Me.LabelIdentifierPressure2.Size = New System.Drawing.Size(47, 13)
        Me.LabelIdentifierPressure2.TabIndex = 0
        Me.LabelIdentifierPressure2.Text = "Identifier"
        '
        'LabelZeroVoltagePressure1
        '
        Me.LabelZeroVoltagePressure1.AutoSize = True
        Me.LabelZeroVoltagePressure1.Location = New System.Drawing.Point(19, 42)
        Me.LabelZeroVoltagePressure1.Name = "LabelZeroVoltagePressure1"
        Me.LabelZeroVoltagePressure1.Size = New System.Drawing.Size(92, 13)
        Me.LabelZeroVoltagePressure1.TabIndex = 0
        Me.LabelZeroVoltagePressure1.Text = "Zero Voltage (mV)"
        '
        'LabelIdentifierPressure1
        '
        Me.LabelIdentifierPressure1.AutoSize = True
        Me.LabelIdentifierPressure1.Location = New System.Drawing.Point(19, 18)
        Me.LabelIdentifierPressure1.Name = "LabelIdentifierPressure1"
        Me.LabelIdentifierPressure1.Size = New System.Drawing.Size(47, 13)
        Me.LabelIdentifierPressure1.TabIndex = 0
        Me.LabelIdentifierPressure1.Text = "Identifier"
        '
        'GroupBoxDAQ
        '
        Me.GroupBoxDAQ.Controls.Add(Me.LabelStartChannel)
        Me.GroupBoxDAQ.Controls.Add(Me.LabelDeviceNumber)
        Me.GroupBoxDAQ.Controls.Add(Me.ComboBoxStartChannel)
        Me.GroupBoxDAQ.Controls.Add(Me.ComboBoxDAQDeviceNumberSelection)
        Me.GroupBoxDAQ.Controls.Add(Me.TextBoxNumberOfCycle)
        Me.GroupBoxDAQ.Controls.Add(Me.LabelNumberOfCycle)
        Me.GroupBoxDAQ.Controls.Add(Me.TextBoxNumberOfSample)
        Me.GroupBoxDAQ.Controls.Add(Me.LabelNumberOfSample)
        Me.GroupBoxDAQ.ForeColor = System.Drawing.Color.White
        Me.GroupBoxDAQ.Location = New System.Drawing.Point(306, 411)
        Me.GroupBoxDAQ.Name = "GroupBoxDAQ"
        Me.GroupBoxDAQ.Size = New System.Drawing.Size(265, 122)
        Me.GroupBoxDAQ.TabIndex = 3
        Me.GroupBoxDAQ.TabStop = False
        Me.GroupBoxDAQ.Text = "DAQ"
        '
        'LabelStartChannel
        '
        Me.LabelStartChannel.AutoSize = True
        Me.LabelStartChannel.Location = New System.Drawing.Point(19, 91)
        Me.LabelStartChannel.Name = "LabelStartChannel"
        Me.LabelStartChannel.Size = New System.Drawing.Size(71, 13)
        Me.LabelStartChannel.TabIndex = 5
        Me.LabelStartChannel.Text = "Start Channel"
        '
        'LabelDeviceNumber
        '
        Me.LabelDeviceNumber.AutoSize = True
        Me.LabelDeviceNumber.Location = New System.Drawing.Point(19, 66)
        Me.LabelDeviceNumber.Name = "LabelDeviceNumber"
        Me.LabelDeviceNumber.Size = New System.Drawing.Size(81, 13)
        Me.LabelDeviceNumber.TabIndex = 5
        Me.LabelDeviceNumber.Text = "Device Number"
        '
        'ComboBoxStartChannel
        '
        Me.ComboBoxStartChannel.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ComboBoxStartChannel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxStartChannel.FormattingEnabled = True
        Me.ComboBoxStartChannel.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBoxStartChannel.Location = New System.Drawing.Point(150, 88)
        Me.ComboBoxStartChannel.Name = "ComboBoxStartChannel"
        Me.ComboBoxStartChannel.Size = New System.Drawing.Size(50, 21)
        Me.ComboBoxStartChannel.TabIndex = 19
        '
        'ComboBoxDAQDeviceNumberSelection
        '
        Me.ComboBoxDAQDeviceNumberSelection.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ComboBoxDAQDeviceNumberSelection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxDAQDeviceNumberSelection.FormattingEnabled = True
        Me.ComboBoxDAQDeviceNumberSelection.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBoxDAQDeviceNumberSelection.Location = New System.Drawing.Point(150, 63)
        Me.ComboBoxDAQDeviceNumberSelection.Name = "ComboBoxDAQDeviceNumberSelection"
        Me.ComboBoxDAQDeviceNumberSelection.Size = New System.Drawing.Size(50, 21)
        Me.ComboBoxDAQDeviceNumberSelection.TabIndex = 18
        '
        'TextBoxNumberOfCycle
        '
        Me.TextBoxNumberOfCycle.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxNumberOfCycle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNumberOfCycle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxNumberOfCycle.Location = New System.Drawing.Point(150, 14)
        Me.TextBoxNumberOfCycle.Name = "TextBoxNumberOfCycle"
        Me.TextBoxNumberOfCycle.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxNumberOfCycle.TabIndex = 17
        Me.TextBoxNumberOfCycle.Text = "10"
        Me.TextBoxNumberOfCycle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelNumberOfCycle
        '
        Me.LabelNumberOfCycle.AutoSize = True
        Me.LabelNumberOfCycle.Location = New System.Drawing.Point(19, 16)
        Me.LabelNumberOfCycle.Name = "LabelNumberOfCycle"
        Me.LabelNumberOfCycle.Size = New System.Drawing.Size(87, 13)
        Me.LabelNumberOfCycle.TabIndex = 0
        Me.LabelNumberOfCycle.Text = "Number Of Cycle"
        '
        'TextBoxNumberOfSample
        '
        Me.TextBoxNumberOfSample.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TextBoxNumberOfSample.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxNumberOfSample.ForeColor = System.Drawing.Color.White
        Me.TextBoxNumberOfSample.Location = New System.Drawing.Point(150, 38)
        Me.TextBoxNumberOfSample.Name = "TextBoxNumberOfSample"
        Me.TextBoxNumberOfSample.ReadOnly = True
        Me.TextBoxNumberOfSample.Size = New System.Drawing.Size(50, 13)
        Me.TextBoxNumberOfSample.TabIndex = 0
        Me.TextBoxNumberOfSample.Text = "10"
        Me.TextBoxNumberOfSample.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelNumberOfSample
        '
        Me.LabelNumberOfSample.AutoSize = True
        Me.LabelNumberOfSample.Location = New System.Drawing.Point(19, 40)
        Me.LabelNumberOfSample.Name = "LabelNumberOfSample"
        Me.LabelNumberOfSample.Size = New System.Drawing.Size(96, 13)
        Me.LabelNumberOfSample.TabIndex = 0
        Me.LabelNumberOfSample.Text = "Number Of Sample"
        '
        'LabelDAQStatus
        '
        Me.LabelDAQStatus.AutoSize = True
        Me.LabelDAQStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDAQStatus.ForeColor = System.Drawing.Color.PaleGreen
        Me.LabelDAQStatus.Location = New System.Drawing.Point(375, 546)
        Me.LabelDAQStatus.Name = "LabelDAQStatus"
        Me.LabelDAQStatus.Size = New System.Drawing.Size(94, 16)
        Me.LabelDAQStatus.TabIndex = 1
        Me.LabelDAQStatus.Text = "DAQ not found"
        '
        'ButtonConfigurationsCancel
        '
        Me.ButtonConfigurationsCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonConfigurationsCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonConfigurationsCancel.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonConfigurationsCancel.Location = New System.Drawing.Point(496, 588)
        Me.ButtonConfigurationsCancel.Name = "ButtonConfigurationsCancel"
        Me.ButtonConfigurationsCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonConfigurationsCancel.TabIndex = 21
        Me.ButtonConfigurationsCancel.Text = "Cancel"
        Me.ButtonConfigurationsCancel.UseVisualStyleBackColor = True
        '
        'Configurations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.CancelButton = Me.ButtonConfigurationsCancel
        Me.ClientSize = New System.Drawing.Size(584, 618)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonConfigurationsCancel)
        Me.Controls.Add(Me.GroupBoxDAQ)
        Me.Controls.Add(Me.GroupBoxSensor)
        Me.Controls.Add(Me.LabelDAQStatus)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButtonConfigurationsOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Configurations"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configurations"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBoxEngine.ResumeLayout(False)
        Me.GroupBoxEngine.PerformLayout()
        Me.GroupBoxEncoder.ResumeLayout(False)
        Me.GroupBoxEncoder.PerformLayout()
        CType(Me.PictureBoxEngine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBoxSensor.ResumeLayout(False)
        Me.GroupBoxSensor.PerformLayout()
        Me.GroupBoxDAQ.ResumeLayout(False)
        Me.GroupBoxDAQ.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonConfigurationsOk As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxEngine As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBoxEngine As System.Windows.Forms.PictureBox
    Friend WithEvents LabelBore As System.Windows.Forms.Label
    Friend WithEvents TextBoxBore As System.Windows.Forms.TextBox
    Friend WithEvents LabelBoreUnit As System.Windows.Forms.Label
    Friend WithEvents TBCV As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxConnectingRod As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxStroke As System.Windows.Forms.TextBox
    Friend WithEvents LabelClearanceVolulmeUnit As System.Windows.Forms.Label
    Friend WithEvents LabelClearanceVolume As System.Windows.Forms.Label
    Friend WithEvents LabelConnectingRodUnit As System.Windows.Forms.Label
    Friend WithEvents LabelConnectingRod As System.Windows.Forms.Label
    Friend WithEvents LabelStrokeUnit As System.Windows.Forms.Label
    Friend WithEvents LabelStroke As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSensor As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxSensitivityPressure1 As System.Windows.Forms.TextBox
    Friend WithEvents TBZP1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxIdentifierPressure1 As System.Windows.Forms.TextBox
    Friend WithEvents LabelSensitivityPressure1 As System.Windows.Forms.Label
    Friend WithEvents LabelZeroVoltageUnitPressure1 As System.Windows.Forms.Label
    Friend WithEvents LabelZeroVoltagePressure1 As System.Windows.Forms.Label
    Friend WithEvents LabelIdentifierPressure1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxMvPerUnitPressure1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxEncoder As System.Windows.Forms.GroupBox
    Friend WithEvents TBIndex As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPulsePerRevolution As System.Windows.Forms.TextBox
    Friend WithEvents LabelCrankAngleOfIndexPulseUnit As System.Windows.Forms.Label
    Friend WithEvents LabelCrankAngleOfIndexPulse As System.Windows.Forms.Label
    Friend WithEvents LabelPulsePerRevolutionUnit As System.Windows.Forms.Label
    Friend WithEvents LabelPulsePerRevolution As System.Windows.Forms.Label
    Friend WithEvents TextBoxPulsesWithinIndexPulse As System.Windows.Forms.TextBox
    Friend WithEvents LabelPulsesWithinIndexPulse As System.Windows.Forms.Label
    Friend WithEvents GroupBoxDAQ As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxNumberOfSample As System.Windows.Forms.TextBox
    Friend WithEvents LabelNumberOfSample As System.Windows.Forms.Label
    Friend WithEvents ButtonConfigurationsCancel As System.Windows.Forms.Button
    Friend WithEvents ComboBoxNumberOfStroke As System.Windows.Forms.ComboBox
    Friend WithEvents LabelNumberOfStroke As System.Windows.Forms.Label
    Friend WithEvents LabelDAQStatus As System.Windows.Forms.Label
    Friend WithEvents ComboBoxDAQDeviceNumberSelection As System.Windows.Forms.ComboBox
    Friend WithEvents LabelDeviceNumber As System.Windows.Forms.Label
    Friend WithEvents TextBoxNumberOfCycle As System.Windows.Forms.TextBox
    Friend WithEvents LabelNumberOfCycle As System.Windows.Forms.Label
    Friend WithEvents LabelStartChannel As System.Windows.Forms.Label
    Friend WithEvents ComboBoxStartChannel As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonOpen As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents CheckBoxEnablePressure2 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxMvPerUnitPressure2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxSensitivityPressure2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxZeroVoltagePressure2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxIdentifierPressure2 As System.Windows.Forms.TextBox
    Friend WithEvents LabelSensitivityPressure2 As System.Windows.Forms.Label
    Friend WithEvents LabelZeroVoltagePressure2 As System.Windows.Forms.Label
    Friend WithEvents LabelZeroVoltageUnitPressure2 As System.Windows.Forms.Label
    Friend WithEvents LabelIdentifierPressure2 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxEnablePressure3 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxMvPerUnitPressure3 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxSensitivityPressure3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxZeroVoltagePressure3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxIdentifierPressure3 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxMonitorInterval As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSampleSize As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSampleRate As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxAutoIndex As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBoxAutoPPR As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAutoZeroV As System.Windows.Forms.CheckBox
    Friend WithEvents TBTresh As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label

End Class
