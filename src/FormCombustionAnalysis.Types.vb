' Holds the nested types used by the combustion analysis form: a serializable settings structure,
' an enum naming four graph kinds, an enum of form status values, two parameterless delegates, and
' a structure that keeps scaled analog input as separate pressure and index voltage lists.
Partial Public Class FormCombustionAnalysis
    Inherits System.Windows.Forms.Form

    <Serializable>
    Private Structure Settings
        Public Property NumberOfSample As Integer
        Public Property DeviceNumber As Integer
        Public Property StartChannel As Integer
        Public Property Encoder As Encoder
        Public Property Engine As Engine
        Public Property MonitorInterval As Integer
        Public Property TimeSampleRate As Integer
        Public Property TimeSampleSize As Integer
        Public Property PressureSensor1 As AnalogSensor
        ''' <summary>
        ''' The second and third pressure sensors are nullable fields rather than properties, and
        ''' the enable flags below are stored apart from whether a value is present.
        ''' </summary>
        Public PressureSensor2 As AnalogSensor?
        Public PressureSensor3 As AnalogSensor?
        Public Property IsPressureSensor2Enabled As Boolean
        Public Property IsPressureSensor3Enabled As Boolean

        ''' <summary>
        ''' Only the sample count is set here, and every other member keeps its type's default
        ''' value.
        ''' </summary>
        Public Sub New(numberOfSample As Integer)
            Me.NumberOfSample = numberOfSample
        End Sub
    End Structure

    Private Delegate Sub DataUpdatedDelegate()

    Public Enum Graphs
        RawVsTime
        PressureVsCrankAngle
        PressureVsVolume
        PressureRiseVsCrankAngle
    End Enum

    Public Structure SplittedAnalogInputScaledData
        Public PressureVoltage As List(Of Double)
        Public IndexVoltage As List(Of Double)

        ''' <summary>
        ''' Names the two lists, with PressureVoltage as 0 and IndexVoltage as 1 in declaration
        ''' order.
        ''' </summary>
        Public Enum Column
            PressureVoltage
            IndexVoltage
        End Enum
    End Structure

    Public Enum Status
        Ready
        DaqError
        CapturingData
        UpdatingGraph
    End Enum

    Private Delegate Sub UpdateUI()

End Class
