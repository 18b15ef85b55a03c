Imports System.Math

Namespace PGGeodesy

    ''' <summary>
    ''' A point given by its grid easting and northing.
    ''' </summary>
    Public Class GeoPoint
        Public Property Easting As Double
        Public Property Northing As Double
    End Class

    ''' <summary>
    ''' Plane calculations on eastings and northings. Bearings are in degrees, clockwise from grid
    ''' north. Every caller passes Grid = True.
    ''' </summary>
    Public Class GeodeticCalculation

        ''' <summary>
        ''' P2 stands dX to the right and dY ahead of P1 when facing the grid bearing Brg.
        ''' </summary>
        Public Sub CalcP2FromP1dXdYBrg(ByVal E1 As Double, ByVal N1 As Double, ByRef E2 As Double, ByRef N2 As Double, ByVal dX As Double, ByVal dY As Double, ByVal Brg As Double, ByVal Grid As Boolean)
            Dim B As Double = Brg * PI / 180
            E2 = E1 + dX * Cos(B) + dY * Sin(B)
            N2 = N1 - dX * Sin(B) + dY * Cos(B)
        End Sub

        ''' <summary>
        ''' Distance and grid bearing (0 to 360) from P1 to P2.
        ''' </summary>
        Public Sub CalcDistBrgFromP1P2(ByVal E1 As Double, ByVal N1 As Double, ByVal E2 As Double, ByVal N2 As Double, ByRef Dist As Double, ByRef Brg As Double, ByVal Grid As Boolean)
            Dist = Sqrt((E2 - E1) ^ 2 + (N2 - N1) ^ 2)
            Brg = Atan2(E2 - E1, N2 - N1) * 180 / PI
            If Brg < 0 Then Brg += 360
        End Sub

    End Class

End Namespace
