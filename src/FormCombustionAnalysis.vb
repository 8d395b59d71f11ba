' Holds the state of the combustion-analysis window: a buffered analog-input control for
' acquisition, a configuration form and a graph view, three chart references, capture counters,
' sensor, encoder and engine descriptions, option flags, and the paths of the settings files. Many
' fields are public, so other classes can read or set them directly. Field initializers run when
' the form instance is created, so the control, both forms and the path strings exist before the
' constructor body runs.
Imports Automation.BDaq
Imports System.ComponentModel
Imports CombustionAnalysis.Model
Imports CombustionAnalysis.Extension
Imports CombustionAnalysis.Helper
Imports CombustionAnalysis.Enumeration
Imports CombustionAnalysis.UserControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormCombustionAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so this class can handle the configuration form's events through Handles
    ''' clauses.
    ''' </summary>
    Private WithEvents FormConfigurations As Configurations = New Configurations()

    Private WithEvents FormView As GraphView = New GraphView()
    ''' <summary>
    ''' Buffered analog-input control from the acquisition library; WithEvents lets this class
    ''' handle its events through Handles clauses.
    ''' </summary>
    Public WithEvents AnalogInputControl As BufferedAiCtrl = New BufferedAiCtrl()

    Public TimeSampleRate As Integer 'Sample rate in time based sampling
    Private TimeSampleSize As Integer 'Sample size in time based sampling

    Private PressureVsCrankAngleChart As darkChart
    Private PressureVsVolumeChart As darkChart
    Private RawVsTimeChart As darkChart

    Public VBDC As Double 'Volume at BDC
    Public Pin As Double 'Intake Preesure
    Public Fact As Double
    Public Facta As Double
    Public Pmin As Double 'min pressure in cycle start of p-rise
    Public P1Z As Double 'P1 at begning of zeroing sequence
    Public RevCount As Integer 'number of revolution
    Public call2x As Boolean
#Region " CAPTUREE DATA"
    ' ----Begin Capture Control Variables----
    Private LatchedNumberOfSample As Integer 'Sample target number
    Private TargetedNumberOfSample As Integer
    Private DeviceNumber As Integer
    Private StartChannel As Integer
    ''' <summary>
    ''' Both counters start at zero for each new form instance.
    ''' </summary>
    Private NumberOfSampleCaptured As Integer = 0
    Private offset As Integer = 0
    ''' <summary>
    ''' Stays Nothing until an array is assigned, so code must check it before indexing.
    ''' </summary>
    Public AnalogInputRawData() As Double
    Public TimeBasedNumberOfChannel As Integer
    ' ----End Capture Control Variables----

#End Region
    Private CombustionData As CombustionData

    ''Put in common data structure
    Private PressureSensor1 As AnalogSensor
    ''' <summary>
    ''' Nullable structures: Nothing means no sensor value has been set, which is tracked apart from
    ''' the IsPressureSensor2Enabled and IsPressureSensor3Enabled flags.
    ''' </summary>
    Private PressureSensor2 As AnalogSensor?
    Private PressureSensor3 As AnalogSensor?
    Public Encoder As Encoder
    Private Engine As Engine
    Private IsPressureSensor2Enabled As Boolean
    Private IsPressureSensor3Enabled As Boolean
    Private ShowIndicatedTorque As Boolean

    ''' <summary>
    ''' CheckState can be Indeterminate as well as Checked or Unchecked, so tests on these three
    ''' fields should not treat them as plain booleans.
    ''' </summary>
    Public AutoZeroVoltage As CheckState
    Public AutoIndexAngle As CheckState
    Public AutoPPRDetect As CheckState

    'Application Settings: a folder under the user's application-data folder holds the settings
    ' file and, beside it, the pointer file that names the settings file to load.
    Private ApplicationSettings As Settings
    Private ApplicationSettingsFolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "ApplicationCombustionAnalysis")
    ''' <summary>
    ''' Instance initializers run in declaration order, so ApplicationSettingsFolder must stay above
    ''' the two paths built from it; otherwise Path.Combine would receive Nothing and throw
    ''' ArgumentNullException when the form is created.
    ''' </summary>
    Private ApplicationSettingsFilePath As String = IO.Path.Combine(ApplicationSettingsFolder, "Config.bin")

    Private CurrentConfigurationFilePath As String = IO.Path.Combine(ApplicationSettingsFolder, "CurrentConfiguration.txt")
    Private SaveDataFilePath As String
    Private TestDescription As String
    Private ChartDidPainted As Boolean

    ''' <summary>
    ''' Only this view flag starts True; the other option flags start False.
    ''' </summary>
    Private IsRawVsTimeChartVisible As Boolean = True
    Private IsAverageSelected As Boolean
    Private IsShowPressureRiseSelected As Boolean
    Private IsAutoSave As Boolean
    Private chartStartCycleValue As Integer
    Private ChartNumberOfCycle As Integer
    ''' <summary>
    ''' Designer container for components that are disposed with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButtonRunOnce As System.Windows.Forms.Button
    Friend WithEvents CheckBoxMonitoring As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTimeBased As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonStop As System.Windows.Forms.Button
    Friend WithEvents CheckBoxAutoSave As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTipAutoSave As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonView As System.Windows.Forms.Button
    Friend WithEvents TextBoxStartOfIgnition As System.Windows.Forms.TextBox
    Friend WithEvents LabelCoefficientOfVariationPercentageInImep As System.Windows.Forms.Label
    Friend WithEvents openDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TBPin As System.Windows.Forms.TextBox
    Friend WithEvents CBSparkX As System.Windows.Forms.CheckBox
    Friend WithEvents CBAutoAlign As System.Windows.Forms.CheckBox

End Class
