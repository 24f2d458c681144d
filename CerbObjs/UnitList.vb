'-------------------------------------------------------------------------------
' Display units: values are stored in inches, lb/ft, the stretch coefficient,
' lb and degrees Celsius, and shown in the units of the editor's labels
'-------------------------------------------------------------------------------
Public Class UnitList
    Public Enum E_Units
        kLineDiameter
        kWeightPerLength
        kStretch
        kWireLineStrength
        kTemperatureAbsolute
    End Enum

    Private ReadOnly mUnits As New Dictionary(Of E_Units, Unit)

    Public Sub Initialize()
        mUnits(E_Units.kLineDiameter) = New Unit("in", 1, 0, "0.000")
        mUnits(E_Units.kWeightPerLength) = New Unit("lb/ft", 1, 0, "0.000")
        mUnits(E_Units.kStretch) = New Unit("Kpsi", 1, 0, "0.000")
        mUnits(E_Units.kWireLineStrength) = New Unit("lb", 1, 0, "0.000")
        mUnits(E_Units.kTemperatureAbsolute) = New Unit("° F", 1.8F, 32, "0.0") 'stored in °C
    End Sub

    Default Public ReadOnly Property Item(ByVal units As E_Units) As Unit
        Get
            Return mUnits(units)
        End Get
    End Property
End Class

'A shown unit: shown value = stored value * factor + offset, with a fixed number of decimals
Public Class Unit
    Public ReadOnly Property ShortName As String
    Private ReadOnly mFactor As Single
    Private ReadOnly mOffset As Single
    Private ReadOnly mFormat As String

    Friend Sub New(ByVal name As String, ByVal factor As Single, ByVal offset As Single, ByVal format As String)
        ShortName = name
        mFactor = factor
        mOffset = offset
        mFormat = format
    End Sub

    Public Function fmt(ByVal value As Single) As String
        Return (value * mFactor + mOffset).ToString(mFormat)
    End Function

    Public Function unfmt(ByVal text As String) As Single
        Return (If(IsNumeric(text), CSng(text), CSng(Val(text))) - mOffset) / mFactor
    End Function
End Class
