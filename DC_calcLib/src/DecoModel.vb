''' <summary>
''' The dive model: Buhlmann ZHL-16C nitrogen compartments and the NOAA CNS oxygen limits.
''' Tissue values are nitrogen pressures in bar. Outside the calculator a compartment's loading is
''' given in percent of the way from saturation at the surface (0) to its surface M-value (100),
''' so an unseeded 0 is a diver at rest and 100 is the no-decompression limit.
''' </summary>
Friend Module DecoModel

    ' Half-times (min) and M-value coefficients a (bar), b of ZHL-16C, compartments 1..16.
    Private ReadOnly HalfTime() As Double = {5.0, 8.0, 12.5, 18.5, 27.0, 38.3, 54.3, 77.0, 109.0, 146.0, 187.0, 239.0, 305.0, 390.0, 498.0, 635.0}
    Private ReadOnly CoefA() As Double = {1.1696, 1.0, 0.8618, 0.7562, 0.62, 0.5043, 0.441, 0.4, 0.375, 0.35, 0.3295, 0.3065, 0.2835, 0.261, 0.248, 0.2327}
    Private ReadOnly CoefB() As Double = {0.5578, 0.6514, 0.7222, 0.7825, 0.8126, 0.8434, 0.8693, 0.891, 0.9092, 0.9222, 0.9319, 0.9403, 0.9477, 0.9544, 0.9602, 0.9653}

    ' Surface pressure (bar) of the altitude ranks 0..3, the msw values of DC_graph's m_surfP / 10.
    Private ReadOnly SurfaceP() As Double = {1.0, 0.93, 0.84, 0.75}

    ' NOAA single-exposure CNS limits: PO2 (bar) and minutes. No loading below the first PO2;
    ' above the last the last limit holds.
    Private ReadOnly CnsPO2() As Double = {0.6, 0.7, 0.8, 0.9, 1.0, 1.1, 1.2, 1.3, 1.4, 1.5, 1.6}
    Private ReadOnly CnsLimit() As Double = {720, 570, 450, 360, 300, 240, 210, 180, 150, 120, 45}
    Private Const CNS_HALFTIME As Double = 90.0     ' CNS elimination half-time at the surface (min)

    Private Const PH2O As Double = 0.0627           ' alveolar water vapour (bar)
    Private Const FN2_AIR As Double = 0.79
    Private Const SALT_BAR_PER_M As Double = 0.1    ' 10 msw = 1 bar, as DC_graph's PO2 lines
    Private Const FRESH_DENSITY As Double = 1.0 / 1.025
    Private Const STOP_STEP As Integer = 3          ' deco stops every 3 m
    Private Const ASCENT_RATE As Double = 10.0      ' m/min
    Private Const NDL_MAX As Integer = 99           ' longest NDL shown (min)
    Private Const DESAT_PCT As Double = 1.0         ' loading below which a compartment is clear

    Private Function BarPerMetre(ByVal fresh As Boolean) As Double
        If fresh Then Return SALT_BAR_PER_M * FRESH_DENSITY
        Return SALT_BAR_PER_M
    End Function

    Public Function AmbientPressure(ByVal alt As Integer, ByVal fresh As Boolean, ByVal depth As Double) As Double
        Return SurfaceP(alt) + depth * BarPerMetre(fresh)
    End Function

    ''' <summary>Breathes gas with nitrogen fraction fN2 at pAmb for the given minutes.</summary>
    Public Sub Load(ByVal p() As Double, ByVal pAmb As Double, ByVal fN2 As Double, ByVal minutes As Double)
        Dim pInsp As Double = (pAmb - PH2O) * fN2
        For i As Integer = 0 To p.Length - 1
            p(i) += (pInsp - p(i)) * (1.0 - Math.Pow(2.0, -minutes / HalfTime(i)))
        Next
    End Sub

    ''' <summary>One minute breathing air at the surface; CNS decays with its half-time.</summary>
    Public Sub SurfaceMinute(ByVal p() As Double, ByVal alt As Integer, ByRef cns As Double)
        Load(p, SurfaceP(alt), FN2_AIR, 1.0)
        cns *= Math.Pow(2.0, -1.0 / CNS_HALFTIME)
    End Sub

    Private Function Saturated(ByVal alt As Integer) As Double
        Return (SurfaceP(alt) - PH2O) * FN2_AIR
    End Function

    Private Function SurfaceMValue(ByVal i As Integer, ByVal alt As Integer) As Double
        Return CoefA(i) + SurfaceP(alt) / CoefB(i)
    End Function

    Public Function ToPercent(ByVal i As Integer, ByVal p As Double, ByVal alt As Integer) As Double
        Return (p - Saturated(alt)) / (SurfaceMValue(i, alt) - Saturated(alt)) * 100.0
    End Function

    Public Function FromPercent(ByVal i As Integer, ByVal pct As Double, ByVal alt As Integer) As Double
        Return Saturated(alt) + pct / 100.0 * (SurfaceMValue(i, alt) - Saturated(alt))
    End Function

    ''' <summary>Minutes that can still be spent at pAmb before a compartment reaches its surface M-value.</summary>
    Public Function NoDecoLimit(ByVal p() As Double, ByVal alt As Integer, ByVal pAmb As Double, ByVal fN2 As Double) As Integer
        Dim pInsp As Double = (pAmb - PH2O) * fN2
        Dim ndl As Double = NDL_MAX
        For i As Integer = 0 To p.Length - 1
            Dim m0 As Double = SurfaceMValue(i, alt)
            If p(i) >= m0 Then Return 0
            If pInsp > m0 Then
                ndl = Math.Min(ndl, -HalfTime(i) / Math.Log(2.0) * Math.Log((m0 - pInsp) / (p(i) - pInsp)))
            End If
        Next
        Return CInt(Math.Floor(ndl))
    End Function

    ''' <summary>Shallowest stop (m, a multiple of 3) the tissues allow; 0 when the surface is allowed.</summary>
    Public Function FirstStop(ByVal p() As Double, ByVal alt As Integer, ByVal fresh As Boolean) As Integer
        Dim tolerated As Double = 0.0
        For i As Integer = 0 To p.Length - 1
            tolerated = Math.Max(tolerated, (p(i) - CoefA(i)) * CoefB(i))
        Next
        Dim ceiling As Double = (tolerated - SurfaceP(alt)) / BarPerMetre(fresh)
        If ceiling <= 0.0 Then Return 0
        Return CInt(Math.Ceiling(ceiling / STOP_STEP)) * STOP_STEP
    End Function

    Private Function Travel(ByVal p() As Double, ByVal alt As Integer, ByVal fresh As Boolean, ByVal fromDepth As Double, ByVal toDepth As Double, ByVal fN2 As Double) As Double
        Dim minutes As Double = Math.Abs(fromDepth - toDepth) / ASCENT_RATE
        Load(p, AmbientPressure(alt, fresh, (fromDepth + toDepth) / 2.0), fN2, minutes)
        Return minutes
    End Function

    ''' <summary>
    ''' Plays the ascent from depth on a copy of the tissues: stops in whole minutes until the next
    ''' stop is allowed. Returns the total ascent time (min) and the first stop held, with its
    ''' minutes (the ceiling's stop and 0 when the ceiling clears on the way up).
    ''' </summary>
    Public Function AscentTime(ByVal tissue() As Double, ByVal alt As Integer, ByVal fresh As Boolean, ByVal depth As Double, ByVal fN2 As Double, ByRef stopDepth As Integer, ByRef stopTime As Integer) As Integer
        Dim p() As Double = CType(tissue.Clone(), Double())
        Dim t As Double = 0.0
        Dim nextStop As Integer = FirstStop(p, alt, fresh)
        stopDepth = nextStop
        stopTime = 0
        Do While nextStop > 0
            t += Travel(p, alt, fresh, depth, nextStop, fN2)
            depth = nextStop
            Dim minutes As Integer = 0
            Do While FirstStop(p, alt, fresh) >= nextStop
                Load(p, AmbientPressure(alt, fresh, depth), fN2, 1.0)
                minutes += 1
            Loop
            If stopTime = 0 AndAlso minutes > 0 Then
                stopDepth = nextStop
                stopTime = minutes
            End If
            t += minutes
            nextStop = FirstStop(p, alt, fresh)
        Loop
        t += Travel(p, alt, fresh, depth, 0.0, fN2)
        Return CInt(Math.Ceiling(t))
    End Function

    ''' <summary>Minutes at the surface until every compartment's loading is below DESAT_PCT.</summary>
    Public Function DesatMinutes(ByVal p() As Double, ByVal alt As Integer) As Integer
        Dim t As Double = 0.0
        For i As Integer = 0 To p.Length - 1
            Dim pct As Double = ToPercent(i, p(i), alt)
            If pct > DESAT_PCT Then
                t = Math.Max(t, HalfTime(i) * Math.Log(pct / DESAT_PCT, 2.0))
            End If
        Next
        Return CInt(Math.Ceiling(t))
    End Function

    ''' <summary>PGT bar 0..8 from the most loaded compartment; 9 in decompression.</summary>
    Public Function PGTLevel(ByVal p() As Double, ByVal alt As Integer, ByVal deco As Boolean) As Integer
        If deco Then Return 9
        Dim maxPct As Double = 0.0
        For i As Integer = 0 To p.Length - 1
            maxPct = Math.Max(maxPct, ToPercent(i, p(i), alt))
        Next
        Return Math.Min(8, CInt(Math.Floor(maxPct * 9.0 / 100.0)))
    End Function

    ''' <summary>OLI bar 0..8 from the CNS percentage; 8 (the warning) from 100 %.</summary>
    Public Function OLILevel(ByVal cns As Double) As Integer
        Return Math.Min(8, CInt(Math.Floor(cns * 8.0 / 100.0)))
    End Function

    ''' <summary>CNS percentage gained per minute at po2, from the NOAA limits.</summary>
    Public Function CnsPerMinute(ByVal po2 As Double) As Double
        If po2 < CnsPO2(0) Then Return 0.0
        Dim n As Integer = CnsPO2.Length - 1
        If po2 >= CnsPO2(n) Then Return 100.0 / CnsLimit(n)
        Dim k As Integer = 0
        Do While po2 >= CnsPO2(k + 1)
            k += 1
        Loop
        Dim limit As Double = CnsLimit(k) + (CnsLimit(k + 1) - CnsLimit(k)) * (po2 - CnsPO2(k)) / (CnsPO2(k + 1) - CnsPO2(k))
        Return 100.0 / limit
    End Function

End Module
