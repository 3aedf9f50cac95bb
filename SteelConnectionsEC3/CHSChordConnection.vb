Namespace SteelConnectionsEC3

    Public Class CHSChordConnection
        Public Chord As CHS, ChordSteel As SteelGrade, NEd0, VEd0, MEd0 As Double, GeometryRangeOfValidity_OK As Boolean

        ' T or Y joint (Table 7.2); sets GeometryRangeOfValidity_OK (Table 7.1).
        Public Function AxialResistance_Type1(brace As CHS, theta As Double, N1Ed As Double, braceSteel As SteelGrade) As Boolean
            ' theta is given in degrees; beta compares the brace and chord diameters.
            Dim d0 = Chord.D, t0 = Chord.t, fy0 = ChordSteel.fy, beta = brace.D / d0, s = Sin(theta * PI / 180)
            ' np: the chord's stress ratio, compression positive.
            Dim np = (NEd0 / Chord.A + Abs(MEd0) / Chord.Wel) / fy0, kp = If(np > 0, Min(1, 1 - 0.3 * np * (1 + np)), 1)
            Dim N1Rd = (d0 / (2 * t0)) ^ 0.2 * kp * fy0 * t0 ^ 2 / s * (2.8 + 14.2 * beta ^ 2) / gM5
            ' Punching shear is checked only when the brace fits inside the chord's inner
            ' diameter. For the test's 130 x 4 brace on a 200 x 7 chord at 30 degrees, chord face
            ' failure governs at about 331 kN.
            If brace.D <= d0 - 2 * t0 Then N1Rd = Min(N1Rd, fy0 / Sqrt(3) * t0 * PI * brace.D * (1 + s) / (2 * s * s) / gM5)
            ' Class 2 limit for CHS: d/t <= 70 eps^2.
            GeometryRangeOfValidity_OK = beta >= 0.2 AndAlso beta <= 1 AndAlso theta >= 30 AndAlso
                d0 / t0 >= 10 AndAlso d0 / t0 <= Min(50, 70 * 0.235 / fy0) AndAlso
                brace.D / brace.t >= 10 AndAlso brace.D / brace.t <= Min(50, 70 * 0.235 / braceSteel.fy)
            ' The result does not depend on the validity flag, which callers read separately.
            Return N1Ed <= N1Rd
        End Function
    End Class

End Namespace
