''' <summary>
''' The format-axis dialog. It only tells what the user changed; the chart that opened it applies
''' the values.
''' </summary>
Public Class FormFormatAxis

    Public Event ButtonAutoScaleClicked()
    Public Event ValueChanged()
    Public Event LogScaleChanged()
    Public Event ShowGridLineChanged()

    ''' <summary>
    ''' Raised only for a number the user typed, not for the values the chart fills in.
    ''' </summary>
    Private Sub TextBoxValue_Validated(sender As Object, e As EventArgs) Handles TextBoxMinimum.Validated, TextBoxMaximum.Validated, TextBoxInterval.Validated
        Dim box As TextBox = CType(sender, TextBox)
        If box.Modified And IsNumeric(box.Text) Then
            box.Modified = False
            RaiseEvent ValueChanged()
        End If
    End Sub

    Private Sub CheckBoxLogScale_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBoxLogScale.CheckStateChanged
        RaiseEvent LogScaleChanged()
    End Sub

    Private Sub CheckBoxShowGridLine_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBoxShowGridLine.CheckStateChanged
        RaiseEvent ShowGridLineChanged()
    End Sub

    Private Sub ButtonAutoScale_Click(sender As Object, e As EventArgs) Handles ButtonAutoScale.Click
        RaiseEvent ButtonAutoScaleClicked()
    End Sub

End Class
