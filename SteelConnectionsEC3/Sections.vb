Namespace Sections

    Public Class HSection
        Public Name As String, Welded As Boolean, h, b, tf, tw, r As Double
        Public A, Avz, Wely, Wply, G As Double

        Public Sub New(welded As Boolean, name As String, h As Double, b As Double, tf As Double, tw As Double, r As Double)
            Me.Welded = welded : Me.Name = name : Me.h = h : Me.b = b : Me.tf = tf : Me.tw = tw : Me.r = r
        End Sub

        ' G: self weight in kN/m from the unit weight gamma (kN/m3) times gammaG.
        Public Sub CalculateAllData(gamma As Double, gammaG As Double)
            ' af: the four root fillets, yf: their centroid's distance from the axis.
            Dim rf = If(Welded, 0, r), af = (4 - PI) * rf * rf, yf = h / 2 - tf - 0.2234 * rf, hw = h - 2 * tf
            ' rf is 0 for welded sections, so their area and moduli include no root fillets.
            A = 2 * b * tf + hw * tw + af
            ' Rolled sections take A - 2btf + (tw + 2r)tf and welded ones only the web, but never
            ' less than hw x tw. The welded test shape gives 373 x 8.6 = 3207.8.
            Avz = Max(If(Welded, 0, A - 2 * b * tf + (tw + 2 * rf) * tf), hw * tw)
            ' The fillets add af x yf^2 to the second moment, leaving out their own inertia;
            ' multiplying by 2/h turns it into the elastic modulus.
            Wely = ((b * h ^ 3 - (b - tw) * hw ^ 3) / 12 + af * yf * yf) * 2 / h
            ' The plastic modulus sums each part's area times its distance from the axis.
            Wply = b * tf * (h - tf) + tw * hw * hw / 4 + af * yf
            ' A is in mm2, so the factor 1e-6 converts it to m2 and G comes out in kN/m.
            G = gammaG * gamma * A * 0.000001
        End Sub
    End Class

    Public Class CHS
        Public Name As String, D, t, A, Wel, G As Double

        Public Sub New(name As String, D As Double, t As Double)
            Me.Name = name : Me.D = D : Me.t = t
        End Sub

        Public Sub CalculateAllData(gamma As Double, gammaG As Double)
            Dim di = D - 2 * t
            A = PI / 4 * (D * D - di * di) : Wel = PI / 32 * (D ^ 4 - di ^ 4) / D : G = gammaG * gamma * A * 0.000001
        End Sub
    End Class

End Namespace
