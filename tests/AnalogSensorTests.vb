Imports ApplicationCombustionAnalysis

Public Class AnalogSensorTests
    <Fact>
    Public Sub SensitivityConversionGivesVoltsPerBarForEachUnit()
        ' The constructor takes mV, as the Configuration dialog shows them.
        Dim perBar As New AnalogSensor("p1", 1.44, AnalogSensor.SensitivityUnit.mVPerBar, 500)
        Dim perPsi As New AnalogSensor("p2", 1.44, AnalogSensor.SensitivityUnit.mVPerPsi, 500)

        Assert.Equal(0.5, perBar.ZeroVoltage, 9)
        Assert.Equal(0.00144, perBar.SensitivityConversion(), 9)
        Assert.Equal(0.00144 * 14.503773773, perPsi.SensitivityConversion(), 9)
    End Sub
End Class
