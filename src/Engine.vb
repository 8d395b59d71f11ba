<Serializable>
Public Structure Engine
  ''' <summary>
  ''' Mean diameter of piston (m).
  ''' </summary>
  Property Bore As Double
  ''' <summary>
  ''' Only for reciprocating engine; Stroke (m).
  ''' </summary>
  Property Stroke As Double
  ''' <summary>
  ''' Only for reciprocating engine; Length of connecting rod (m).
  ''' </summary>
  Property ConnectingRod As Double
  ''' <summary>
  ''' Clearance Volume (m³).
  ''' </summary>
  Property ClearanceVolume As Double
  ''' <summary>
  ''' Type of cycle.
  ''' </summary>
  Property NumberOfStroke As StrokeNumber

  ''' <summary>
  ''' Sizes come in mm and the clearance volume in cc, so 86 mm becomes 0.086 m and 50 cc becomes
  ''' 0.00005 m³.
  ''' </summary>
  Sub New(bore As Double, stroke As Double, connectingRod As Double, clearanceVolume As Double, strokeNumber As StrokeNumber)
    With Me
      .Bore = bore / 1000
      .Stroke = stroke / 1000
      .ConnectingRod = connectingRod / 1000
      .ClearanceVolume = clearanceVolume / 1000000
      .NumberOfStroke = strokeNumber
    End With
  End Sub
  ''' <summary>
  ''' Get the calculated Volume of engine at crankAngle.
  ''' </summary>
  ''' <param name="crankAngle">Crank Angle related to Top Dead Centre in degree.</param>
  Public Function VolumeAt(crankAngle As Double) As Double
    ' Piston travel from top dead centre is r + l − r·cos θ − √(l² − r²·sin²θ), with r = Stroke/2.
    ' At 180° this equals Stroke, giving ClearanceVolume + Displacement. If ConnectingRod is
    ' shorter than r, the root returns NaN.
    Return ClearanceVolume + Math.PI * (Bore ^ 2 / 4) * (ConnectingRod + Stroke / 2 - Stroke / 2 * Math.Cos(crankAngle / 180 * Math.PI) - Math.Sqrt(ConnectingRod ^ 2 - (Stroke / 2 * Math.Sin(crankAngle / 180 * Math.PI)) ^ 2))
  End Function
  ''' <summary>
  ''' `Swept volume` or `Displacement` after rearrangement from `Volume at Specific_Crank_Angle`.
  ''' </summary>
  Public Function Displacement() As Double
    Return Math.PI * (Bore ^ 2 / 4) * Stroke
  End Function

  Enum StrokeNumber
    TwoStroke = 0
    FourStroke = 1
  End Enum
End Structure
