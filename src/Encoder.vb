''' <summary>
''' Binary serialization stores the auto-property backing fields by name, so renaming a property
''' breaks loading of saved settings.
''' </summary>
<Serializable>
Public Structure Encoder
  ''' <summary>
  ''' Number of pulses per revolution.
  ''' </summary>
  Property PulsesPerRevolution As Integer
  ''' <summary>
  ''' Corresponding crank angle of the rising edge of the index pulse.
  ''' </summary>
  Property CrankAngleOfIndexPulse As Double
  ''' <summary>
  ''' Number of pulses in between the index pulses.
  ''' </summary>
  Property PulsesWithinIndexPulse As Integer

  Sub New(pulsePerRevolution As Integer, crankAngleOfIndexPulse As Double, pulsesWithinIndexPulse As Integer)
    With Me
      .PulsesPerRevolution = pulsePerRevolution
      .CrankAngleOfIndexPulse = crankAngleOfIndexPulse
      .PulsesWithinIndexPulse = pulsesWithinIndexPulse
    End With
  End Sub
End Structure
