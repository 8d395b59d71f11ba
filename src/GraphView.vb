Public Class GraphView
   Enum ColumnHeader
      Name
      View
      Unit
      Scale
      Filter
      Axis
      Formula
   End Enum

   Public Event ViewHasChanged()
   Public Event FilterValueChanged(row As Integer, column As Integer)
   Public GraphCount As List(Of String) 'Text names of the displayed graphs

   Private Const AxisPrimary As Integer = 1
   Private Const AxisSecondary As Integer = 2

   Private Sub DefaultGraphPropertise()
      'Name, view, unit, scale, filter, axis, formula, color, line
      AddGraph("Pressure 1", "bar", 1.0, 0.0, AxisPrimary, CombustionData.DataColumn.Pressure1, 1, 1)
      AddGraph("Pressure 2", "bar", 1.0, 0.0, AxisPrimary, CombustionData.DataColumn.Pressure2, 1, 1)
      AddGraph("Pressure 3", "bar", 1.0, 0.0, AxisPrimary, CombustionData.DataColumn.Pressure3, 1, 1)
      AddGraph("Pressure Rise 1", "bar", 1.0, 0.0, AxisSecondary, CombustionData.DataColumn.PressureRise, 1, 1)
      AddGraph("Volume", "m3", 1.0, 0.0, AxisSecondary, CombustionData.DataColumn.Volume, 1, 1)
      AddGraph("Compression Pressure", "bar", 1.0, 0.0, AxisPrimary, CombustionData.DataColumn.CompressionPressure, 1, 1)
      AddGraph("Combustion Temperature", "Kelvin", 1.0, 0.0, AxisSecondary, CombustionData.DataColumn.CombustionTemperature, 1, 1)
      AddGraph("Rate of Pressure Rise 1", "bar/deg", 1.0, 0.0, AxisPrimary, CombustionData.DataColumn.RateOfPressureRise, 1, 1)
      AddGraph("Burn Fraction, Xb", "%", 1.0, 0.9, AxisSecondary, CombustionData.DataColumn.BurnFraction, 1, 1)
      AddGraph("Heat Release Rate", "kJ/deg", 1.0, 0.0, AxisSecondary, CombustionData.DataColumn.HeatReleaseRate, 1, 1)
   End Sub

   Private Sub AddGraph(_Name As String, _Unit As String, _Scale As Double, _filter As Double, _Axis As Integer, _Formula As Integer, _Colour As Integer, _Line As Integer)
      ' Values must follow ColumnHeader order; False fills the View check box.
      Dim Parameter() As String = {_Name, False, _Unit, _Scale, _filter, _Axis, _Formula}
      GridView.Rows.Add(Parameter)
   End Sub

   Private Sub DefaultHeader()
      ' The enum has seven names; six text columns are created here and the check box column
      ' inserted at index 1 makes seven, so column indexes match ColumnHeader order.
      GridView.ColumnCount = [Enum].GetNames(GetType(ColumnHeader)).Length - 1
      Dim ColumnView As New DataGridViewCheckBoxColumn()
      GridView.Columns.Insert(ColumnHeader.View, ColumnView)
      GridView.Columns(ColumnHeader.Name).Width = 200
      GridView.Columns(ColumnHeader.View).Width = 50
      ' The narrowest width keeps the Formula number out of sight while it stays in the row. The
      ' framework takes a width below MinimumWidth as MinimumWidth; Mono throws, so it is asked
      ' for directly.
      GridView.Columns(ColumnHeader.Formula).Width = GridView.Columns(ColumnHeader.Formula).MinimumWidth
      For index As Integer = 0 To GridView.ColumnCount - 1
         GridView.Columns(index).Name = [Enum].GetName(GetType(ColumnHeader), index)
      Next
   End Sub

   Public Sub PopulateList()
      ' Rows need the columns, so the header is rebuilt before the graphs are added.
      GridView.Columns.Clear()
      DefaultHeader()
      DefaultGraphPropertise()
   End Sub

   Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
      ' Pressing Enter triggers OK without leaving the box, so the typed index is stored here
      ' first.
      TextBoxPolyIndex_Leave(TextBoxPolyIndex, e)
      RaiseEvent ViewHasChanged()
      Me.DialogResult = DialogResult.OK
   End Sub

   Private Sub TextBoxClear(sender As TextBox, e As EventArgs) Handles TextBoxPolyIndex.GotFocus, TextBoxIntakeTemp.GotFocus
      sender.Text = ""
   End Sub

   Private Sub TextBoxPolyIndex_Leave(sender As TextBox, e As EventArgs) Handles TextBoxPolyIndex.Leave
      ' An empty box or a lone "." keeps the previous value, which is then shown again.
      If sender.Text <> "" And sender.Text <> "." Then CombustionData.Np = CDbl(sender.Text)
      sender.Text = CombustionData.Np
   End Sub

   Private Sub TextBoxIntakeTemp_Leave(sender As Object, e As EventArgs) Handles TextBoxIntakeTemp.Leave
      If sender.Text <> "" And sender.Text <> "." Then CombustionData.IntakeTemperature = sender.Text
      sender.Text = CombustionData.IntakeTemperature
   End Sub

   Private Sub TextBoxNumeric_KeyPress(sender As TextBox, e As KeyPressEventArgs) Handles TextBoxPolyIndex.KeyPress, TextBoxIntakeTemp.KeyPress
      If Asc(e.KeyChar) <> 8 Then
         ' Only backspace, digits and "." pass, so no minus sign can be typed.
         If Asc(e.KeyChar) < 46 Or Asc(e.KeyChar) > 57 Or Asc(e.KeyChar) = 47 Then e.Handled = True
         If sender.Text.Contains(".") And Asc(e.KeyChar) = 46 Then e.Handled = True
      End If
   End Sub

   ''' <summary>
   ''' Mono raises CellValueChanged even when a value is set to what the cell holds, so a handler
   ''' that resets the filter cell would call itself without end; the flag stops that.
   ''' </summary>
   Private IsRaisingFilterValueChanged As Boolean

   Private Sub GridView_CellUpdate(sender As Object, e As DataGridViewCellEventArgs) Handles GridView.CellLeave, GridView.CellEnter, GridView.CellValueChanged
      If e.ColumnIndex = ColumnHeader.Filter Then
         If IsRaisingFilterValueChanged Then Return
         IsRaisingFilterValueChanged = True
         RaiseEvent FilterValueChanged(e.RowIndex, e.ColumnIndex)
         IsRaisingFilterValueChanged = False
      ElseIf e.ColumnIndex = ColumnHeader.Axis Then
         ' Any axis other than 1 or 2, or text that is not a number, falls back to the primary axis.
         If Not IsNumeric(GridView.Rows(e.RowIndex).Cells(ColumnHeader.Axis).Value) OrElse (GridView.Rows(e.RowIndex).Cells(ColumnHeader.Axis).Value <> AxisPrimary And GridView.Rows(e.RowIndex).Cells(ColumnHeader.Axis).Value <> AxisSecondary) Then
            GridView.Rows(e.RowIndex).Cells(ColumnHeader.Axis).Value = AxisPrimary
         End If
      End If
   End Sub

End Class
