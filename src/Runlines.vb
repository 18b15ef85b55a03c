Imports System.Math
Imports System.IO
Imports System.Globalization

Namespace PGNavCAD

    ''' <summary>
    ''' One leg of a runline: a straight line (Radius 0) or an arc (Radius > 0 turns right,
    ''' Radius &lt; 0 turns left) from S to E, Kp (km) from SKp to EKp. An arc also has its centre
    ''' and its start angle and signed sweep (radians, counter-clockwise from east).
    ''' </summary>
    Public Class DefRunlineSegment
        Public Property Sx As Double
        Public Property Sy As Double
        Public Property Ex As Double
        Public Property Ey As Double
        Public Property Cx As Double
        Public Property Cy As Double
        Public Property Radius As Double
        Public Property BrgTrigoS As Double
        Public Property AngleTrigo As Double
        Public Property SKp As Double
        Public Property EKp As Double
        Public Property Hdl As Integer

        ''' <summary>
        ''' Finds the centre, start angle and sweep of an arc from its end points and radius.
        ''' </summary>
        Public Sub CalcArc()
            If Radius = 0 Then Exit Sub
            Dim Chord As Double = Sqrt((Ex - Sx) ^ 2 + (Ey - Sy) ^ 2)
            Dim R As Double = Max(Abs(Radius), Chord / 2)
            Dim H As Double = Sqrt(R ^ 2 - (Chord / 2) ^ 2)
            ' The centre lies on the right of the chord for a right turn, on the left otherwise.
            Dim Side As Double = If(Radius > 0, 1, -1)
            Cx = (Sx + Ex) / 2 + Side * H * (Ey - Sy) / Chord
            Cy = (Sy + Ey) / 2 - Side * H * (Ex - Sx) / Chord
            BrgTrigoS = Atan2(Sy - Cy, Sx - Cx)
            Dim Sweep As Double = Atan2(Ey - Cy, Ex - Cx) - BrgTrigoS
            If Radius > 0 Then
                While Sweep > 0 : Sweep -= 2 * PI : End While
            Else
                While Sweep < 0 : Sweep += 2 * PI : End While
            End If
            AngleTrigo = Sweep
        End Sub

        ''' <summary>
        ''' The point at fraction T of the leg and the grid bearing of travel there.
        ''' </summary>
        Public Sub PointAt(ByVal T As Double, ByRef X As Double, ByRef Y As Double, ByRef Brg As Double)
            If Radius = 0 Then
                X = Sx + T * (Ex - Sx)
                Y = Sy + T * (Ey - Sy)
                Brg = Atan2(Ex - Sx, Ey - Sy)
            Else
                Dim A As Double = BrgTrigoS + T * AngleTrigo
                X = Cx + Abs(Radius) * Cos(A)
                Y = Cy + Abs(Radius) * Sin(A)
                Brg = Atan2(-Sin(A) * Sign(AngleTrigo), Cos(A) * Sign(AngleTrigo))
            End If
            Brg = Brg * 180 / PI
            If Brg < 0 Then Brg += 360
        End Sub

        ''' <summary>
        ''' Fraction of the leg (0 to 1) of the point of the leg closest to X, Y.
        ''' </summary>
        Public Function Project(ByVal X As Double, ByVal Y As Double) As Double
            Dim T As Double
            If Radius = 0 Then
                Dim L2 As Double = (Ex - Sx) ^ 2 + (Ey - Sy) ^ 2
                T = If(L2 = 0, 0, ((X - Sx) * (Ex - Sx) + (Y - Sy) * (Ey - Sy)) / L2)
            Else
                Dim Diff As Double = Atan2(Y - Cy, X - Cx) - BrgTrigoS
                If AngleTrigo > 0 Then
                    While Diff < 0 : Diff += 2 * PI : End While
                Else
                    While Diff > 0 : Diff -= 2 * PI : End While
                End If
                T = Diff / AngleTrigo
                ' Past the end of the arc, the nearer end is taken.
                If T > 1 Then T = If(T - 1 < 2 * PI / Abs(AngleTrigo) - T, 1, 0)
            End If
            Return Min(1, Max(0, T))
        End Function

        Public ReadOnly Property Length As Double
            Get
                Return If(Radius = 0, Sqrt((Ex - Sx) ^ 2 + (Ey - Sy) ^ 2), Abs(Radius * AngleTrigo))
            End Get
        End Property
    End Class

    Public Class DefRunline
        Public Property RlnName As String = ""
        Public Property RlnSeg As New List(Of DefRunlineSegment)

        Private Inverted As Boolean

        ''' <summary>
        ''' Sets the direction of travel: towards decreasing Kp when Invert is True, as read from
        ''' the file when False. Every point keeps its Kp.
        ''' </summary>
        Public Sub InvertLine(ByVal Invert As Boolean)
            If Invert = Inverted Then Exit Sub
            Inverted = Invert
            RlnSeg.Reverse()
            For Each Seg In RlnSeg
                Dim Tmp As Double
                Tmp = Seg.Sx : Seg.Sx = Seg.Ex : Seg.Ex = Tmp
                Tmp = Seg.Sy : Seg.Sy = Seg.Ey : Seg.Ey = Tmp
                Tmp = Seg.SKp : Seg.SKp = Seg.EKp : Seg.EKp = Tmp
                Seg.Radius = -Seg.Radius
                Seg.BrgTrigoS += Seg.AngleTrigo
                Seg.AngleTrigo = -Seg.AngleTrigo
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A point given both by its grid position (EastingRef, NorthingRef) and by its Kp (km) and DOL
    ''' (metres, + to the right of the direction of travel) on the selected runline.
    ''' </summary>
    Public Class RunlineCursor
        Public Property SelectedRunline As DefRunline
        Public Property Kp As Double
        Public Property DOL As Double
        Public Property DAL As Double
        Public Property EastingRef As Double
        Public Property NorthingRef As Double
        ''' <summary>
        ''' Grid bearing of the runline's direction of travel at the point.
        ''' </summary>
        Public Property InterBrg As Double

        ''' <summary>
        ''' Puts EastingRef and NorthingRef at Kp and DOL; a Kp beyond the line is taken on the
        ''' tangent of its first or last leg at its end, extended.
        ''' </summary>
        Public Sub FindXYWithKp()
            If SelectedRunline Is Nothing OrElse SelectedRunline.RlnSeg.Count = 0 Then Exit Sub
            Dim Seg As DefRunlineSegment = SelectedRunline.RlnSeg.FirstOrDefault(Function(s) (Kp - s.SKp) * (Kp - s.EKp) <= 0)
            If Seg Is Nothing Then
                Dim First As DefRunlineSegment = SelectedRunline.RlnSeg(0)
                Seg = If((Kp - First.SKp) * (First.EKp - First.SKp) < 0, First, SelectedRunline.RlnSeg.Last)
            End If
            Dim T As Double = If(Seg.EKp = Seg.SKp, 0, (Kp - Seg.SKp) / (Seg.EKp - Seg.SKp))
            Dim Te As Double = Min(1, Max(0, T))
            Dim X, Y, Brg As Double
            Seg.PointAt(Te, X, Y, Brg)
            X += (T - Te) * Seg.Length * Sin(Brg * PI / 180)
            Y += (T - Te) * Seg.Length * Cos(Brg * PI / 180)
            EastingRef = X + DOL * Cos(Brg * PI / 180)
            NorthingRef = Y - DOL * Sin(Brg * PI / 180)
            InterBrg = Brg
        End Sub

        ''' <summary>
        ''' Computes Kp, DOL, the distance along the line (DAL, metres) and InterBrg from
        ''' EastingRef and NorthingRef, on the leg closest to the point, from leg FirstSeg on; beyond
        ''' the first or last leg, on the tangent of that leg at its end, extended.
        ''' </summary>
        Public Sub CalcKP_DOL_DAL(ByVal WithBearing As Boolean, ByVal FirstSeg As Integer)
            If SelectedRunline Is Nothing OrElse SelectedRunline.RlnSeg.Count = 0 Then Exit Sub
            Dim Best As Double = Double.MaxValue
            Dim Along As Double = 0
            For i As Integer = 0 To SelectedRunline.RlnSeg.Count - 1
                Dim Seg As DefRunlineSegment = SelectedRunline.RlnSeg(i)
                If i >= FirstSeg Then
                    Dim T As Double = Seg.Project(EastingRef, NorthingRef)
                    Dim X, Y, Brg As Double
                    Seg.PointAt(T, X, Y, Brg)
                    Dim Beyond As Double = (EastingRef - X) * Sin(Brg * PI / 180) + (NorthingRef - Y) * Cos(Brg * PI / 180)
                    If (i = 0 And T = 0 And Beyond < 0) Or (i = SelectedRunline.RlnSeg.Count - 1 And T = 1 And Beyond > 0) Then
                        X += Beyond * Sin(Brg * PI / 180)
                        Y += Beyond * Cos(Brg * PI / 180)
                        T += Beyond / Seg.Length
                    End If
                    Dim Dist As Double = Sqrt((EastingRef - X) ^ 2 + (NorthingRef - Y) ^ 2)
                    If Dist < Best Then
                        Best = Dist
                        Kp = Seg.SKp + T * (Seg.EKp - Seg.SKp)
                        DOL = (EastingRef - X) * Cos(Brg * PI / 180) - (NorthingRef - Y) * Sin(Brg * PI / 180)
                        DAL = Along + T * Seg.Length
                        If WithBearing Then InterBrg = Brg
                    End If
                End If
                Along += Seg.Length
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Runline tools of the main form.
    ''' </summary>
    Public Class RlnFunctions
    End Class

    Public Module LGCdKp

        ''' <summary>
        ''' Reads the runlines of a Navipac .rlx file: a header line "Name"; 64; 0.0000; "Meter"
        ''' starts a runline, then one line per leg: Sx; Sy; Ex; Ey; SKp; EKp; Radius; 1; 64.
        ''' </summary>
        Public Function ReadNavipacRoute(ByVal FileName As String) As List(Of DefRunline)
            Dim Result As New List(Of DefRunline)
            For Each Line In File.ReadAllLines(FileName)
                Dim Fields() As String = Line.Split(";"c).Select(Function(f) f.Trim).ToArray
                If Fields(0).StartsWith("""") Then
                    Result.Add(New DefRunline With {.RlnName = Fields(0).Trim(""""c)})
                ElseIf Fields.Length >= 7 AndAlso Result.Count > 0 Then
                    Dim V() As Double = Fields.Take(7).Select(Function(f) Val(f)).ToArray
                    Dim Seg As New DefRunlineSegment With {.Sx = V(0), .Sy = V(1), .Ex = V(2), .Ey = V(3), .SKp = V(4), .EKp = V(5), .Radius = V(6)}
                    Seg.CalcArc()
                    Result.Last.RlnSeg.Add(Seg)
                End If
            Next
            Result.RemoveAll(Function(r) r.RlnSeg.Count = 0)
            Return Result
        End Function

    End Module

End Namespace
