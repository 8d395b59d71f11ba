Imports ApplicationCombustionAnalysis

''' <summary>
''' The rules of the Configuration dialog and of the settings it stores.
''' </summary>
Public Class SettingsTests

    ''' <summary>
    ''' A threshold inside 0 to 100, such as 60, is stored as typed. Both 150 and -1 are stored as
    ''' 25 after OK. The last opening only reads the value and cancels.
    ''' </summary>
    <Fact>
    Public Sub ThresholdOutsideZeroToHundredFallsBackTo25()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(Nothing)
                   Configure(form, Sub(dialog) dialog.TBTresh.Text = "60")
                   Configure(form, Sub(dialog)
                                       Assert.Equal("60", dialog.TBTresh.Text)
                                       dialog.TBTresh.Text = "150"
                                   End Sub)
                   Configure(form, Sub(dialog)
                                       Assert.Equal("25", dialog.TBTresh.Text)
                                       dialog.TBTresh.Text = "-1"
                                   End Sub)
                   Configure(form, Sub(dialog) Assert.Equal("25", dialog.TBTresh.Text), ok:=False)
               End Sub)
    End Sub

    <Fact>
    Public Sub PulsesPerRevolutionThatIsNotAPositiveNumberAndCycleCountThatIsNotANumberBecomeOne()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(Nothing)
                   Configure(form, Sub(dialog)
                                       dialog.TextBoxNumberOfCycle.Text = "10"
                                       For Each entry As String In {"-3", "0", "abc"}
                                           dialog.TextBoxPulsePerRevolution.Text = entry
                                           Ui.Raise(dialog.TextBoxPulsePerRevolution, "OnLeave", EventArgs.Empty)
                                           Assert.Equal("1", dialog.TextBoxPulsePerRevolution.Text)
                                           Assert.Equal("22", dialog.TextBoxNumberOfSample.Text)
                                       Next
                                       dialog.TextBoxNumberOfCycle.Text = "abc"
                                       Ui.Raise(dialog.TextBoxNumberOfCycle, "OnLeave", EventArgs.Empty)
                                       Assert.Equal("1", dialog.TextBoxNumberOfCycle.Text)
                                       Assert.Equal("4", dialog.TextBoxNumberOfSample.Text)
                                   End Sub, ok:=False)
               End Sub)
    End Sub

    <Fact>
    Public Sub DialogDerivesSampleCountDisplacementAndCompressionRatio()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(Nothing)
                   Configure(form, Sub(dialog)
                                       ' (cycles + 1) x pulses per revolution x revolutions per cycle.
                                       dialog.TextBoxPulsePerRevolution.Text = "780"
                                       dialog.TextBoxNumberOfCycle.Text = "10"
                                       Ui.Raise(dialog.TextBoxNumberOfCycle, "OnLeave", EventArgs.Empty)
                                       Assert.Equal("17160", dialog.TextBoxNumberOfSample.Text)
                                       dialog.ComboBoxNumberOfStroke.SelectedIndex = Engine.StrokeNumber.TwoStroke
                                       Assert.Equal("8580", dialog.TextBoxNumberOfSample.Text)

                                       dialog.TextBoxBore.Text = "86"
                                       dialog.TextBoxStroke.Text = "86"
                                       dialog.TBCV.Text = "50"
                                       Ui.Raise(dialog.TBCV, "OnLeave", EventArgs.Empty)
                                       ' With bore and stroke both 86 mm, the displacement is π/4
                                       ' x 8.6² x 8.6 ≈ 499.6 cc, shown as 500. With a 50 cc
                                       ' chamber, the compression ratio is (500 + 50) / 50 = 11.
                                       Assert.Equal("Cylinder Displacement :500 cc", dialog.ToolTip1.GetToolTip(dialog.TextBoxBore))
                                       Assert.Equal("CompressionRatio :11", dialog.ToolTip1.GetToolTip(dialog.TBCV))
                                       ' A zero chamber has no ratio: the tips stay.
                                       dialog.TBCV.Text = "0"
                                       Ui.Raise(dialog.TBCV, "OnLeave", EventArgs.Empty)
                                       Assert.Equal("CompressionRatio :11", dialog.ToolTip1.GetToolTip(dialog.TBCV))
                                   End Sub, ok:=False)
               End Sub)
    End Sub

End Class
