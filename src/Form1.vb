' Each button handler on this form builds one steel-connection object from the SteelConnectionsEC3
' library, fills in its sections, plates, bolts, steels, welds and load cases, and then runs it.
' Five handlers follow the same order: they construct the sections and call CalculateAllData on
' each, add load cases, call GetInputWarnings, call Calculate, and finally read Results(0). The
' sixth handler, for a circular hollow chord, takes a different route and calls a resistance
' method that returns a Boolean. No state is shared between handlers, because every object is a
' local variable that is rebuilt on each click.
Imports SteelConnectionsEC3
Imports Sections

Public Class Form1

    ''' <summary>
    ''' Builds a beam-to-column connection with a single bolted plate, a 2 by 2 bolt pattern, a
    ''' one-side weld and a single load case.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim con As New BeamColumnPlate1Connection()


        Dim plate1 As New SingleBoltedPlate()

        plate1.b = 200 : plate1.h = 300
        plate1.ex1 = 50
        plate1.ex2 = 50
        plate1.ey1 = 100
        plate1.ey2 = 100
        plate1.BoltColumns = 2
        plate1.BoltRows = 2
        plate1.Steel = New SteelGrade(SteelGrade.Grade.S235)
        plate1.t = 10
        plate1.Bolts = New Bolts(Bolts.Type.M16, Bolts.Grade.B_5_6, False)


        con.Plate = plate1

        con.a = 5
        con.AboutColumnMajorAxis = True
        con.BeamSteel = New SteelGrade(SteelGrade.Grade.S235)
        con.Beam = New HSection(False, "", 360, 160, 6, 5, 9)
        ' CalculateAllData runs on each section right after it is constructed, with the same
        ' arguments every time, so the section data is filled in before Calculate reads it.
        con.Beam.CalculateAllData(78.5, 1)
        con.Column = New HSection(False, "", 300, 200, 10, 8, 21)
        con.Column.CalculateAllData(78.5, 1)


        con.TwoSideWeld = False

        ' Only one load case is added, so the Results(0) read below corresponds to it.
        con.LoadCases.Add(New LoadCase("", 0, 50, 0))

        ' The warnings are collected before Calculate, but the handler calls Calculate no matter
        ' what they contain.
        Dim warnings = con.GetInputWarnings()

        con.Calculate()


        Dim res As BeamColumnPlate1ConnectionResults = con.Results(0)

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' Builds an angle connection on the right side only, welded to the beam and using one
        ' angle per connection.
        Dim con As New BeamColumnAngleConnection


        Dim plate1 As New SingleBoltedPlate()

        plate1.b = 200 : plate1.h = 300
        plate1.ex1 = 20
        plate1.ex2 = 20
        plate1.ey1 = 20
        plate1.ey2 = 20
        plate1.BoltColumns = 2
        plate1.BoltRows = 2
        plate1.Steel = New SteelGrade(SteelGrade.Grade.S235)
        plate1.t = 10
        plate1.Bolts = New Bolts(Bolts.Type.M16, Bolts.Grade.B_5_6, False)

        ' With LeftConnectionAlso False, the handler sets only the right-side members: aRight,
        ' BeamRight, the right plates and LoadCasesRight.
        con.LeftConnectionAlso = False
        ' The same plate1 variable is supplied both as the beam-side plate and as the column-side
        ' plate.
        con.PlateOnBeamRight = plate1
        con.PlateOnColumnRight = plate1
        con.aRight = 5
        con.AboutColumnMajorAxis = True
        con.BeamSteel = New SteelGrade(SteelGrade.Grade.S235)
        con.BeamRight = New HSection(False, "", 200, 160, 6, 5, 9)
        con.BeamRight.CalculateAllData(78.5, 1)
        con.Column = New HSection(False, "", 300, 200, 10, 8, 21)
        con.Column.CalculateAllData(78.5, 1)
        con.WeldedOnBeamRight = True
        con.OnlyOneAnglePerConnection = True


        con.LoadCasesRight.Add(New LoadCase("", 0, 50, 0))



        Dim warnings = con.GetInputWarnings()
        con.Calculate()

        Dim res As BeamColumnAngleConnectionResults = con.Results(0)



    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click


        ' Builds a beam splice that uses separate web and flange half plates, each with its own
        ' bolt size and its own row and column counts.
        Dim con As New BeamSplices1Connection()


        Dim plateWeb As New SingleBoltedPlate()


        plateWeb.b = 200 : plateWeb.h = 280
        plateWeb.ex1 = 45
        plateWeb.ex2 = 45
        plateWeb.ey1 = 50
        plateWeb.ey2 = 50
        plateWeb.BoltColumns = 2
        plateWeb.BoltRows = 3
        plateWeb.Steel = New SteelGrade(SteelGrade.Grade.S235)
        plateWeb.t = 8
        plateWeb.Bolts = New Bolts(Bolts.Type.M16, Bolts.Grade.B_4_6, False)

        con.WebHalfPlate = plateWeb


        Dim plateFlange As New SingleBoltedPlate()


        plateFlange.b = 240 : plateFlange.h = 160
        plateFlange.ex1 = 45
        plateFlange.ex2 = 45
        plateFlange.ey1 = 45
        plateFlange.ey2 = 45
        plateFlange.BoltColumns = 3
        plateFlange.BoltRows = 2
        plateFlange.Steel = New SteelGrade(SteelGrade.Grade.S235)
        plateFlange.t = 20
        plateFlange.Bolts = New Bolts(Bolts.Type.M24, Bolts.Grade.B_4_6, False)

        con.FlangeHalfPlate = plateFlange

        ' The left connection is welded, and afl and aw give the flange and web weld sizes used
        ' for it.
        con.WeldedLeftConnection = True
        con.afl = 6
        con.aw = 4
        con.gap = 10

        con.Beam = New HSection(False, "", 400, 180, 13.5, 8.6, 21)
        con.Beam.CalculateAllData(78.5, 1)
        con.BeamSteel = New SteelGrade(SteelGrade.Grade.S235)


        ' Unlike the beam-column handlers, this load case passes nonzero values for both the third
        ' and the fourth argument.
        con.LoadCases.Add(New LoadCase("", 0, 60.75, 157950))

        Dim warnings = con.GetInputWarnings()
        con.Calculate()

        Dim res As BeamSplices1ConnectionResults = con.Results(0)


    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click


        ' Builds an end-plate beam-to-column connection on the right side only, with M30 grade
        ' 10.9 bolts and column web stiffeners.
        Dim con As New BeamColumnEndplateConnection()

        con.LeftConnectionAlso = False
        con.BeamRight = New HSection(False, "", 400, 180, 13.5, 8.6, 21)
        con.BeamRight.CalculateAllData(78.5, 1)
        con.RightBeamSteel = New SteelGrade(SteelGrade.Grade.S235)
        con.Column = New HSection(False, "", 390, 300, 19, 11, 27)
        con.Column.CalculateAllData(78.5, 1)
        con.ColumnSteel = New SteelGrade(SteelGrade.Grade.S235)
        con.af_beamRight = 6.0
        con.aw_beamRight = 3.0
        con.NrOfSupplementaryWebPlates = 0


        Dim plate As New BoltedEndPlate()
        ' The With block sets the end plate's size, its bolt layout and its row flags: a row
        ' above, none below and two rows inside.
        With plate
            .h = 520 : .b = 240 : .t = 25
            .Steel = New SteelGrade(SteelGrade.Grade.S235)
            .Bolts = New Bolts(Bolts.Type.M30, Bolts.Grade.B_10_9, False)
            .ex = 60
            .ey1 = 0
            .ey2 = 90
            .ey3 = 115
            .ey4 = 45
            .h_over = 95
            .RowAbove = True
            .RowBelow = False
            .RowsInside = 2
        End With
        con.PlateRight = plate

        ' Two separate load-case lists are filled, one for the right beam and one for the
        ' resultant on the column, with one case in each.
        con.LoadCasesRightBeam.Add(New LoadCase("", 0, 50, 10000))
        con.LoadCasesResultantColumn.Add(New LoadCase("", 100, 30, 10000))
        ' ColumnExtensionOverRightBeam is given the same value, 95, as the plate's h_over.
        con.ColumnExtensionOverRightBeam = 95
        con.UseOfColumnWebStiffeners = True
        con.ds_over_rightBeamFlange = 0
        con.ds = 500

        Dim warnings = con.GetInputWarnings()

        con.Calculate()

        Dim res As BeamColumnEndplateConnectionResults = con.Results(0)


    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click



        ' Builds a column base plate connection; here the column and the plate both use S275,
        ' while the other handlers use S235.
        Dim con As New ColumnBaseplateConnection()

        con.af = 3000 : con.bf = 3000 : con.hf = 1400
        con.afl = 10
        con.aw = 8
        con.c1 = 1000 : con.c2 = 1000
        con.Column = New HSection(False, "", 300, 300, 19, 11, 27)
        con.Column.CalculateAllData(78.5, 1)
        con.ColumnSteel = New SteelGrade(SteelGrade.Grade.S275)
        con.fck = 0.03 : con.Ec = 30
        con.grout_t = 30
        con.LoadCases.Add(New LoadCase("", 1000, 70, 80000))
        con.tst = 10


        Dim plate As New BoltedBasePlate
        plate.h = 500 : plate.b = 500
        plate.ThereAreRowsOutside = True : plate.RowsInside = 0
        plate.Bolts = New Bolts(Bolts.Type.M30, Bolts.Grade.B_4_6, False)
        plate.ex = 150
        plate.ey1 = 45
        plate.ey2 = 0
        plate.Steel = New SteelGrade(SteelGrade.Grade.S275)
        plate.t = 30
        con.Plate = plate

        ' Stiffeners are switched on, and their dimensions hst, ast_col and ast_pl are set right
        ' after the switch.
        con.UseOfStiffeners = True
        con.hst = 200
        con.ast_col = 5
        con.ast_pl = 5


        Dim warnings = con.GetInputWarnings()

        con.Calculate()

        Dim res As ColumnBaseplateConnectionResults = con.Results(0)

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click


        ' Checks a circular hollow section chord without calling Calculate or reading Results.
        Dim con As New CHSChordConnection()

        con.Chord = New CHS("Chord", 200, 7)
        con.Chord.CalculateAllData(78.5, 1)
        con.ChordSteel = New SteelGrade(SteelGrade.Grade.S235)
        con.NEd0 = 10
        con.VEd0 = 30
        con.MEd0 = 5000


        Dim brace As New CHS("Brace", 130, 4)
        brace.CalculateAllData(78.5, 1)
        ' AxialResistance_Type1 takes the brace, two numeric arguments and the brace steel, and
        ' returns a Boolean directly.
        Dim axialResistanceOK As Boolean = con.AxialResistance_Type1(brace, 30, 15, New SteelGrade(SteelGrade.Grade.S235))
        ' GeometryRangeOfValidity_OK is read only after AxialResistance_Type1 has run on the
        ' chord.
        Dim geometryOK As Boolean = con.GeometryRangeOfValidity_OK

    End Sub
End Class
