Namespace SteelConnectionsEC3

    Public Class BeamSplices1Connection
        Public WebHalfPlate, FlangeHalfPlate As SingleBoltedPlate, WeldedLeftConnection As Boolean, afl, aw, gap As Double
        Public Beam As HSection, BeamSteel As SteelGrade
        Public LoadCases As New List(Of LoadCase), Results As New List(Of BeamSplices1ConnectionResults)

        Public Function GetInputWarnings() As List(Of String)
            Dim w As New List(Of String)
            WebHalfPlate.Check(w, "Web plate") : FlangeHalfPlate.Check(w, "Flange plate")
            ' In a single-line If, both checks after Then depend on WeldedLeftConnection.
            If WeldedLeftConnection Then CheckWeld(w, "Flange plate weld", afl) : CheckWeld(w, "Web plate weld", aw)
            Return w
        End Function

        Public Sub Calculate()
            Results.Clear()
            Dim f = FlangeHalfPlate, w = WebHalfPlate, af = Beam.b * Beam.tf
            ' e: from the beams' joint to the web bolt group's centre.
            Dim e = gap / 2 + w.CentreFromEx1()
            For Each lc In LoadCases
                ' Ff: the force in one flange; Nw: the web's share of N.
                Dim V = lc.V, Ff = Abs(lc.M) / (Beam.h - Beam.tf) + Abs(lc.N) * af / Beam.A, Nw = lc.N * (Beam.A - 2 * af) / Beam.A
                ' The flange bolts share Ff evenly: 408.7/6 = 68.1 kN against 86.9 for an M24 4.6
                ' bolt, a ratio of 0.784. Web bolts have two shear planes and two plates in
                ' bearing but a single beam web. The weld ratios stay 0 when the left side is not
                ' welded.
                Results.Add(New BeamSplices1ConnectionResults With {
                    .FlangeBolts = f.BoltForce(0, Ff, 0) / Least(f.Bolts.FvRd, f.FbRd(f.t, f.Steel.fu), f.FbRd(Beam.tf, BeamSteel.fu)),
                    .FlangePlate = Ff / Min(f.h * f.t * f.Steel.fy / gM0, 0.9 * (f.h - f.BoltRows * f.Bolts.d0) * f.t * f.Steel.fu / gM2),
                    .WebBolts = w.BoltForce(V, Nw, e) / Least(2 * w.Bolts.FvRd, 2 * w.FbRd(w.t, w.Steel.fu), w.FbRd(Beam.tw, BeamSteel.fu)),
                    .WebPlate = V / (2 * w.VRd()),
                    .FlangeWeld = If(WeldedLeftConnection, Ff / (Fw(afl, f.Steel) * (2 * f.b + f.h)), 0),
                    .WebWeld = If(WeldedLeftConnection, Sqrt(V * V + Nw * Nw) / (2 * Fw(aw, w.Steel) * (2 * w.b + w.h)), 0)})
            Next
        End Sub
    End Class

    Public Class BeamSplices1ConnectionResults
        Public FlangeBolts, FlangePlate, WebBolts, WebPlate, FlangeWeld, WebWeld As Double
    End Class

End Namespace
