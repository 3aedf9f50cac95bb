Namespace SteelConnectionsEC3

    ' Partial factors and the checks that several connections share.
    Friend Module EC3
        Friend Const gM0 = 1.0, gM2 = 1.25, gM5 = 1.0, gammaC = 1.5
        ' Stands for an edge or pitch where no bolt is.
        Friend Const Inf = Double.PositiveInfinity

        Function Least(ParamArray v As Double()) As Double
            Return v.Min()
        End Function

        ' Fillet weld resistance per mm (4.5.3.3).
        Function Fw(a As Double, steel As SteelGrade) As Double
            Return steel.fu / Sqrt(3) / (steel.betaW * gM2) * a
        End Function

        ' Force per mm on nw weld lines of length L under V, N and the moment V*e.
        Function WeldLine(V As Double, N As Double, e As Double, L As Double, nw As Integer) As Double
            Return Sqrt((V / (nw * L)) ^ 2 + (N / (nw * L) + 6 * V * e / (nw * L * L)) ^ 2)
        End Function

        ' T-stub in tension (Table 6.2), ft2 the sum of its bolts' FtRd; anchor bolts have no prying (6.2.6.11).
        Function TStub(leff As Double, t As Double, fy As Double, m As Double, e As Double, ft2 As Double, Optional prying As Boolean = True) As Double
            Dim mpl = 0.25 * leff * t * t * fy / gM0
            If Not prying Then Return Min(2 * mpl / m, ft2)
            Dim n = Min(e, 1.25 * m)
            Return Least(4 * mpl / m, (2 * mpl + n * ft2) / (m + n), ft2)
        End Function

        ' Edges below 1.2 d0 and pitches below 2.2 d0 (Table 3.3).
        Sub CheckBolts(w As List(Of String), part As String, bolts As Bolts, edges As Double(), pitches As Double())
            For Each edge In edges.Where(Function(x) x < 1.2 * bolts.d0)
                w.Add(part & ": the edge distance of " & edge & " mm is below 1.2 d0 = " & 1.2 * bolts.d0 & " mm.")
            Next
            For Each pitch In pitches.Where(Function(x) x < 2.2 * bolts.d0)
                w.Add(part & ": the bolt pitch of " & pitch & " mm is below 2.2 d0 = " & 2.2 * bolts.d0 & " mm.")
            Next
        End Sub

        Sub CheckWeld(w As List(Of String), part As String, a As Double)
            If a < 3 Then w.Add(part & ": the throat of " & a & " mm is below 3 mm.")
        End Sub
    End Module

    Public Class SteelGrade
        Public Enum Grade
            S235
            S275
        End Enum
        Public fy, fu, betaW As Double

        Public Sub New(g As Grade)
            Dim s235 = g = Grade.S235
            fy = If(s235, 0.235, 0.275) : fu = If(s235, 0.36, 0.43) : betaW = If(s235, 0.8, 0.85)
        End Sub
    End Class

    ' FvRd for one shear plane.
    Public Class Bolts
        Public Enum [Type]
            M16
            M24
            M30
        End Enum
        Public Enum Grade
            B_4_6
            B_5_6
            B_10_9
        End Enum
        Public d, d0, [As], fub, fyb, FvRd, FtRd As Double

        Public Sub New(size As [Type], g As Grade, threadInShearPlane As Boolean)
            d = {16, 24, 30}(size) : d0 = d + If(size = [Type].M30, 3, 2) : [As] = {157, 353, 561}(size)
            fub = {0.4, 0.5, 1.0}(g) : fyb = {0.24, 0.3, 0.9}(g)
            Dim alphaV = If(threadInShearPlane AndAlso g = Grade.B_10_9, 0.5, 0.6)
            FvRd = alphaV * fub * If(threadInShearPlane, [As], PI * d * d / 4) / gM2
            FtRd = 0.9 * fub * [As] / gM2
        End Sub
    End Class

    Public Class LoadCase
        Public Name As String, N, V, M As Double

        Public Sub New(name As String, N As Double, V As Double, M As Double)
            Me.Name = name : Me.N = N : Me.V = V : Me.M = M
        End Sub
    End Class

    ' Bolt columns run along b, rows along h; ex1 is the edge at the welded or supported side.
    Public Class SingleBoltedPlate
        Public b, h, t, ex1, ex2, ey1, ey2 As Double, BoltColumns, BoltRows As Integer
        Public Steel As SteelGrade, Bolts As Bolts

        Public ReadOnly Property px As Double
            Get
                Return If(BoltColumns > 1, (b - ex1 - ex2) / (BoltColumns - 1), 0)
            End Get
        End Property

        Public ReadOnly Property py As Double
            Get
                Return If(BoltRows > 1, (h - ey1 - ey2) / (BoltRows - 1), 0)
            End Get
        End Property

        ' From the ex1 edge to the bolt group's centre.
        Friend Function CentreFromEx1() As Double
            Return ex1 + (BoltColumns - 1) * px / 2
        End Function

        Private Function Pitches() As Double()
            Return {If(BoltColumns > 1, px, Inf), If(BoltRows > 1, py, Inf)}
        End Function

        Friend Sub Check(w As List(Of String), part As String)
            CheckBolts(w, part, Bolts, {ex1, ex2, ey1, ey2}, Pitches())
        End Sub

        ' Largest bolt force under V, N and the moment V*e (polar method).
        Public Function BoltForce(V As Double, N As Double, e As Double) As Double
            ' ip: the group's polar moment; a line of k bolts at pitch p adds k(k^2 - 1)p^2/12.
            Dim nb = BoltColumns * BoltRows, ip = nb * ((BoltColumns ^ 2 - 1) * px ^ 2 + (BoltRows ^ 2 - 1) * py ^ 2) / 12
            Dim m = If(ip > 0, V * e / ip, 0)
            Return Sqrt((V / nb + m * (BoltColumns - 1) / 2 * px) ^ 2 + (N / nb + m * (BoltRows - 1) / 2 * py) ^ 2)
        End Function

        ' Bearing of one bolt in a part t thick (Table 3.4), with the smallest edge and pitch.
        Public Function FbRd(t As Double, fu As Double) As Double
            Dim d0 = Bolts.d0, e = Least(ex1, ex2, ey1, ey2), p = Pitches().Min()
            Dim alphaB = Least(e / (3 * d0), p / (3 * d0) - 0.25, Bolts.fub / fu, 1)
            Dim k1 = Least(2.8 * e / d0 - 1.7, 1.4 * p / d0 - 1.7, 2.5)
            Return k1 * alphaB * fu * Bolts.d * t / gM2
        End Function

        Public Function VRd() As Double
            Return Min(h * t * Steel.fy / Sqrt(3) / gM0, (h - BoltRows * Bolts.d0) * t * Steel.fu / Sqrt(3) / gM2)
        End Function
    End Class

    ' Two bolts a row; ey4: plate top to the row above the beam, ey2: beam top to the first inside row.
    Public Class BoltedEndPlate
        Public h, b, t, ex, ey1, ey2, ey3, ey4, h_over As Double, Steel As SteelGrade, Bolts As Bolts
        Public RowAbove, RowBelow As Boolean, RowsInside As Integer
    End Class

    ' Two anchor bolts a row; ey1: plate end to the outside row, ey2: flange to each inside row, in steps.
    Public Class BoltedBasePlate
        Public h, b, t, ex, ey1, ey2 As Double, Steel As SteelGrade, Bolts As Bolts
        Public ThereAreRowsOutside As Boolean, RowsInside As Integer
    End Class

End Namespace
