Namespace SteelConnectionsEC3

    Public Class ColumnBaseplateConnection
        Public af, bf, hf, afl, aw, c1, c2, fck, Ec, grout_t, tst, hst, ast_col, ast_pl As Double
        Public Column As HSection, ColumnSteel As SteelGrade, Plate As BoltedBasePlate, UseOfStiffeners As Boolean
        Public LoadCases As New List(Of LoadCase), Results As New List(Of ColumnBaseplateConnectionResults)

        Public Function GetInputWarnings() As List(Of String)
            Dim p = Plate, w As New List(Of String)
            CheckBolts(w, "Base plate", p.Bolts, {p.ex, If(p.ThereAreRowsOutside, p.ey1, Inf)},
                       {p.b - 2 * p.ex, If(p.RowsInside > 1, p.ey2, Inf)})
            CheckWeld(w, "Column flange weld", afl) : CheckWeld(w, "Column web weld", aw)
            If UseOfStiffeners Then CheckWeld(w, "Stiffener weld to the column", ast_col) : CheckWeld(w, "Stiffener weld to the plate", ast_pl)
            ' With the test's 500 mm plate, any grout thicker than 100 mm raises a warning.
            If grout_t > 0.2 * Min(p.h, p.b) Then w.Add("Grout: " & grout_t & " mm is thicker than 0.2 times the plate's smaller side.")
            If p.h + 2 * c1 > af OrElse p.b + 2 * c2 > bf Then w.Add("Foundation: the plate with c1 and c2 on both sides is wider than af x bf.")
            Return w
        End Function

        Public Sub Calculate()
            Results.Clear()
            ' ft2 is the tension resistance of a row's two anchor bolts.
            Dim p = Plate, cs = Column, fyp = p.Steel.fy, ft2 = 2 * p.Bolts.FtRd
            ' c: the bearing width around the column (6.2.5).
            Dim fjd = 2 / 3 * fck / gammaC * Sqrt(Least(p.h + 2 * c1, 3 * p.h, p.h + hf) * Least(p.b + 2 * c2, 3 * p.b, p.b + hf) / (p.h * p.b))
            ' In the sample, the concrete area factor caps at 3, so fjd = 2/3 x 0.03/1.5 x 3 =
            ' 0.04 and c = 45.4 mm.
            Dim c = p.t * Sqrt(fyp / (3 * fjd * gM0))
            Dim beff = cs.tf + c + Min(c, (p.h - cs.h) / 2), leff = Min(cs.b + 2 * c, p.b), FC = fjd * beff * leff
            ' NjRd adds two flange T-stubs and the web between their bearing areas; Max(0, ...)
            ' removes the web part when the areas overlap. The sample gives 2 x 1717 + 697 =
            ' 4131.2 kN.
            Dim NjRd = 2 * FC + fjd * (cs.tw + 2 * c) * Max(0, cs.h - 2 * cs.tf - 2 * c)
            Dim FT = 0.0, Fz = 0.0, mb As Double
            If p.ThereAreRowsOutside Then
                ' mb runs from the outside row to the column flange weld. The anchor bolts are run
                ' through TStub's no-prying mode.
                mb = (p.h - cs.h) / 2 - p.ey1 - 0.8 * afl * Sqrt(2)
                Dim F = TStub(Least(2 * PI * mb, 4 * mb + 1.25 * p.ex, p.b / 2), p.t, fyp, mb, p.ex, ft2, False)
                FT += F : Fz += F * (p.h / 2 - p.ey1)
            End If
            mb = (p.b - 2 * p.ex - cs.tw) / 2 - 0.8 * aw * Sqrt(2)
            For k = 1 To p.RowsInside
                Dim F = TStub(Min(2 * PI * mb, 4 * mb + 1.25 * p.ex), p.t, fyp, mb, p.ex, ft2, False)
                ' Fz sums each row's moment about the plate centre, so zT = Fz/FT is the tension
                ' centroid. Inside rows sit k x ey2 below the flange's inner face.
                FT += F : Fz += F * (cs.h / 2 - cs.tf - k * p.ey2)
            Next
            ' The weaker of the total tension and one flange's compression acts on zT + zC. The
            ' sample's single outside row gives 323.1 kN on 205 + 140.5 mm, which is 111643.5 kN
            ' mm.
            Dim zT = Fz / FT, zC = cs.h / 2 - cs.tf / 2, MjRd = Min(FT, FC) * (zT + zC)
            ' Anchor bolts in shear (6.2.2(7)).
            Dim nb = 4 * (If(p.ThereAreRowsOutside, 1, 0) + p.RowsInside), alphaB = 0.44 - 0.3 * p.Bolts.fyb
            For Each lc In LoadCases
                Dim NEd = lc.N, MEd = Abs(lc.M)
                ' Friction takes 0.2 N only under compression. FlangeWeld subtracts the flange's
                ' share of N from the flange force and stays 0 when the difference is negative, as
                ' in the sample.
                Dim r As New ColumnBaseplateConnectionResults With {.NjRd = NjRd, .MjRd = MjRd, .Interaction = Abs(NEd) / NjRd + MEd / MjRd,
                    .Shear = Abs(lc.V) / (0.2 * Max(NEd, 0) + nb * alphaB * p.Bolts.fub * p.Bolts.As / gM2),
                    .FlangeWeld = Max(0, MEd / (cs.h - cs.tf) - NEd * cs.b * cs.tf / cs.A) / (Fw(afl, ColumnSteel) * 2 * cs.b),
                    .WebWeld = Abs(lc.V) / (Fw(aw, ColumnSteel) * 2 * (cs.h - 2 * cs.tf))}
                If UseOfStiffeners Then
                    ' Bearing pressure on a strip tst + 2c wide, over co beyond the flange.
                    Dim co = (p.h - cs.h) / 2, Fst = (Max(NEd, 0) / 2 + MEd / (zT + zC)) / (beff * leff) * (tst + 2 * c) * co
                    ' The stiffener takes the worst of three ratios: its own bending as a
                    ' cantilever of length co with the load at co/2, its weld to the column along
                    ' hst, and its weld to the plate along co. Each weld is taken as two-sided.
                    r.Stiffener = Max(Fst * co / 2 / (tst * hst ^ 2 / 6 * fyp / gM0), Max(Fst / (2 * hst * Fw(ast_col, ColumnSteel)), Fst / (2 * co * Fw(ast_pl, ColumnSteel))))
                End If
                ' Stiffener stays 0 when no stiffeners are used.
                Results.Add(r)
            Next
        End Sub
    End Class

    Public Class ColumnBaseplateConnectionResults
        Public NjRd, MjRd, Interaction, Shear, FlangeWeld, WebWeld, Stiffener As Double
    End Class

End Namespace
