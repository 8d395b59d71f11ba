''' <summary>
''' A pressure sensor on one analog input. Binary serialization stores the auto-property backing
''' fields by name, so renaming a property breaks loading of saved settings.
''' </summary>
<Serializable>
Public Structure AnalogSensor
    Property Identifier As String
    ''' <summary>
    ''' Volts per unit of UnitOfSensitivity.
    ''' </summary>
    Property Sensitivity As Double
    ''' <summary>
    ''' Output voltage at zero pressure (V).
    ''' </summary>
    Property ZeroVoltage As Double
    Property UnitOfSensitivity As SensitivityUnit

    ''' <summary>
    ''' Sensitivity and zero voltage come in mV, so 1.44 mV/bar becomes 0.00144 V/bar and 500 mV
    ''' becomes 0.5 V.
    ''' </summary>
    Sub New(identifier As String, sensitivity As Double, unit As SensitivityUnit, zeroVoltage As Double)
        With Me
            .Identifier = identifier
            .Sensitivity = sensitivity / 1000
            .UnitOfSensitivity = unit
            .ZeroVoltage = zeroVoltage / 1000
        End With
    End Sub

    ''' <summary>
    ''' Volts per bar, whatever unit the sensitivity is given in.
    ''' </summary>
    Public Function SensitivityConversion() As Double
        If UnitOfSensitivity = SensitivityUnit.mVPerPsi Then
            Return Sensitivity * PsiPerBar
        End If
        Return Sensitivity
    End Function

    Public Const PsiPerBar As Double = 14.503773773

    ''' <summary>
    ''' Same order as the "mV/bar", "mV/psi" items of the Configurations combo boxes.
    ''' </summary>
    Enum SensitivityUnit
        mVPerBar = 0
        mVPerPsi = 1
    End Enum

    ''' <summary>
    ''' Same order as SensitivityUnit; the last three letters of a name are its unit.
    ''' </summary>
    Enum PressureUnit
        PressureInBar = 0
        PressureInPsi = 1
    End Enum
End Structure
