Imports System.Globalization
Imports ApplicationCombustionAnalysis

''' <summary>
''' What a user does in the program, each step through its own buttons and dialogs; every one
''' runs on the UI thread (inside Ui.Run).
''' </summary>
Public Module Steps

    Public Function Number(text As String) As Double
        Return Double.Parse(text, CultureInfo.CurrentCulture)
    End Function

    ''' <summary>
    ''' Opens the Configuration dialog, lets edit change it, and closes it with OK (or Cancel).
    ''' </summary>
    Public Sub Configure(form As FormCombustionAnalysis, edit As Action(Of Configurations), Optional ok As Boolean = True)
        Ui.WhenShown(Of Configurations)(Sub(dialog)
                                            edit(dialog)
                                            If ok Then dialog.ButtonConfigurationsOk.PerformClick() Else dialog.ButtonConfigurationsCancel.PerformClick()
                                        End Sub)
        form.ButtonConfiguration.PerformClick()
    End Sub

    ''' <summary>
    ''' The settings under which the synthetic signal reads as the engine it describes.
    ''' </summary>
    Public Sub ConfigureForSignal(form As FormCombustionAnalysis, Optional edit As Action(Of Configurations) = Nothing)
        Configure(form, Sub(dialog)
                            dialog.TextBoxPulsePerRevolution.Text = "720"
                            dialog.TBIndex.Text = CStr(Signal.IndexAngle)
                            dialog.TBZP1.Text = "500"
                            dialog.TextBoxNumberOfSample.Text = "17280"
                            If edit IsNot Nothing Then edit(dialog)
                        End Sub)
    End Sub

    ''' <summary>
    ''' Run Once, then waits until the result boxes are filled again.
    ''' </summary>
    Public Sub RunOnce(form As FormCombustionAnalysis)
        form.TBTotCyc.Text = ""
        form.ButtonRunOnce.PerformClick()
        Assert.True(Ui.WaitFor(Function() form.TBTotCyc.Text <> ""), "the capture did not finish")
    End Sub

    ''' <summary>
    ''' Answers the next open or save file dialog with fileName.
    ''' </summary>
    Public Sub AnswerFileDialog(fileName As String)
        Ui.WhenShown(Function(f) f.Controls.OfType(Of Button)().Any(Function(b) b.Text = "Save" OrElse b.Text = "Open"),
                     Sub(dialog)
                         Dim name As ComboBox = Ui.Controls(dialog).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                         name.Text = fileName
                         dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                     End Sub)
    End Sub

    ''' <summary>
    ''' Closes the next count message boxes with their button, keeping their captions.
    ''' </summary>
    Public Sub CloseMessageBoxes(count As Integer, Optional shown As List(Of String) = Nothing, Optional closed As Form = Nothing)
        If count < 1 Then Return
        Ui.WhenShown(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f IsNot closed,
                     Sub(box)
                         If shown IsNot Nothing Then shown.Add(box.Text)
                         box.Controls.OfType(Of Button)().First().PerformClick()
                         CloseMessageBoxes(count - 1, shown, box)
                     End Sub)
    End Sub

    Public Function MainChartSeries(form As FormCombustionAnalysis) As List(Of String)
        Return form.ChartPressureVsCrankAngle.Series.Select(Function(s) s.Name).ToList()
    End Function

End Module
