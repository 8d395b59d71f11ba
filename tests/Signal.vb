Imports System.Globalization
Imports ApplicationCombustionAnalysis

''' <summary>
''' A steady four-stroke engine as the card delivers it: 361 scans per revolution (one a degree
''' and the index pulse's own), the index 10 degrees before each top dead centre, and the cylinder
''' pressure in volts for the default sensor (500 mV at 1 bar, 1.44 mV/bar).
''' </summary>
Public Module Signal
    Public Const ScansPerCycle As Integer = 722
    Public Const PeakAngle As Double = 372
    Public Const IndexAngle As Double = -10
    Public ReadOnly SyntheticEngine As New Engine(60, 48, 100, 20, Engine.StrokeNumber.FourStroke)
    Public ReadOnly SyntheticEncoder As New Encoder(720, IndexAngle, 2)
    Public ReadOnly SyntheticSensor As New AnalogSensor("Synthetic", 1.44, AnalogSensor.SensitivityUnit.mVPerBar, 500)

    ''' <summary>
    ''' Polytropic compression and expansion from 1 bar, with a combustion bump at PeakAngle (bar).
    ''' </summary>
    Public Function Pressure(angle As Double, Optional combustion As Double = 25) As Double
        If angle < 180 OrElse angle > 540 Then Return 1
        Return (SyntheticEngine.VolumeAt(180) / SyntheticEngine.VolumeAt(angle)) ^ 1.3 + combustion * Math.Exp(-((angle - PeakAngle) / 14) ^ 2)
    End Function

    ''' <summary>
    ''' The highest pressure the scans hold.
    ''' </summary>
    Public Function PeakPressure(Optional combustion As Double = 25) As Double
        Return Enumerable.Range(0, 720).Max(Function(angle) Pressure(angle, combustion))
    End Function

    Public Function Volts(bar As Double) As Double
        Return 0.5 + (bar - 1) * 0.00144
    End Function

    ''' <summary>
    ''' Scans of the index and pressure channels; each further pressure column is pressure 1 at
    ''' half the combustion.
    ''' </summary>
    Public Function Scans(cycles As Integer, Optional combustion As Double = 25, Optional pressures As Integer = 1, Optional withIndex As Boolean = True) As List(Of Double())
        Dim rows As New List(Of Double())
        For cycle As Integer = 1 To cycles
            For angle As Integer = 0 To 719
                Dim degree As Integer = angle Mod 360
                Dim row As New List(Of Double) From {If(withIndex AndAlso (degree = 350 OrElse degree = 351), 5, 0)}
                row.Add(Volts(Pressure(angle, combustion)))
                For column As Integer = 2 To pressures
                    row.Add(Volts(Pressure(angle, combustion / 2)))
                Next
                If degree = 350 AndAlso withIndex Then rows.Add(row.ToArray())
                rows.Add(row.ToArray())
            Next
        Next
        Return rows
    End Function

    Public Function Interlaced(rows As List(Of Double())) As Double()
        Return rows.SelectMany(Function(row) row).ToArray()
    End Function

    Public Function WriteFile(rows As List(Of Double())) As String
        Dim file As String = Path.Combine(Ui.NewFolder(), "signal.csv")
        IO.File.WriteAllLines(file, rows.Select(Function(row) String.Join(",", row.Select(Function(v) v.ToString("F5", CultureInfo.InvariantCulture)))))
        Return file
    End Function
End Module
