''' <summary>
''' Dew point from temperature (°C) and relative humidity (%), by the Magnus formula
''' (constants 17.62 and 243.12 °C over water).
''' </summary>
Public Class ClassDewPointTemperature
    Private Const MagnusA As Double = 17.62
    Private Const MagnusB As Double = 243.12

    Public Function CalcTD(ByVal Temp As Single, ByVal Hum As Single) As Double
        Dim g As Double = Math.Log(Hum / 100.0) + MagnusA * Temp / (MagnusB + Temp)
        Return MagnusB * g / (MagnusA - g)
    End Function
End Class
