Namespace SteelConnectionsEC3

    ' Load case i of the beam goes with load case i of the column.
    Public Class BeamColumnEndplateConnection
        ''' <summary>
        ''' ds is read only with web stiffeners, as the divisor of the flange-and-stiffener term
        ''' added to the panel's shear resistance. Each supplementary web plate adds half a column
        ''' web to twc, which limits the web in tension and in compression.
        ''' </summary>
        Public LeftConnectionAlso, UseOfColumnWebStiffeners As Boolean, NrOfSupplementaryWebPlates As Integer
        Public BeamRight, Column As HSection, RightBeamSteel, ColumnSteel As SteelGrade, PlateRight As BoltedEndPlate
        Public af_beamRight, aw_beamRight, ColumnExtensionOverRightBeam, ds_over_rightBeamFlange, ds As Double
        Public LoadCasesRightBeam As New List(Of LoadCase), LoadCasesResultantColumn As New List(Of LoadCase)
        Public Results As New List(Of BeamColumnEndplateConnectionResults)

        Public Function GetInputWarnings() As List(Of String)
            Dim p = PlateRight, w As New List(Of String)
            ' Inf makes an absent row or pitch pass. b - 2 ex is the gauge between the two bolts
            ' of a row, and ey3 is the pitch between inside rows.
            CheckBolts(w, "End plate", p.Bolts, {p.ex, If(p.RowAbove, p.ey4, Inf), If(p.RowBelow, p.ey1, Inf)},
                       {p.b - 2 * p.ex, If(p.RowsInside > 1, p.ey3, Inf)})
            CheckWeld(w, "Beam flange weld", af_beamRight) : CheckWeld(w, "Beam web weld", aw_beamRight)
            Return w
        End Function

        Public Sub Calculate()
            Results.Clear()
            Dim p = PlateRight, bm = BeamRight, c = Column, fyb = RightBeamSteel.fy, fyc = ColumnSteel.fy
            ' ft2 is the tension resistance of a row's two bolts. w is the gauge between them,
            ' from which mc and ec place each bolt against the column web root and the column
            ' flange edge.
            Dim stiff = UseOfColumnWebStiffeners, ft2 = 2 * p.Bolts.FtRd, w = p.b - 2 * p.ex
            Dim twc = c.tw * (1 + 0.5 * NrOfSupplementaryWebPlates), mc = (w - c.tw) / 2 - 0.8 * c.r, ec = (c.b - w) / 2
            ' Rows in tension by their height above the beam's top face.
            Dim rows As New List(Of Double)
            ' In the sample, h_over = 95 and ey4 = 45 put the extended row 50 mm above the beam.
            ' ey2 = 90 and ey3 = 115 put the inside rows at -90 and -205.
            If p.RowAbove Then rows.Add(p.h_over - p.ey4)
            For k = 0 To p.RowsInside - 1 : rows.Add(-(p.ey2 + k * p.ey3)) : Next
            Dim rowRd As New List(Of Double)
            For i = 0 To rows.Count - 1
                Dim y = rows(i), above = p.RowAbove AndAlso i = 0, m, leff As Double
                If above Then
                    ' The extended row's m runs from the bolt down to the toe of the beam flange
                    ' weld: 50 - 0.8 x 6 x sqrt(2) = 43.2 in the sample. Inside rows measure m to
                    ' the beam web weld instead.
                    m = y - 0.8 * af_beamRight * Sqrt(2) : leff = Least(2 * PI * m, 4 * m + 1.25 * p.ey4, p.b / 2)
                Else
                    m = (w - bm.tw) / 2 - 0.8 * aw_beamRight * Sqrt(2) : leff = Min(2 * PI * m, 4 * m + 1.25 * p.ex)
                End If
                ' e1 is the distance from the row up to the column's end. On the next line, for
                ' the first row only, whether it lies above or inside, lcf is capped by the end
                ' yield patterns.
                Dim lcf = Min(2 * PI * mc, 4 * mc + 1.25 * ec), e1 = ColumnExtensionOverRightBeam - y
                ' The column's end limits the top row's yield lines in the column flange.
                If i = 0 Then lcf = Least(lcf, PI * mc + 2 * e1, 2 * mc + 0.625 * ec + e1)
                ' A row's resistance is the weaker of the end-plate and column-flange T-stubs,
                ' both using the same two bolts. It is then reduced, where they apply, by the
                ' unstiffened column web and by the beam web in tension; the extended row does not
                ' load the beam web.
                Dim F = Min(TStub(leff, p.t, p.Steel.fy, m, p.ex, ft2), TStub(lcf, c.tf, fyc, mc, ec, ft2))
                If Not stiff Then F = Min(F, lcf * twc * fyc / gM0)
                If Not above Then F = Min(F, leff * bm.tw * fyb / gM0)
                rowRd.Add(F)
            Next
            Dim z = bm.h - bm.tf
            Dim avc = c.Avz + If(NrOfSupplementaryWebPlates > 0, (c.h - 2 * c.tf - 2 * c.r) * c.tw, 0)
            ' Web panel in shear, plus the frame of flanges and stiffeners (6.2.6.1).
            Dim vwp = 0.9 * fyc * avc / Sqrt(3) / gM0 + If(stiff, c.b * c.tf ^ 2 * fyc / ds, 0)
            For i = 0 To LoadCasesRightBeam.Count - 1
                ' LoadCasesResultantColumn is read by the same index, so it needs at least as many
                ' entries as the beam's list. fc starts as the beam flange's compression capacity,
                ' the plastic moment divided by the flange lever z.
                Dim lb = LoadCasesRightBeam(i), lcol = LoadCasesResultantColumn(i), fc = bm.Wply * fyb / gM0 / z
                If Not stiff Then
                    Dim sig = Abs(lcol.N) / c.A + Abs(lcol.M) / c.Wely
                    Dim beff = bm.tf + 2 * Sqrt(2) * af_beamRight + 5 * (c.tf + c.r) + 2 * p.t
                    ' Above 0.7 fy, the column's extreme stress lowers the web's compression
                    ' resistance linearly, reaching zero at 1.7 fy.
                    fc = Min(fc, If(sig <= 0.7 * fyc, 1, 1.7 - sig / fyc) * beff * twc * fyc / gM0)
                End If
                ' Rows take their resistance from the top until the compression or panel limit is used up.
                Dim limit = Min(fc, vwp), mj = 0.0
                For k = 0 To rows.Count - 1
                    ' Max(0, ...) gives later rows nothing once the limit is spent. Each row's
                    ' lever is its height plus h - tf/2, measured to the bottom flange centre;
                    ' this is 443.25 mm for the sample's extended row.
                    Dim F = Max(0, Min(rowRd(k), limit))
                    limit -= F : mj += F * (bm.h - bm.tf / 2 + rows(k))
                Next
                ' Shear counts each tension row's two bolts at 0.4/1.4 of FvRd and a bottom row in
                ' full. The sample's three rows give 1.71 x 339.3 = 581.6 kN, so V = 50 gives
                ' 0.086.
                Results.Add(New BeamColumnEndplateConnectionResults With {.MjRd = mj, .Moment = Abs(lb.M) / mj,
                    .Shear = Abs(lb.V) / (2 * (rows.Count * 0.4 / 1.4 + If(p.RowBelow, 1, 0)) * p.Bolts.FvRd),
                    .ColumnWebPanel = Abs(lb.M / z - lcol.V / 2) / vwp,
                    .FlangeWeld = (Abs(lb.M) / z + Abs(lb.N) / 2) / (Fw(af_beamRight, RightBeamSteel) * 2 * bm.b),
                    .WebWeld = Abs(lb.V) / (Fw(aw_beamRight, RightBeamSteel) * 2 * (bm.h - 2 * bm.tf))})
            Next
        End Sub
    End Class

    Public Class BeamColumnEndplateConnectionResults
        Public MjRd, Moment, Shear, ColumnWebPanel, FlangeWeld, WebWeld As Double
    End Class

End Namespace
