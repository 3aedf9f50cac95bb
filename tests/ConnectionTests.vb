' The form's samples, built as its buttons build them, against the figures of shared/reference.py.
Public Class ConnectionTests
    ''' <summary>
    ''' The shared grades are only read by the tests.
    ''' </summary>
    Shared ReadOnly S235 As New SteelGrade(SteelGrade.Grade.S235), S275 As New SteelGrade(SteelGrade.Grade.S275)

    ''' <summary>
    ''' Checks only as many values as expected holds; values above 1000 are compared to one decimal,
    ''' the rest to three.
    ''' </summary>
    Shared Sub Near(expected As Double(), ParamArray actual As Double())
        For i = 0 To expected.Length - 1 : Assert.Equal(expected(i), actual(i), If(expected(i) > 1000, 1, 3)) : Next
    End Sub

    ''' <summary>
    ''' Builds a rolled section using steel's unit weight of 78.5 kN/m3 and a factor of 1 on it.
    ''' </summary>
    Shared Function Section(h As Double, b As Double, tf As Double, tw As Double, r As Double) As HSection
        Section = New HSection(False, "", h, b, tf, tw, r)
        Section.CalculateAllData(78.5, 1)
    End Function

    ''' <summary>
    ''' Uses the same edge distance at both ends in each direction, always with S235 steel.
    ''' </summary>
    Shared Function Plate(b As Double, h As Double, t As Double, ex As Double, ey As Double, columns As Integer, rows As Integer, bolts As Bolts) As SingleBoltedPlate
        Return New SingleBoltedPlate With {.b = b, .h = h, .t = t, .ex1 = ex, .ex2 = ex, .ey1 = ey, .ey2 = ey, .BoltColumns = columns, .BoltRows = rows, .Steel = S235, .Bolts = bolts}
    End Function

    <Fact>
    Sub FinPlateSample()
        Dim con As New BeamColumnPlate1Connection With {.a = 5, .AboutColumnMajorAxis = True, .BeamSteel = S235, .Beam = Section(360, 160, 6, 5, 9),
            .Plate = Plate(200, 300, 10, 50, 100, 2, 2, New Bolts(Bolts.Type.M16, Bolts.Grade.B_5_6, False)), .Column = Section(300, 200, 10, 8, 21)}
        con.LoadCases.Add(New LoadCase("", 0, 50, 0))
        Assert.Empty(con.GetInputWarnings())
        con.Calculate()
        Dim r = con.Results(0)
        ' BoltShear is 27.95/48.25. PlateShear is 50 over the gross limit of 407.0, which governs
        ' because the net limit is 439.0.
        Near({0.579, 0.524, 0.123, 0.142, 0.359, 0.189, 0.061}, r.BoltShear, r.BoltBearing, r.PlateShear, r.PlateBending, r.Weld, r.BeamShear, r.ColumnWall)
    End Sub

    Shared Function Angle(edge As Double) As BeamColumnAngleConnection
        Dim plate1 = Plate(200, 300, 10, edge, edge, 2, 2, New Bolts(Bolts.Type.M16, Bolts.Grade.B_5_6, False))
        ' The same plate instance serves both legs, so both legs use the given edge.
        Angle = New BeamColumnAngleConnection With {.PlateOnBeamRight = plate1, .PlateOnColumnRight = plate1, .aRight = 5, .AboutColumnMajorAxis = True,
            .BeamSteel = S235, .BeamRight = Section(200, 160, 6, 5, 9), .Column = Section(300, 200, 10, 8, 21), .WeldedOnBeamRight = True, .OnlyOneAnglePerConnection = True}
        Angle.LoadCasesRight.Add(New LoadCase("", 0, 50, 0))
    End Function

    <Fact>
    Sub AngleSampleWarnsOfItsShortEdges()
        Dim con = Angle(20)
        Assert.All(con.GetInputWarnings(), Sub(w) Assert.Contains("edge", w))
        ' With edge 20 and d0 = 18, each of the column leg's four edges falls below 21.6 mm. The
        ' welded beam leg with its 5 mm throat adds nothing, and the 160 and 260 mm pitches pass.
        ' An edge of 25 clears every limit.
        Assert.Equal(4, con.GetInputWarnings().Count)
        Assert.Empty(Angle(25).GetInputWarnings())
        con.Calculate()
        Dim r = con.Results(0)
        Near({0.519, 0.661, 0.123, 0.321}, r.ColumnLegBolts, r.BeamLeg, r.AngleShear, r.BeamShear)
    End Sub

    <Fact>
    Sub SpliceSampleGivesOneResultPerLoadCaseInOrder()
        Dim con As New BeamSplices1Connection With {.WeldedLeftConnection = True, .afl = 6, .aw = 4, .gap = 10, .Beam = Section(400, 180, 13.5, 8.6, 21), .BeamSteel = S235,
            .WebHalfPlate = Plate(200, 280, 8, 45, 50, 2, 3, New Bolts(Bolts.Type.M16, Bolts.Grade.B_4_6, False)),
            .FlangeHalfPlate = Plate(240, 160, 20, 45, 45, 3, 2, New Bolts(Bolts.Type.M24, Bolts.Grade.B_4_6, False))}
        con.LoadCases.Add(New LoadCase("", 0, 60.75, 157950))
        con.LoadCases.Add(New LoadCase("", 0, 30, 50000))
        Assert.Empty(con.GetInputWarnings())
        con.Calculate()
        Dim r = con.Results(0)
        ' The last value comes from the second load case, M = 50000, which gives 129.4/6 = 21.6 kN
        ' on 86.9. This shows that the results keep the order of the load cases.
        Near({0.784, 0.73, 0.266, 0.101, 0.512, 0.054, 0.248}, r.FlangeBolts, r.FlangePlate, r.WebBolts, r.WebPlate, r.FlangeWeld, r.WebWeld, con.Results(1).FlangeBolts)
    End Sub

    <Theory, InlineData(True), InlineData(False)>
    Sub EndplateSample(stiffeners As Boolean)
        Dim con As New BeamColumnEndplateConnection With {.BeamRight = Section(400, 180, 13.5, 8.6, 21), .RightBeamSteel = S235, .Column = Section(390, 300, 19, 11, 27),
            .ColumnSteel = S235, .af_beamRight = 6, .aw_beamRight = 3, .ColumnExtensionOverRightBeam = 95, .UseOfColumnWebStiffeners = stiffeners, .ds = 500,
            .PlateRight = New BoltedEndPlate With {.h = 520, .b = 240, .t = 25, .Steel = S235, .Bolts = New Bolts(Bolts.Type.M30, Bolts.Grade.B_10_9, False),
                .ex = 60, .ey2 = 90, .ey3 = 115, .ey4 = 45, .h_over = 95, .RowAbove = True, .RowsInside = 2}}
        con.LoadCasesRightBeam.Add(New LoadCase("", 0, 50, 10000))
        con.LoadCasesResultantColumn.Add(New LoadCase("", 100, 30, 10000))
        Assert.Empty(con.GetInputWarnings())
        con.Calculate()
        Dim r = con.Results(0)
        ' Without stiffeners, only MjRd is compared.
        If Not stiffeners Then Near({269385.8}, r.MjRd) : Return
        Near({284821.5, 0.035, 0.086, 0.014, 0.058, 0.107}, r.MjRd, r.Moment, r.Shear, r.ColumnWebPanel, r.FlangeWeld, r.WebWeld)
    End Sub

    <Theory, InlineData(30), InlineData(120)>
    Sub BaseplateSample(grout As Double)
        Dim con As New ColumnBaseplateConnection With {.af = 3000, .bf = 3000, .hf = 1400, .afl = 10, .aw = 8, .c1 = 1000, .c2 = 1000, .Column = Section(300, 300, 19, 11, 27),
            .ColumnSteel = S275, .fck = 0.03, .grout_t = grout, .tst = 10, .UseOfStiffeners = True, .hst = 200, .ast_col = 5, .ast_pl = 5,
            .Plate = New BoltedBasePlate With {.h = 500, .b = 500, .ThereAreRowsOutside = True, .Bolts = New Bolts(Bolts.Type.M30, Bolts.Grade.B_4_6, False),
                .ex = 150, .ey1 = 45, .Steel = S275, .t = 30}}
        con.LoadCases.Add(New LoadCase("", 1000, 70, 80000))
        ' A 120 mm grout exceeds 0.2 x 500 = 100 and yields only that warning; the test stops
        ' before Calculate.
        If grout > 30 Then Assert.StartsWith("Grout", con.GetInputWarnings().Single()) : Return
        Assert.Empty(con.GetInputWarnings())
        con.Calculate()
        Dim r = con.Results(0)
        ' 1000/4131.2 + 80000/111643.5 = 0.959. The flange weld is 0 because N's 382 kN share
        ' exceeds the moment's 285 kN flange force.
        Near({4131.2, 111643.5, 0.959, 0.151, 0, 0.071, 0.735}, r.NjRd, r.MjRd, r.Interaction, r.Shear, r.FlangeWeld, r.WebWeld, r.Stiffener)
    End Sub

    ''' <summary>
    ''' The 30 degree joint resists about 331 kN, so 15 passes and 332 fails. At 20 degrees the
    ''' joint still resists but falls outside the validity range, which needs theta &gt;= 30.
    ''' </summary>
    <Theory, InlineData(30, 15, True, True), InlineData(30, 332, False, True), InlineData(20, 15, True, False)>
    Sub ChsJoint(theta As Double, N1Ed As Double, resists As Boolean, valid As Boolean)
        Dim con As New CHSChordConnection With {.Chord = New CHS("Chord", 200, 7), .ChordSteel = S235, .NEd0 = 10, .MEd0 = 5000}, brace As New CHS("Brace", 130, 4)
        con.Chord.CalculateAllData(78.5, 1) : brace.CalculateAllData(78.5, 1)
        Assert.Equal(resists, con.AxialResistance_Type1(brace, theta, N1Ed, S235))
        Assert.Equal(valid, con.GeometryRangeOfValidity_OK)
    End Sub

    <Fact>
    Sub WeldedSectionHasNoRootFillets()
        Dim s As New HSection(True, "", 400, 180, 13.5, 8.6, 21)
        s.CalculateAllData(78.5, 1)
        ' A welded section drops the root fillets, so A = 2 x 180 x 13.5 + 373 x 8.6.
        Near({8067.8, 3207.8}, s.A, s.Avz)
    End Sub
End Class
