Imports ApplicationCombustionAnalysis

''' <summary>
''' The rules of the View dialog's entries.
''' </summary>
Public Class ViewTests

    <Fact>
    Public Sub FilterValuesOutsideZeroToOneResetToZeroAndAxesOtherThanOneOrTwoToOne()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(Nothing)
                   Dim view = CType(Ui.Member(form, "FormView"), GraphView)
                   ' Row 8, column 4 is the cell that feeds Filter.BurnFraction, and column 5 of
                   ' the same row is its axis.
                   Dim burnFraction = view.GridView.Rows(8).Cells(4)

                   ' A fraction typed into the grid, as a user types it, commits.
                   view.GridView.CurrentCell = view.GridView.Rows(0).Cells(4)
                   ' Editing through BeginEdit, the editing control and EndEdit takes the grid's
                   ' commit path, while the rows below set Value directly; row 0 maps to
                   ' Filter.Pressure1.
                   view.GridView.BeginEdit(True)
                   view.GridView.EditingControl.Text = "0.5"
                   view.GridView.EndEdit()
                   Assert.Equal(0.5, form.Filter.Pressure1)

                   burnFraction.Value = "0.5"
                   Assert.Equal(0.5, form.Filter.BurnFraction)
                   ' Each rejected entry turns the cell back to 0 but leaves Filter.BurnFraction
                   ' at the earlier 0.5: "1.5" is above range, "0" and "-0.2" are at or below
                   ' zero, and "abc" is not a number.
                   For Each entry As String In {"1.5", "0", "-0.2", "abc"}
                       burnFraction.Value = entry
                       Assert.Equal(0, CDbl(burnFraction.Value))
                       Assert.Equal(0.5, form.Filter.BurnFraction)
                   Next
                   ' The volume row has no filter.
                   view.GridView.Rows(4).Cells(4).Value = "0.5"
                   Assert.Equal(0, CDbl(view.GridView.Rows(4).Cells(4).Value))

                   ' Text in the axis column falls back to the primary axis.
                   view.GridView.Rows(8).Cells(5).Value = "abc"
                   Assert.Equal(1, CInt(view.GridView.Rows(8).Cells(5).Value))
               End Sub)
    End Sub

    <Fact>
    Public Sub IntakeTemperatureBoxSetsItAndTheInjectionAngleBoxDoesNot()
        Ui.Run(Sub()
                   Dim form = Ui.StartMainForm(Nothing)
                   Dim view = CType(Ui.Member(form, "FormView"), GraphView)
                   ' CombustionData.IntakeTemperature is read through the type rather than the
                   ' form, so it outlives this test; the Finally block sets it back to 300 even
                   ' when an assert fails, keeping later tests from starting at 320.
                   Try
                       view.TextBoxIntakeTemp.Text = "320"
                       ' The box commits on its Leave event, so OnLeave is raised through
                       ' reflection in place of moving focus away.
                       Ui.Raise(view.TextBoxIntakeTemp, "OnLeave", EventArgs.Empty)
                       Assert.Equal(320, CombustionData.IntakeTemperature)
                       ' An empty box keeps the value and shows it again.
                       view.TextBoxIntakeTemp.Text = ""
                       Ui.Raise(view.TextBoxIntakeTemp, "OnLeave", EventArgs.Empty)
                       Assert.Equal("320", view.TextBoxIntakeTemp.Text)

                       view.TextBoxInjectAngle.Text = "15"
                       Ui.Raise(view.TextBoxInjectAngle, "OnLeave", EventArgs.Empty)
                       ' Committing the injection angle box must leave the temperature at the 320
                       ' set above.
                       Assert.Equal(320, CombustionData.IntakeTemperature)
                       Assert.Equal("15", view.TextBoxInjectAngle.Text)
                   Finally
                       CombustionData.IntakeTemperature = 300
                   End Try
               End Sub)
    End Sub

End Class
