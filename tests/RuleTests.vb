Imports ApplicationCombustionAnalysis

Public Class AnalogSensorTests
    <Fact>
    Public Sub SensitivityConversionGivesVoltsPerBarForEachUnit()
        ' The constructor takes mV, as the Configuration dialog shows them.
        Dim perBar As New AnalogSensor("p1", 1.44, AnalogSensor.SensitivityUnit.mVPerBar, 500)
        Dim perPsi As New AnalogSensor("p2", 1.44, AnalogSensor.SensitivityUnit.mVPerPsi, 500)

        ' A 500 mV zero is 0.5 V, and 1.44 mV per bar is 0.00144 V per bar. A per-psi figure is
        ' multiplied by 14.503773773 psi per bar to give volts per bar.
        Assert.Equal(0.5, perBar.ZeroVoltage, 9)
        Assert.Equal(0.00144, perBar.SensitivityConversion(), 9)
        Assert.Equal(0.00144 * 14.503773773, perPsi.SensitivityConversion(), 9)
    End Sub
End Class

Public Class FilePathTests
    <Fact>
    Public Sub OnlyAbsoluteDrivePathsAreValid()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(Nothing)
                   Assert.True(form.IsValidFileNameOrPath("C:\data.csv"))
                   ' Rejected in turn: Nothing, an empty name, a bare relative name, a UNC share,
                   ' a digit used as a drive letter, a wildcard "?" and the drive-relative
                   ' "C:data.csv".
                   For Each name As String In {Nothing, "", "data.csv", "\\server\share\data.csv", "1:\data.csv", "C:\da?ta.csv", "C:data.csv"}
                       Assert.False(form.IsValidFileNameOrPath(name), name)
                   Next
               End Sub)
    End Sub
End Class
