Namespace SteelConnectionsEC3

    ''' <summary>
    ''' Checks a beam web joined to a column by one or two angles: the column leg is always bolted,
    ''' and the beam leg is either bolted or welded depending on WeldedOnBeamRight.
    ''' </summary>
    Public Class BeamColumnAngleConnection
        Public LeftConnectionAlso, AboutColumnMajorAxis, WeldedOnBeamRight, OnlyOneAnglePerConnection As Boolean
        Public PlateOnBeamRight, PlateOnColumnRight As SingleBoltedPlate, aRight As Double
        Public BeamRight, Column As HSection, BeamSteel As SteelGrade
        Public LoadCasesRight As New List(Of LoadCase), Results As New List(Of BeamColumnAngleConnectionResults)

        Public Function GetInputWarnings() As List(Of String)
            Dim w As New List(Of String)
            PlateOnColumnRight.Check(w, "Column leg")
            If WeldedOnBeamRight Then CheckWeld(w, "Beam leg weld", aRight) Else PlateOnBeamRight.Check(w, "Beam leg")
            Return w
        End Function

        Public Sub Calculate()
            Results.Clear()
            ' na counts the angles. The column leg's bolts in one angle carry V/na and N/na with
            ' no eccentricity. On the beam leg, the bolt shear planes and the angle bearing scale
            ' with na, but the beam web's bearing counts once. e puts V at the centre of the
            ' beam-leg bolt group.
            Dim pb = PlateOnBeamRight, pc = PlateOnColumnRight, na = If(OnlyOneAnglePerConnection, 1, 2)
            Dim wall = If(AboutColumnMajorAxis, Column.tf, Column.tw), e = pb.CentreFromEx1()
            For Each lc In LoadCasesRight
                Dim V = lc.V, N = lc.N
                ' When welded, WeldLine takes pb.b as the lever of V and pb.h as each weld's
                ' length, with one weld line per angle.
                Results.Add(New BeamColumnAngleConnectionResults With {
                    .ColumnLegBolts = pc.BoltForce(V / na, N / na, 0) / Least(pc.Bolts.FvRd, pc.FbRd(pc.t, pc.Steel.fu), pc.FbRd(wall, BeamSteel.fu)),
                    .BeamLeg = If(WeldedOnBeamRight, WeldLine(V, N, pb.b, pb.h, na) / Fw(aRight, pb.Steel),
                        pb.BoltForce(V, N, e) / Least(na * pb.Bolts.FvRd, na * pb.FbRd(pb.t, pb.Steel.fu), pb.FbRd(BeamRight.tw, BeamSteel.fu))),
                    .AngleShear = V / (na * pc.VRd()),
                    .BeamShear = V / (BeamRight.Avz * BeamSteel.fy / Sqrt(3) / gM0)})
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Holds one entry per load case, in the order of LoadCasesRight; each field is an action
    ''' divided by its resistance.
    ''' </summary>
    Public Class BeamColumnAngleConnectionResults
        Public ColumnLegBolts, BeamLeg, AngleShear, BeamShear As Double
    End Class

End Namespace
