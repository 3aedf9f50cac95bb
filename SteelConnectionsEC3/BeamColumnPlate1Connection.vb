Namespace SteelConnectionsEC3

    ''' <summary>
    ''' Checks a plate welded to the column and bolted to the beam web, giving per load case ratios
    ''' of action to resistance.
    ''' </summary>
    Public Class BeamColumnPlate1Connection
        Public Plate As SingleBoltedPlate, a As Double, AboutColumnMajorAxis, TwoSideWeld As Boolean
        Public Beam, Column As HSection, BeamSteel As SteelGrade
        Public LoadCases As New List(Of LoadCase), Results As New List(Of BeamColumnPlate1ConnectionResults)

        Public Function GetInputWarnings() As List(Of String)
            Dim w As New List(Of String)
            Plate.Check(w, "Plate") : CheckWeld(w, "Weld", a)
            Return w
        End Function

        Public Sub Calculate()
            Results.Clear()
            ' e: from the weld to the bolt group's centre.
            Dim p = Plate, e = p.CentreFromEx1()
            ' wall is the column face the plate is welded to: the flange about the major axis,
            ' otherwise the web. ColumnWall shears it along two lines of length p.h.
            Dim wall = If(AboutColumnMajorAxis, Column.tf, Column.tw)
            For Each lc In LoadCases
                ' One bolt force serves both bolt shear and bearing. In the sample, 2 x 2 M16
                ' bolts at 100 mm pitch with e = 100 give ip = 20000, so V = 50 gives 27.95 kN
                ' against FvRd = 48.25, a ratio of 0.579.
                Dim V = lc.V, F = p.BoltForce(V, lc.N, e)
                ' PlateBending divides V x e by the plate's elastic modulus; for the sample this
                ' is 50 x 100 / (10 x 300^2 / 6 x 0.235) = 0.142.
                Results.Add(New BeamColumnPlate1ConnectionResults With {.BoltShear = F / p.Bolts.FvRd,
                    .BoltBearing = F / Min(p.FbRd(p.t, p.Steel.fu), p.FbRd(Beam.tw, BeamSteel.fu)),
                    .PlateShear = V / p.VRd(),
                    .PlateBending = V * e / (p.t * p.h ^ 2 / 6 * p.Steel.fy / gM0),
                    .Weld = WeldLine(V, lc.N, e, p.h, If(TwoSideWeld, 2, 1)) / Fw(a, p.Steel),
                    .BeamShear = V / (Beam.Avz * BeamSteel.fy / Sqrt(3) / gM0),
                    .ColumnWall = V / (2 * p.h * wall * BeamSteel.fy / Sqrt(3) / gM0)})
            Next
        End Sub
    End Class

    Public Class BeamColumnPlate1ConnectionResults
        Public BoltShear, BoltBearing, PlateShear, PlateBending, Weld, BeamShear, ColumnWall As Double
    End Class

End Namespace
