''' <summary>
''' Pure conversions between metric and imperial units for distance, temperature, volume, mass and
''' pressure, paired by direction; no state is shared, and most pairs use rounded factors, so a
''' round trip lands close to, not exactly on, the start value.
''' </summary>
Public Class CUnitConv

    Function m2ft(ByVal m As Double) As Double
        Return m * 3.2808399
    End Function
    Function ft2m(ByVal ft As Double) As Double
        ' A foot is exactly 0.3048 m.
        Return ft * 0.3048
    End Function

    Function C2F(ByVal c As Double) As Double
        ' For example, 37 C gives 1.8 * 37 + 32 = 98.6 F.
        Return 1.8 * c + 32
    End Function
    Function F2C(ByVal f As Double) As Double
        ' 212 F gives 100 C.
        Return 5 * (f - 32) / 9
    End Function

    Function liter2cuft(ByVal l As Double) As Double
        ' The factor is rounded to three figures, so 10 L gives 0.353 cu ft, which cuft2liter
        ' turns back into about 9.996 L.
        Return l * 0.0353
    End Function
    Function cuft2liter(ByVal c As Double) As Double
        Return c * 28.3168466
    End Function

    Function kg2lb(ByVal kg As Double) As Double
        Return kg * 2.2046
    End Function
    Function lb2kg(ByVal lb As Double) As Double
        Return lb * 453.59237 / 1000
    End Function
    Function bar2psi(ByVal bar As Double) As Double
        Return bar * 14.504
    End Function
    Function psi2bar(ByVal psi As Double) As Double
        ' For example, 2900.8 psi gives about 200.0 bar.
        Return psi * 68.948 / 1000
    End Function
End Class
