Partial Class FormCombustionAnalysis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea6 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend6 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series8 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCombustionAnalysis))
        Me.ChartRawVsTime = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ChartPressureVsVolume = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ChartPressureVsCrankAngle = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.SplitContainerUpDown = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerLeftRight = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanelUserControlMain = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelOutputFile = New System.Windows.Forms.Label()
        Me.LabelTestDescription = New System.Windows.Forms.Label()
        Me.TextBoxTestDescription = New System.Windows.Forms.TextBox()
        Me.TextBoxSaveDataFilePath = New System.Windows.Forms.TextBox()
        Me.ButtonOpenFile = New System.Windows.Forms.Button()
        Me.CheckBoxAutoSave = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonSelectFileAndSave = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.LabelFile = New System.Windows.Forms.Label()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxPeakPressure = New System.Windows.Forms.TextBox()
        Me.TextBoxPeakPressureAngle = New System.Windows.Forms.TextBox()
        Me.TextBoxImep = New System.Windows.Forms.TextBox()
        Me.TextBoxCoefficientOfVariationInImep = New System.Windows.Forms.TextBox()
        Me.LabelPeakPressure = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelImep = New System.Windows.Forms.Label()
        Me.ButtonAnalysis = New System.Windows.Forms.Button()
        Me.ButtonPV = New System.Windows.Forms.Button()
        Me.TextBoxStartOfIgnition = New System.Windows.Forms.TextBox()
        Me.LabelCoefficientOfVariationPercentageInImep = New System.Windows.Forms.Label()
        Me.LabelSOI = New System.Windows.Forms.Label()
        Me.LabelAnalyzedDataControl = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelStartCycle = New System.Windows.Forms.Label()
        Me.TBStartCyc = New System.Windows.Forms.TextBox()
        Me.LabelNumberOfCycle = New System.Windows.Forms.Label()
        Me.TBNumCyc = New System.Windows.Forms.TextBox()
        Me.LabelTotalCycles = New System.Windows.Forms.Label()
        Me.TBTotCyc = New System.Windows.Forms.TextBox()
        Me.LabelCyclesInAveragedData = New System.Windows.Forms.Label()
        Me.TextBoxCyclesInAveragedData = New System.Windows.Forms.TextBox()
        Me.CBAvg = New System.Windows.Forms.CheckBox()
        Me.LabelExcludedCycles = New System.Windows.Forms.Label()
        Me.TextBoxCyclesExcludedFromAveragedData = New System.Windows.Forms.TextBox()
        Me.TrackStart = New System.Windows.Forms.TrackBar()
        Me.ButtonRefreshGraph = New System.Windows.Forms.Button()
        Me.ButtonView = New System.Windows.Forms.Button()
        Me.TBPin = New System.Windows.Forms.TextBox()
        Me.CBAutoAlign = New System.Windows.Forms.CheckBox()
        Me.LabelGraphControl = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelDataCaptureControl = New System.Windows.Forms.Label()
        Me.ButtonConfiguration = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.ButtonRunOnce = New System.Windows.Forms.Button()
        Me.CheckBoxMonitoring = New System.Windows.Forms.CheckBox()
        Me.CheckBoxTimeBased = New System.Windows.Forms.CheckBox()
        Me.ButtonStop = New System.Windows.Forms.Button()
        Me.CBSparkX = New System.Windows.Forms.CheckBox()
        Me.StatusStripSystemStatus = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBarProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTipAutoSave = New System.Windows.Forms.ToolTip(Me.components)
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.openDialog = New System.Windows.Forms.OpenFileDialog()
        CType(Me.ChartRawVsTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartPressureVsVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartPressureVsCrankAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerUpDown.Panel1.SuspendLayout()
        Me.SplitContainerUpDown.Panel2.SuspendLayout()
        Me.SplitContainerUpDown.SuspendLayout()
        CType(Me.SplitContainerLeftRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerLeftRight.Panel1.SuspendLayout()
        Me.SplitContainerLeftRight.Panel2.SuspendLayout()
        Me.SplitContainerLeftRight.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanelUserControlMain.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.TrackStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.StatusStripSystemStatus.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ChartRawVsTime
        '
        Me.ChartRawVsTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ChartRawVsTime.BorderlineColor = System.Drawing.Color.Gray
        Me.ChartRawVsTime.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea4.AxisX.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea4.AxisX.LabelStyle.ForeColor = System.Drawing.Color.White
        ChartArea4.AxisX.LineColor = System.Drawing.Color.White
        ChartArea4.AxisX.MajorGrid.Enabled = False
        ChartArea4.AxisX.MajorGrid.LineColor = System.Drawing.Color.White
        ChartArea4.AxisX.MajorTickMark.LineColor = System.Drawing.Color.White
        ChartArea4.AxisX.Maximum = 5000.0R
        ChartArea4.AxisX.Minimum = 0R
        ChartArea4.AxisX.ScaleBreakStyle.Enabled = True
        ChartArea4.AxisX.ScaleBreakStyle.LineColor = System.Drawing.Color.White
        ChartArea4.AxisX.ScrollBar.BackColor = System.Drawing.Color.DarkGray
        ChartArea4.AxisX.ScrollBar.ButtonColor = System.Drawing.Color.Gray
        ChartArea4.AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
        ChartArea4.AxisX.ScrollBar.LineColor = System.Drawing.Color.Gray
        ChartArea4.AxisX.ScrollBar.Size = 15.0R
        ChartArea4.AxisX.TitleForeColor = System.Drawing.Color.White
        ChartArea4.AxisY.IsLabelAutoFit = False
        ChartArea4.AxisY.LabelStyle.ForeColor = System.Drawing.Color.White
        ChartArea4.AxisY.LineColor = System.Drawing.Color.White
        ChartArea4.AxisY.MajorGrid.Enabled = False
        ChartArea4.AxisY.MajorTickMark.LineColor = System.Drawing.Color.White
        ChartArea4.AxisY.Title = "Voltage"
        ChartArea4.AxisY.TitleForeColor = System.Drawing.Color.White
        ChartArea4.BackColor = System.Drawing.Color.Transparent
        ChartArea4.BorderColor = System.Drawing.Color.White
        ChartArea4.CursorX.IsUserEnabled = True
        ChartArea4.CursorX.IsUserSelectionEnabled = True
        ChartArea4.CursorY.IsUserEnabled = True
        ChartArea4.CursorY.IsUserSelectionEnabled = True
        ChartArea4.Name = "ChartArea1"
        Me.ChartRawVsTime.ChartAreas.Add(ChartArea4)
        Me.ChartRawVsTime.DataSource = Me.ChartRawVsTime.ChartAreas
        Me.ChartRawVsTime.Dock = System.Windows.Forms.DockStyle.Fill
        Legend4.Enabled = False
        Legend4.IsDockedInsideChartArea = False
        Legend4.Name = "Legend1"
        Me.ChartRawVsTime.Legends.Add(Legend4)
        Me.ChartRawVsTime.Location = New System.Drawing.Point(0, 0)
        Me.ChartRawVsTime.Margin = New System.Windows.Forms.Padding(0)
        Me.ChartRawVsTime.Name = "ChartRawVsTime"
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastPoint
        Series4.Color = System.Drawing.Color.DodgerBlue
        Series4.Legend = "Legend1"
        Series4.Name = "Series1"
        Series4.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Double]
        Series5.BorderWidth = 2
        Series5.ChartArea = "ChartArea1"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastPoint
        Series5.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Series5.Legend = "Legend1"
        Series5.Name = "Series2"
        Series5.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Double]
        Me.ChartRawVsTime.Series.Add(Series4)
        Me.ChartRawVsTime.Series.Add(Series5)
        Me.ChartRawVsTime.Size = New System.Drawing.Size(1006, 143)
        Me.ChartRawVsTime.TabIndex = 1
        Me.ChartRawVsTime.Text = "PressureVsTime"
        '
        'ChartPressureVsVolume
        '
        Me.ChartPressureVsVolume.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ChartPressureVsVolume.BorderlineColor = System.Drawing.Color.Gray
        Me.ChartPressureVsVolume.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea5.AxisX.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea5.AxisX.IsStartedFromZero = False
        ChartArea5.AxisX.LabelStyle.ForeColor = System.Drawing.Color.WhiteSmoke
        ChartArea5.AxisX.LineColor = System.Drawing.Color.White
        ChartArea5.AxisX.MajorGrid.Enabled = False
        ChartArea5.AxisX.MajorGrid.LineColor = System.Drawing.Color.White
        ChartArea5.AxisX.MajorTickMark.LineColor = System.Drawing.Color.White
        ChartArea5.AxisX.ScaleBreakStyle.Enabled = True
        ChartArea5.AxisX.ScaleBreakStyle.LineColor = System.Drawing.Color.White
        ChartArea5.AxisX.ScrollBar.BackColor = System.Drawing.Color.DarkGray
        ChartArea5.AxisX.ScrollBar.ButtonColor = System.Drawing.Color.Gray
        ChartArea5.AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
        ChartArea5.AxisX.ScrollBar.LineColor = System.Drawing.Color.Gray
        ChartArea5.AxisX.ScrollBar.Size = 15.0R
        ChartArea5.AxisX.Title = "Volume, m3"
        ChartArea5.AxisX.TitleForeColor = System.Drawing.Color.White
        ChartArea5.AxisY.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea5.AxisY.IsLabelAutoFit = False
        ChartArea5.AxisY.IsStartedFromZero = False
        ChartArea5.AxisY.LabelStyle.ForeColor = System.Drawing.Color.White
        ChartArea5.AxisY.LineColor = System.Drawing.Color.White
        ChartArea5.AxisY.MajorGrid.Enabled = False
        ChartArea5.AxisY.MajorTickMark.LineColor = System.Drawing.Color.White
        ChartArea5.AxisY.ScrollBar.BackColor = System.Drawing.Color.DarkGray
        ChartArea5.AxisY.ScrollBar.ButtonColor = System.Drawing.Color.Gray
        ChartArea5.AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
        ChartArea5.AxisY.ScrollBar.LineColor = System.Drawing.Color.Gray
        ChartArea5.AxisY.ScrollBar.Size = 15.0R
        ChartArea5.AxisY.Title = "Pressure, Bar"
        ChartArea5.AxisY.TitleForeColor = System.Drawing.Color.White
        ChartArea5.BackColor = System.Drawing.Color.Transparent
        ChartArea5.CursorX.Interval = 0.001R
        ChartArea5.CursorX.IsUserEnabled = True
        ChartArea5.CursorX.IsUserSelectionEnabled = True
        ChartArea5.CursorY.IsUserEnabled = True
        ChartArea5.CursorY.IsUserSelectionEnabled = True
        ChartArea5.Name = "ChartArea1"
        Me.ChartPressureVsVolume.ChartAreas.Add(ChartArea5)
        Me.ChartPressureVsVolume.DataSource = Me.ChartPressureVsVolume.ChartAreas
        Me.ChartPressureVsVolume.Dock = System.Windows.Forms.DockStyle.Fill
        Legend5.Enabled = False
        Legend5.Name = "Legend1"
        Me.ChartPressureVsVolume.Legends.Add(Legend5)
        Me.ChartPressureVsVolume.Location = New System.Drawing.Point(0, 0)
        Me.ChartPressureVsVolume.Margin = New System.Windows.Forms.Padding(0)
        Me.ChartPressureVsVolume.Name = "ChartPressureVsVolume"
        Series6.ChartArea = "ChartArea1"
        Series6.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastPoint
        Series6.Color = System.Drawing.Color.DodgerBlue
        Series6.Legend = "Legend1"
        Series6.MarkerSize = 3
        Series6.Name = "Series1"
        Series6.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Double]
        Me.ChartPressureVsVolume.Series.Add(Series6)
        Me.ChartPressureVsVolume.Size = New System.Drawing.Size(492, 234)
        Me.ChartPressureVsVolume.TabIndex = 3
        Me.ChartPressureVsVolume.Text = "PressureVsTime"
        '
        'ChartPressureVsCrankAngle
        '
        Me.ChartPressureVsCrankAngle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ChartPressureVsCrankAngle.BorderlineColor = System.Drawing.Color.Gray
        Me.ChartPressureVsCrankAngle.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea6.AxisX.Interval = 60.0R
        ChartArea6.AxisX.LabelStyle.ForeColor = System.Drawing.Color.WhiteSmoke
        ChartArea6.AxisX.LineColor = System.Drawing.Color.White
        ChartArea6.AxisX.MajorGrid.Enabled = False
        ChartArea6.AxisX.MajorGrid.LineColor = System.Drawing.Color.White
        ChartArea6.AxisX.MajorTickMark.Interval = 60.0R
        ChartArea6.AxisX.MajorTickMark.LineColor = System.Drawing.Color.White
        ChartArea6.AxisX.Maximum = 720.0R
        ChartArea6.AxisX.Minimum = 0R
        ChartArea6.AxisX.ScaleBreakStyle.Enabled = True
        ChartArea6.AxisX.ScaleBreakStyle.LineColor = System.Drawing.Color.White
        ChartArea6.AxisX.ScrollBar.BackColor = System.Drawing.Color.DarkGray
        ChartArea6.AxisX.ScrollBar.ButtonColor = System.Drawing.Color.Gray
        ChartArea6.AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
        ChartArea6.AxisX.ScrollBar.LineColor = System.Drawing.Color.Gray
        ChartArea6.AxisX.ScrollBar.Size = 15.0R
        ChartArea6.AxisX.Title = "Crank Angle"
        ChartArea6.AxisX.TitleForeColor = System.Drawing.Color.White
        ChartArea6.AxisY.IsLabelAutoFit = False
        ChartArea6.AxisY.LabelStyle.ForeColor = System.Drawing.Color.White
        ChartArea6.AxisY.LineColor = System.Drawing.Color.White
        ChartArea6.AxisY.MajorGrid.Enabled = False
        ChartArea6.AxisY.MajorTickMark.LineColor = System.Drawing.Color.White
        ChartArea6.AxisY.ScrollBar.BackColor = System.Drawing.Color.DarkGray
        ChartArea6.AxisY.ScrollBar.ButtonColor = System.Drawing.Color.Gray
        ChartArea6.AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
        ChartArea6.AxisY.ScrollBar.LineColor = System.Drawing.Color.Gray
        ChartArea6.AxisY.ScrollBar.Size = 15.0R
        ChartArea6.AxisY.Title = "Pressure, Bar"
        ChartArea6.AxisY.TitleForeColor = System.Drawing.Color.White
        ChartArea6.BackColor = System.Drawing.Color.Transparent
        ChartArea6.CursorX.IsUserEnabled = True
        ChartArea6.CursorX.IsUserSelectionEnabled = True
        ChartArea6.CursorY.IsUserEnabled = True
        ChartArea6.CursorY.IsUserSelectionEnabled = True
        ChartArea6.Name = "ChartArea1"
        Me.ChartPressureVsCrankAngle.ChartAreas.Add(ChartArea6)
        Me.ChartPressureVsCrankAngle.DataSource = Me.ChartPressureVsCrankAngle.ChartAreas
        Me.ChartPressureVsCrankAngle.Dock = System.Windows.Forms.DockStyle.Fill
        Legend6.Enabled = False
        Legend6.Name = "Legend1"
        Me.ChartPressureVsCrankAngle.Legends.Add(Legend6)
        Me.ChartPressureVsCrankAngle.Location = New System.Drawing.Point(0, 0)
        Me.ChartPressureVsCrankAngle.Margin = New System.Windows.Forms.Padding(0)
        Me.ChartPressureVsCrankAngle.Name = "ChartPressureVsCrankAngle"
        Series7.ChartArea = "ChartArea1"
        Series7.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastPoint
        Series7.Color = System.Drawing.Color.DodgerBlue
        Series7.Legend = "Legend1"
        Series7.MarkerSize = 3
        Series7.Name = "Series1"
        Series8.ChartArea = "ChartArea1"
        Series8.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastPoint
        Series8.Legend = "Legend1"
        Series8.Name = "Series2"
        Me.ChartPressureVsCrankAngle.Series.Add(Series7)
        Me.ChartPressureVsCrankAngle.Series.Add(Series8)
        Me.ChartPressureVsCrankAngle.Size = New System.Drawing.Size(510, 234)
        Me.ChartPressureVsCrankAngle.TabIndex = 2
        Me.ChartPressureVsCrankAngle.Text = "PressureVsTime"
        '
        'SplitContainerUpDown
        '
        Me.SplitContainerUpDown.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerUpDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainerUpDown.Location = New System.Drawing.Point(-1, 0)
        Me.SplitContainerUpDown.Name = "SplitContainerUpDown"
        Me.SplitContainerUpDown.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerUpDown.Panel1
        '
        Me.SplitContainerUpDown.Panel1.Controls.Add(Me.SplitContainerLeftRight)
        Me.SplitContainerUpDown.Panel1MinSize = 0
        '
        'SplitContainerUpDown.Panel2
        '
        Me.SplitContainerUpDown.Panel2.Controls.Add(Me.ChartRawVsTime)
        Me.SplitContainerUpDown.Panel2MinSize = 0
        Me.SplitContainerUpDown.Size = New System.Drawing.Size(1008, 385)
        Me.SplitContainerUpDown.SplitterDistance = 236
        Me.SplitContainerUpDown.TabIndex = 6
        '
        'SplitContainerLeftRight
        '
        Me.SplitContainerLeftRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerLeftRight.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerLeftRight.Name = "SplitContainerLeftRight"
        '
        'SplitContainerLeftRight.Panel1
        '
        Me.SplitContainerLeftRight.Panel1.Controls.Add(Me.ChartPressureVsCrankAngle)
        '
        'SplitContainerLeftRight.Panel2
        '
        Me.SplitContainerLeftRight.Panel2.Controls.Add(Me.ChartPressureVsVolume)
        Me.SplitContainerLeftRight.Size = New System.Drawing.Size(1006, 234)
        Me.SplitContainerLeftRight.SplitterDistance = 510
        Me.SplitContainerLeftRight.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanelUserControlMain)
        Me.Panel1.Controls.Add(Me.StatusStripSystemStatus)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 387)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1008, 215)
        Me.Panel1.TabIndex = 7
        '
        'TableLayoutPanelUserControlMain
        '
        Me.TableLayoutPanelUserControlMain.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanelUserControlMain.ColumnCount = 5
        Me.TableLayoutPanelUserControlMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
        Me.TableLayoutPanelUserControlMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 235.0!))
        Me.TableLayoutPanelUserControlMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 195.0!))
        Me.TableLayoutPanelUserControlMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 470.0!))
        Me.TableLayoutPanelUserControlMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanelUserControlMain.Controls.Add(Me.TableLayoutPanel7, 3, 0)
        Me.TableLayoutPanelUserControlMain.Controls.Add(Me.TableLayoutPanel5, 2, 0)
        Me.TableLayoutPanelUserControlMain.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.TableLayoutPanelUserControlMain.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanelUserControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelUserControlMain.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelUserControlMain.Name = "TableLayoutPanelUserControlMain"
        Me.TableLayoutPanelUserControlMain.RowCount = 1
        Me.TableLayoutPanelUserControlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelUserControlMain.Size = New System.Drawing.Size(1008, 193)
        Me.TableLayoutPanelUserControlMain.TabIndex = 21
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.TableLayoutPanel8, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.LabelFile, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(542, 4)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(464, 185)
        Me.TableLayoutPanel7.TabIndex = 21
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.LabelOutputFile, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.LabelTestDescription, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxTestDescription, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxSaveDataFilePath, 1, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.ButtonOpenFile, 1, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.CheckBoxAutoSave, 0, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.Label1, 1, 5)
        Me.TableLayoutPanel8.Controls.Add(Me.ButtonSelectFileAndSave, 1, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.ButtonSave, 1, 3)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 25)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 6
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(464, 165)
        Me.TableLayoutPanel8.TabIndex = 0
        '
        'LabelOutputFile
        '
        Me.LabelOutputFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelOutputFile.AutoSize = True
        Me.LabelOutputFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelOutputFile.ForeColor = System.Drawing.Color.White
        Me.LabelOutputFile.Location = New System.Drawing.Point(3, 63)
        Me.LabelOutputFile.Name = "LabelOutputFile"
        Me.LabelOutputFile.Size = New System.Drawing.Size(58, 13)
        Me.LabelOutputFile.TabIndex = 16
        Me.LabelOutputFile.Text = "Output File"
        '
        'LabelTestDescription
        '
        Me.LabelTestDescription.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelTestDescription.AutoSize = True
        Me.LabelTestDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelTestDescription.ForeColor = System.Drawing.Color.White
        Me.LabelTestDescription.Location = New System.Drawing.Point(3, 7)
        Me.LabelTestDescription.Name = "LabelTestDescription"
        Me.LabelTestDescription.Size = New System.Drawing.Size(84, 13)
        Me.LabelTestDescription.TabIndex = 16
        Me.LabelTestDescription.Text = "Test Description"
        '
        'TextBoxTestDescription
        '
        Me.TextBoxTestDescription.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxTestDescription.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxTestDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxTestDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxTestDescription.Location = New System.Drawing.Point(93, 4)
        Me.TextBoxTestDescription.Name = "TextBoxTestDescription"
        Me.TextBoxTestDescription.Size = New System.Drawing.Size(368, 20)
        Me.TextBoxTestDescription.TabIndex = 12
        Me.TextBoxTestDescription.Text = "Write your description here"
        '
        'TextBoxSaveDataFilePath
        '
        Me.TextBoxSaveDataFilePath.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSaveDataFilePath.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxSaveDataFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSaveDataFilePath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxSaveDataFilePath.Location = New System.Drawing.Point(93, 60)
        Me.TextBoxSaveDataFilePath.Name = "TextBoxSaveDataFilePath"
        Me.TextBoxSaveDataFilePath.Size = New System.Drawing.Size(368, 20)
        Me.TextBoxSaveDataFilePath.TabIndex = 14
        Me.TextBoxSaveDataFilePath.Text = "C:\"
        '
        'ButtonOpenFile
        '
        Me.ButtonOpenFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonOpenFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonOpenFile.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonOpenFile.Location = New System.Drawing.Point(93, 31)
        Me.ButtonOpenFile.Name = "ButtonOpenFile"
        Me.ButtonOpenFile.Size = New System.Drawing.Size(75, 22)
        Me.ButtonOpenFile.TabIndex = 13
        Me.ButtonOpenFile.Text = "Open File"
        Me.ButtonOpenFile.UseVisualStyleBackColor = True
        '
        'CheckBoxAutoSave
        '
        Me.CheckBoxAutoSave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxAutoSave.AutoSize = True
        Me.CheckBoxAutoSave.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CheckBoxAutoSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxAutoSave.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxAutoSave.Location = New System.Drawing.Point(3, 117)
        Me.CheckBoxAutoSave.Name = "CheckBoxAutoSave"
        Me.CheckBoxAutoSave.Size = New System.Drawing.Size(73, 17)
        Me.CheckBoxAutoSave.TabIndex = 16
        Me.CheckBoxAutoSave.Text = "Auto Save"
        Me.ToolTipAutoSave.SetToolTip(Me.CheckBoxAutoSave, "Caution: Might generate excessive amount of data")
        Me.CheckBoxAutoSave.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Aquamarine
        Me.Label1.Location = New System.Drawing.Point(417, 146)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "VER 10"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'ButtonSelectFileAndSave
        '
        Me.ButtonSelectFileAndSave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ButtonSelectFileAndSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSelectFileAndSave.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonSelectFileAndSave.Location = New System.Drawing.Point(386, 115)
        Me.ButtonSelectFileAndSave.Name = "ButtonSelectFileAndSave"
        Me.ButtonSelectFileAndSave.Size = New System.Drawing.Size(75, 22)
        Me.ButtonSelectFileAndSave.TabIndex = 15
        Me.ButtonSelectFileAndSave.Text = "Save"
        Me.ButtonSelectFileAndSave.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ButtonSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSave.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonSave.Location = New System.Drawing.Point(314, 87)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(147, 22)
        Me.ButtonSave.TabIndex = 17
        Me.ButtonSave.Text = "Save With Date Code"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'LabelFile
        '
        Me.LabelFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelFile.AutoSize = True
        Me.LabelFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFile.ForeColor = System.Drawing.Color.White
        Me.LabelFile.Location = New System.Drawing.Point(3, 2)
        Me.LabelFile.Margin = New System.Windows.Forms.Padding(3, 0, 3, 4)
        Me.LabelFile.Name = "LabelFile"
        Me.LabelFile.Size = New System.Drawing.Size(162, 16)
        Me.LabelFile.TabIndex = 16
        Me.LabelFile.Text = "IMPORT/EXPORT DATA "
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel6, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelAnalyzedDataControl, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(346, 4)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(189, 185)
        Me.TableLayoutPanel5.TabIndex = 20
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.TextBoxPeakPressure, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TextBoxPeakPressureAngle, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.TextBoxImep, 1, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.TextBoxCoefficientOfVariationInImep, 1, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.LabelPeakPressure, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.LabelImep, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.ButtonAnalysis, 0, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.ButtonPV, 1, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.TextBoxStartOfIgnition, 1, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.LabelCoefficientOfVariationPercentageInImep, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.LabelSOI, 0, 4)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 25)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 6
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(189, 165)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'TextBoxPeakPressure
        '
        Me.TextBoxPeakPressure.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxPeakPressure.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxPeakPressure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPeakPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxPeakPressure.Location = New System.Drawing.Point(125, 3)
        Me.TextBoxPeakPressure.Name = "TextBoxPeakPressure"
        Me.TextBoxPeakPressure.ReadOnly = True
        Me.TextBoxPeakPressure.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxPeakPressure.TabIndex = 13
        Me.TextBoxPeakPressure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxPeakPressureAngle
        '
        Me.TextBoxPeakPressureAngle.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxPeakPressureAngle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPeakPressureAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxPeakPressureAngle.Location = New System.Drawing.Point(125, 28)
        Me.TextBoxPeakPressureAngle.Name = "TextBoxPeakPressureAngle"
        Me.TextBoxPeakPressureAngle.ReadOnly = True
        Me.TextBoxPeakPressureAngle.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxPeakPressureAngle.TabIndex = 12
        Me.TextBoxPeakPressureAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxImep
        '
        Me.TextBoxImep.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxImep.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxImep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxImep.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxImep.Location = New System.Drawing.Point(125, 53)
        Me.TextBoxImep.Name = "TextBoxImep"
        Me.TextBoxImep.ReadOnly = True
        Me.TextBoxImep.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxImep.TabIndex = 14
        Me.TextBoxImep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxCoefficientOfVariationInImep
        '
        Me.TextBoxCoefficientOfVariationInImep.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxCoefficientOfVariationInImep.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxCoefficientOfVariationInImep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCoefficientOfVariationInImep.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxCoefficientOfVariationInImep.Location = New System.Drawing.Point(125, 78)
        Me.TextBoxCoefficientOfVariationInImep.Name = "TextBoxCoefficientOfVariationInImep"
        Me.TextBoxCoefficientOfVariationInImep.ReadOnly = True
        Me.TextBoxCoefficientOfVariationInImep.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxCoefficientOfVariationInImep.TabIndex = 15
        Me.TextBoxCoefficientOfVariationInImep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelPeakPressure
        '
        Me.LabelPeakPressure.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelPeakPressure.AutoSize = True
        Me.LabelPeakPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelPeakPressure.ForeColor = System.Drawing.Color.White
        Me.LabelPeakPressure.Location = New System.Drawing.Point(3, 6)
        Me.LabelPeakPressure.Name = "LabelPeakPressure"
        Me.LabelPeakPressure.Size = New System.Drawing.Size(76, 13)
        Me.LabelPeakPressure.TabIndex = 16
        Me.LabelPeakPressure.Text = "Peak Pressure"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(3, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Peak Pressure Angle"
        '
        'LabelImep
        '
        Me.LabelImep.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelImep.AutoSize = True
        Me.LabelImep.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelImep.ForeColor = System.Drawing.Color.White
        Me.LabelImep.Location = New System.Drawing.Point(3, 56)
        Me.LabelImep.Name = "LabelImep"
        Me.LabelImep.Size = New System.Drawing.Size(58, 13)
        Me.LabelImep.TabIndex = 17
        Me.LabelImep.Text = "IMEP (Bar)"
        '
        'ButtonAnalysis
        '
        Me.ButtonAnalysis.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonAnalysis.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAnalysis.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonAnalysis.Location = New System.Drawing.Point(3, 134)
        Me.ButtonAnalysis.Name = "ButtonAnalysis"
        Me.ButtonAnalysis.Size = New System.Drawing.Size(59, 22)
        Me.ButtonAnalysis.TabIndex = 11
        Me.ButtonAnalysis.Text = "Analysis"
        Me.ButtonAnalysis.UseVisualStyleBackColor = True
        Me.ButtonAnalysis.Visible = False
        '
        'ButtonPV
        '
        Me.ButtonPV.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonPV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonPV.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonPV.Location = New System.Drawing.Point(125, 134)
        Me.ButtonPV.Name = "ButtonPV"
        Me.ButtonPV.Size = New System.Drawing.Size(61, 22)
        Me.ButtonPV.TabIndex = 11
        Me.ButtonPV.Text = "PV Graph"
        Me.ButtonPV.UseVisualStyleBackColor = True
        Me.ButtonPV.Visible = False
        '
        'TextBoxStartOfIgnition
        '
        Me.TextBoxStartOfIgnition.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxStartOfIgnition.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxStartOfIgnition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxStartOfIgnition.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxStartOfIgnition.Location = New System.Drawing.Point(125, 103)
        Me.TextBoxStartOfIgnition.Name = "TextBoxStartOfIgnition"
        Me.TextBoxStartOfIgnition.ReadOnly = True
        Me.TextBoxStartOfIgnition.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxStartOfIgnition.TabIndex = 15
        Me.TextBoxStartOfIgnition.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelCoefficientOfVariationPercentageInImep
        '
        Me.LabelCoefficientOfVariationPercentageInImep.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelCoefficientOfVariationPercentageInImep.AutoSize = True
        Me.LabelCoefficientOfVariationPercentageInImep.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCoefficientOfVariationPercentageInImep.ForeColor = System.Drawing.Color.White
        Me.LabelCoefficientOfVariationPercentageInImep.Location = New System.Drawing.Point(3, 81)
        Me.LabelCoefficientOfVariationPercentageInImep.Name = "LabelCoefficientOfVariationPercentageInImep"
        Me.LabelCoefficientOfVariationPercentageInImep.Size = New System.Drawing.Size(81, 13)
        Me.LabelCoefficientOfVariationPercentageInImep.TabIndex = 18
        Me.LabelCoefficientOfVariationPercentageInImep.Text = "COV of IMEP %"
        '
        'LabelSOI
        '
        Me.LabelSOI.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelSOI.AutoSize = True
        Me.LabelSOI.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelSOI.ForeColor = System.Drawing.Color.White
        Me.LabelSOI.Location = New System.Drawing.Point(3, 106)
        Me.LabelSOI.Name = "LabelSOI"
        Me.LabelSOI.Size = New System.Drawing.Size(78, 13)
        Me.LabelSOI.TabIndex = 18
        Me.LabelSOI.Text = "Start of Ignition"
        '
        'LabelAnalyzedDataControl
        '
        Me.LabelAnalyzedDataControl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelAnalyzedDataControl.AutoSize = True
        Me.LabelAnalyzedDataControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelAnalyzedDataControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAnalyzedDataControl.ForeColor = System.Drawing.Color.White
        Me.LabelAnalyzedDataControl.Location = New System.Drawing.Point(3, 2)
        Me.LabelAnalyzedDataControl.Margin = New System.Windows.Forms.Padding(3, 0, 3, 4)
        Me.LabelAnalyzedDataControl.Name = "LabelAnalyzedDataControl"
        Me.LabelAnalyzedDataControl.Size = New System.Drawing.Size(96, 16)
        Me.LabelAnalyzedDataControl.TabIndex = 16
        Me.LabelAnalyzedDataControl.Text = "Analyzed Data"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelGraphControl, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(110, 4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(229, 185)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelStartCycle, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TBStartCyc, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelNumberOfCycle, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TBNumCyc, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelTotalCycles, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.TBTotCyc, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelCyclesInAveragedData, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxCyclesInAveragedData, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.CBAvg, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.LabelExcludedCycles, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxCyclesExcludedFromAveragedData, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.TrackStart, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonRefreshGraph, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonView, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.TBPin, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.CBAutoAlign, 2, 4)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 20)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 6
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(229, 165)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(151, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Press Intake:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelStartCycle
        '
        Me.LabelStartCycle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelStartCycle.AutoSize = True
        Me.LabelStartCycle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelStartCycle.ForeColor = System.Drawing.Color.White
        Me.LabelStartCycle.Location = New System.Drawing.Point(3, 9)
        Me.LabelStartCycle.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.LabelStartCycle.Name = "LabelStartCycle"
        Me.LabelStartCycle.Size = New System.Drawing.Size(58, 13)
        Me.LabelStartCycle.TabIndex = 16
        Me.LabelStartCycle.Text = "Start Cycle"
        '
        'TBStartCyc
        '
        Me.TBStartCyc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TBStartCyc.BackColor = System.Drawing.Color.White
        Me.TBStartCyc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBStartCyc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TBStartCyc.Location = New System.Drawing.Point(106, 3)
        Me.TBStartCyc.Name = "TBStartCyc"
        Me.TBStartCyc.Size = New System.Drawing.Size(34, 20)
        Me.TBStartCyc.TabIndex = 5
        Me.TBStartCyc.Text = "1"
        Me.TBStartCyc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelNumberOfCycle
        '
        Me.LabelNumberOfCycle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelNumberOfCycle.AutoSize = True
        Me.LabelNumberOfCycle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelNumberOfCycle.ForeColor = System.Drawing.Color.White
        Me.LabelNumberOfCycle.Location = New System.Drawing.Point(3, 34)
        Me.LabelNumberOfCycle.Name = "LabelNumberOfCycle"
        Me.LabelNumberOfCycle.Size = New System.Drawing.Size(91, 13)
        Me.LabelNumberOfCycle.TabIndex = 16
        Me.LabelNumberOfCycle.Text = "Cycles To Display"
        '
        'TBNumCyc
        '
        Me.TBNumCyc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TBNumCyc.BackColor = System.Drawing.Color.White
        Me.TBNumCyc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBNumCyc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TBNumCyc.Location = New System.Drawing.Point(106, 30)
        Me.TBNumCyc.Name = "TBNumCyc"
        Me.TBNumCyc.Size = New System.Drawing.Size(34, 20)
        Me.TBNumCyc.TabIndex = 6
        Me.TBNumCyc.Text = "1"
        Me.TBNumCyc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelTotalCycles
        '
        Me.LabelTotalCycles.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelTotalCycles.AutoSize = True
        Me.LabelTotalCycles.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelTotalCycles.ForeColor = System.Drawing.Color.White
        Me.LabelTotalCycles.Location = New System.Drawing.Point(3, 61)
        Me.LabelTotalCycles.Name = "LabelTotalCycles"
        Me.LabelTotalCycles.Size = New System.Drawing.Size(65, 13)
        Me.LabelTotalCycles.TabIndex = 16
        Me.LabelTotalCycles.Text = "Total Cycles"
        '
        'TBTotCyc
        '
        Me.TBTotCyc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TBTotCyc.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TBTotCyc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBTotCyc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TBTotCyc.Location = New System.Drawing.Point(106, 57)
        Me.TBTotCyc.Name = "TBTotCyc"
        Me.TBTotCyc.ReadOnly = True
        Me.TBTotCyc.Size = New System.Drawing.Size(34, 20)
        Me.TBTotCyc.TabIndex = 7
        Me.TBTotCyc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelCyclesInAveragedData
        '
        Me.LabelCyclesInAveragedData.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelCyclesInAveragedData.AutoSize = True
        Me.LabelCyclesInAveragedData.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCyclesInAveragedData.ForeColor = System.Drawing.Color.White
        Me.LabelCyclesInAveragedData.Location = New System.Drawing.Point(3, 88)
        Me.LabelCyclesInAveragedData.Name = "LabelCyclesInAveragedData"
        Me.LabelCyclesInAveragedData.Size = New System.Drawing.Size(91, 13)
        Me.LabelCyclesInAveragedData.TabIndex = 16
        Me.LabelCyclesInAveragedData.Text = "In Averaged Data"
        '
        'TextBoxCyclesInAveragedData
        '
        Me.TextBoxCyclesInAveragedData.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxCyclesInAveragedData.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxCyclesInAveragedData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCyclesInAveragedData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxCyclesInAveragedData.Location = New System.Drawing.Point(106, 84)
        Me.TextBoxCyclesInAveragedData.Name = "TextBoxCyclesInAveragedData"
        Me.TextBoxCyclesInAveragedData.ReadOnly = True
        Me.TextBoxCyclesInAveragedData.Size = New System.Drawing.Size(34, 20)
        Me.TextBoxCyclesInAveragedData.TabIndex = 8
        Me.TextBoxCyclesInAveragedData.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CBAvg
        '
        Me.CBAvg.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CBAvg.AutoSize = True
        Me.CBAvg.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TableLayoutPanel4.SetColumnSpan(Me.CBAvg, 2)
        Me.CBAvg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CBAvg.ForeColor = System.Drawing.Color.Black
        Me.CBAvg.Location = New System.Drawing.Point(106, 141)
        Me.CBAvg.Name = "CBAvg"
        Me.CBAvg.Size = New System.Drawing.Size(69, 17)
        Me.CBAvg.TabIndex = 11
        Me.CBAvg.Text = "Averaged"
        Me.ToolTipAutoSave.SetToolTip(Me.CBAvg, "Display Averag of all cycles")
        Me.CBAvg.UseVisualStyleBackColor = False
        '
        'LabelExcludedCycles
        '
        Me.LabelExcludedCycles.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelExcludedCycles.AutoSize = True
        Me.LabelExcludedCycles.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelExcludedCycles.ForeColor = System.Drawing.Color.White
        Me.LabelExcludedCycles.Location = New System.Drawing.Point(3, 115)
        Me.LabelExcludedCycles.Name = "LabelExcludedCycles"
        Me.LabelExcludedCycles.Size = New System.Drawing.Size(85, 13)
        Me.LabelExcludedCycles.TabIndex = 16
        Me.LabelExcludedCycles.Text = "Excluded Cycles"
        '
        'TextBoxCyclesExcludedFromAveragedData
        '
        Me.TextBoxCyclesExcludedFromAveragedData.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TextBoxCyclesExcludedFromAveragedData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCyclesExcludedFromAveragedData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxCyclesExcludedFromAveragedData.Location = New System.Drawing.Point(106, 111)
        Me.TextBoxCyclesExcludedFromAveragedData.Name = "TextBoxCyclesExcludedFromAveragedData"
        Me.TextBoxCyclesExcludedFromAveragedData.ReadOnly = True
        Me.TextBoxCyclesExcludedFromAveragedData.Size = New System.Drawing.Size(34, 20)
        Me.TextBoxCyclesExcludedFromAveragedData.TabIndex = 9
        Me.TextBoxCyclesExcludedFromAveragedData.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TrackStart
        '
        Me.TrackStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrackStart.Location = New System.Drawing.Point(146, 3)
        Me.TrackStart.Minimum = 1
        Me.TrackStart.Name = "TrackStart"
        Me.TrackStart.Size = New System.Drawing.Size(80, 21)
        Me.TrackStart.TabIndex = 18
        Me.TrackStart.Value = 2
        '
        'ButtonRefreshGraph
        '
        Me.ButtonRefreshGraph.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonRefreshGraph.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonRefreshGraph.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonRefreshGraph.Location = New System.Drawing.Point(146, 30)
        Me.ButtonRefreshGraph.Name = "ButtonRefreshGraph"
        Me.ButtonRefreshGraph.Size = New System.Drawing.Size(75, 21)
        Me.ButtonRefreshGraph.TabIndex = 6
        Me.ButtonRefreshGraph.Text = "Refresh Graph"
        Me.ToolTipAutoSave.SetToolTip(Me.ButtonRefreshGraph, "Re-draw the data with current Config")
        Me.ButtonRefreshGraph.UseVisualStyleBackColor = True
        '
        'ButtonView
        '
        Me.ButtonView.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonView.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonView.Location = New System.Drawing.Point(3, 139)
        Me.ButtonView.Name = "ButtonView"
        Me.ButtonView.Size = New System.Drawing.Size(97, 21)
        Me.ButtonView.TabIndex = 19
        Me.ButtonView.Text = "Grafic Analysis"
        Me.ButtonView.UseVisualStyleBackColor = True
        '
        'TBPin
        '
        Me.TBPin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.TBPin.Location = New System.Drawing.Point(164, 84)
        Me.TBPin.Name = "TBPin"
        Me.TBPin.Size = New System.Drawing.Size(43, 20)
        Me.TBPin.TabIndex = 20
        Me.ToolTipAutoSave.SetToolTip(Me.TBPin, "Intake Pressure (bar)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Typically 0.8 - 1.0 (NA)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or 0.8-1.6 if" & Global.Microsoft.VisualBasic.ChrW(32) & "Boosted")
        '
        'CBAutoAlign
        '
        Me.CBAutoAlign.AutoSize = True
        Me.CBAutoAlign.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CBAutoAlign.ForeColor = System.Drawing.Color.Black
        Me.CBAutoAlign.Location = New System.Drawing.Point(146, 111)
        Me.CBAutoAlign.Name = "CBAutoAlign"
        Me.CBAutoAlign.Size = New System.Drawing.Size(74, 17)
        Me.CBAutoAlign.TabIndex = 21
        Me.CBAutoAlign.Text = "Auto Align"
        Me.CBAutoAlign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTipAutoSave.SetToolTip(Me.CBAutoAlign, "Aligns Index & Zero Voltage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click REFRESH to re-draw")
        Me.CBAutoAlign.UseVisualStyleBackColor = False
        '
        'LabelGraphControl
        '
        Me.LabelGraphControl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelGraphControl.AutoSize = True
        Me.LabelGraphControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelGraphControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGraphControl.ForeColor = System.Drawing.Color.White
        Me.LabelGraphControl.Location = New System.Drawing.Point(3, 0)
        Me.LabelGraphControl.Margin = New System.Windows.Forms.Padding(3, 0, 3, 4)
        Me.LabelGraphControl.Name = "LabelGraphControl"
        Me.LabelGraphControl.Size = New System.Drawing.Size(45, 16)
        Me.LabelGraphControl.TabIndex = 16
        Me.LabelGraphControl.Text = "Graph"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.LabelDataCaptureControl, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonConfiguration, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(99, 185)
        Me.TableLayoutPanel3.TabIndex = 19
        '
        'LabelDataCaptureControl
        '
        Me.LabelDataCaptureControl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelDataCaptureControl.AutoSize = True
        Me.LabelDataCaptureControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelDataCaptureControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDataCaptureControl.ForeColor = System.Drawing.Color.White
        Me.LabelDataCaptureControl.Location = New System.Drawing.Point(3, 2)
        Me.LabelDataCaptureControl.Margin = New System.Windows.Forms.Padding(3, 0, 3, 4)
        Me.LabelDataCaptureControl.Name = "LabelDataCaptureControl"
        Me.LabelDataCaptureControl.Size = New System.Drawing.Size(87, 16)
        Me.LabelDataCaptureControl.TabIndex = 16
        Me.LabelDataCaptureControl.Text = "Data Capture"
        '
        'ButtonConfiguration
        '
        Me.ButtonConfiguration.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonConfiguration.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonConfiguration.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonConfiguration.Location = New System.Drawing.Point(3, 156)
        Me.ButtonConfiguration.Name = "ButtonConfiguration"
        Me.ButtonConfiguration.Size = New System.Drawing.Size(75, 23)
        Me.ButtonConfiguration.TabIndex = 4
        Me.ButtonConfiguration.Text = "Config"
        Me.ButtonConfiguration.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonRunOnce)
        Me.FlowLayoutPanel1.Controls.Add(Me.CheckBoxMonitoring)
        Me.FlowLayoutPanel1.Controls.Add(Me.CheckBoxTimeBased)
        Me.FlowLayoutPanel1.Controls.Add(Me.ButtonStop)
        Me.FlowLayoutPanel1.Controls.Add(Me.CBSparkX)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 25)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(99, 125)
        Me.FlowLayoutPanel1.TabIndex = 3
        '
        'ButtonRunOnce
        '
        Me.ButtonRunOnce.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonRunOnce.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonRunOnce.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonRunOnce.Location = New System.Drawing.Point(3, 3)
        Me.ButtonRunOnce.Name = "ButtonRunOnce"
        Me.ButtonRunOnce.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRunOnce.TabIndex = 0
        Me.ButtonRunOnce.Text = "Run Once"
        Me.ButtonRunOnce.UseVisualStyleBackColor = True
        '
        'CheckBoxMonitoring
        '
        Me.CheckBoxMonitoring.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxMonitoring.AutoSize = True
        Me.CheckBoxMonitoring.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CheckBoxMonitoring.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxMonitoring.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxMonitoring.Location = New System.Drawing.Point(3, 32)
        Me.CheckBoxMonitoring.Name = "CheckBoxMonitoring"
        Me.CheckBoxMonitoring.Size = New System.Drawing.Size(72, 17)
        Me.CheckBoxMonitoring.TabIndex = 1
        Me.CheckBoxMonitoring.Text = "Monitoring"
        Me.CheckBoxMonitoring.UseVisualStyleBackColor = False
        '
        'CheckBoxTimeBased
        '
        Me.CheckBoxTimeBased.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxTimeBased.AutoSize = True
        Me.CheckBoxTimeBased.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CheckBoxTimeBased.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxTimeBased.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxTimeBased.Location = New System.Drawing.Point(3, 55)
        Me.CheckBoxTimeBased.Name = "CheckBoxTimeBased"
        Me.CheckBoxTimeBased.Size = New System.Drawing.Size(78, 17)
        Me.CheckBoxTimeBased.TabIndex = 2
        Me.CheckBoxTimeBased.Text = "Time based"
        Me.CheckBoxTimeBased.UseVisualStyleBackColor = False
        '
        'ButtonStop
        '
        Me.ButtonStop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonStop.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonStop.Location = New System.Drawing.Point(3, 78)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(75, 23)
        Me.ButtonStop.TabIndex = 3
        Me.ButtonStop.Text = "Stop"
        Me.ButtonStop.UseVisualStyleBackColor = True
        '
        'CBSparkX
        '
        Me.CBSparkX.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CBSparkX.AutoSize = True
        Me.CBSparkX.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CBSparkX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CBSparkX.ForeColor = System.Drawing.Color.Black
        Me.CBSparkX.Location = New System.Drawing.Point(3, 107)
        Me.CBSparkX.Name = "CBSparkX"
        Me.CBSparkX.Size = New System.Drawing.Size(61, 17)
        Me.CBSparkX.TabIndex = 22
        Me.CBSparkX.Text = "Spark X"
        Me.ToolTipAutoSave.SetToolTip(Me.CBSparkX, "Removes ""Spark Noise"" from data")
        Me.CBSparkX.UseVisualStyleBackColor = False
        '
        'StatusStripSystemStatus
        '
        Me.StatusStripSystemStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StatusStripSystemStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelStatus, Me.ToolStripProgressBarProgress, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabelVersion, Me.ToolStripStatusLabel1})
        Me.StatusStripSystemStatus.Location = New System.Drawing.Point(0, 193)
        Me.StatusStripSystemStatus.Name = "StatusStripSystemStatus"
        Me.StatusStripSystemStatus.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStripSystemStatus.SizingGrip = False
        Me.StatusStripSystemStatus.TabIndex = 17
        '
        'ToolStripStatusLabelStatus
        '
        Me.ToolStripStatusLabelStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStripStatusLabelStatus.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabelStatus.Name = "ToolStripStatusLabelStatus"
        Me.ToolStripStatusLabelStatus.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabelStatus.Text = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabelStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripProgressBarProgress
        '
        Me.ToolStripProgressBarProgress.AutoSize = False
        Me.ToolStripProgressBarProgress.Name = "ToolStripProgressBarProgress"
        Me.ToolStripProgressBarProgress.Size = New System.Drawing.Size(150, 16)
        Me.ToolStripProgressBarProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ToolStripProgressBarProgress.Visible = False
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(874, 17)
        Me.ToolStripStatusLabel2.Spring = True
        '
        'ToolStripStatusLabelVersion
        '
        Me.ToolStripStatusLabelVersion.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabelVersion.Name = "ToolStripStatusLabelVersion"
        Me.ToolStripStatusLabelVersion.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'ToolTipAutoSave
        '
        Me.ToolTipAutoSave.ToolTipTitle = "Every data capture will be saved to a separate file"
        '
        'openDialog
        '
        Me.openDialog.FileName = "OpenFileDialog1"
        '
        'FormCombustionAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ClientSize = New System.Drawing.Size(1008, 602)
        Me.Controls.Add(Me.SplitContainerUpDown)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MinimumSize = New System.Drawing.Size(1024, 640)
        Me.Name = "FormCombustionAnalysis"
        Me.Text = "Focus Combustion Analysis System"
        CType(Me.ChartRawVsTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartPressureVsVolume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartPressureVsCrankAngle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerUpDown.Panel1.ResumeLayout(False)
        Me.SplitContainerUpDown.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerUpDown.ResumeLayout(False)
        Me.SplitContainerLeftRight.Panel1.ResumeLayout(False)
        Me.SplitContainerLeftRight.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerLeftRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerLeftRight.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanelUserControlMain.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.TrackStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.StatusStripSystemStatus.ResumeLayout(False)
        Me.StatusStripSystemStatus.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
