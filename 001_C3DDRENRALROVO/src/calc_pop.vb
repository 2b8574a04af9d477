Imports System.Math
''' <summary>
''' Projects a population from census entries using three models, one per tab: a linear rate from
''' two censuses, a geometric (exponential) rate from two censuses, and a logistic curve from three
''' equally spaced censuses. Each edit to one of a model's input boxes reruns that model. The model
''' writes its fitted parameters to its own boxes and the rounded projection to the shared m_pop
''' box. get_pop converts m_pop to an Integer for the caller.
''' </summary>
Public Class calc_pop

    ''' <summary>
    ''' Linear growth: censuses of 1000 in 2000 and 1200 in 2010 give a rate of 20 per year, so 2020
    ''' projects 1400.
    ''' </summary>
    Private Sub calc_ma()
        Try
            ma_ka.Text = (CDbl(ma_p2.Text) - CDbl(ma_p1.Text)) / (CDbl(ma_t2.Text) - CDbl(ma_t1.Text))
            ' The rate is read back from ma_ka.Text, so it passes through string conversion before
            ' it is used.
            m_pop.Text = Round(CDbl(ma_p2.Text) + CDbl(ma_ka.Text) * (CDbl(ma_t.Text) - CDbl(ma_t2.Text)), 0)
        Catch
            ' An empty or non-numeric input makes CDbl throw, so while a box is only partly
            ' filled, the rate and the result show "erro" instead of a number.
            ma_ka.Text = "erro"
            ' All three methods write the shared m_pop, so the tab edited last decides the
            ' returned population.
            m_pop.Text = "erro"
        End Try
    End Sub

    ''' <summary>
    ''' Rate is ln(p2/p1) per year: 1000 in 2000 and 2000 in 2010 give about 0.0693, so 2020
    ''' projects 4000.
    ''' </summary>
    Private Sub calc_mg()
        Try
            mg_kg.Text = (Log(CDbl(mg_p2.Text)) - Log(CDbl(mg_p1.Text))) / (CDbl(mg_t2.Text) - CDbl(mg_t1.Text))
            ' Round with no digits gives a whole number and sends exact halves to the even
            ' neighbour, so 2500.5 becomes 2500.
            m_pop.Text = Round(CDbl(mg_p2.Text) * Math.Exp((CDbl(mg_kg.Text)) * (CDbl(mg_t.Text) - CDbl(mg_t2.Text))))
        Catch
            mg_kg.Text = "erro"
            m_pop.Text = "erro"
        End Try
    End Sub

    ''' <summary>
    ''' Fits a logistic curve to the censuses ml_p0, ml_p1 and ml_p2 taken ml_d years apart, and
    ''' shows the saturation k and the constants a and b beside the projection.
    ''' </summary>
    Private Sub calc_ml()
        Try
            Dim pop, Pop2, po1 As Double
            Dim Pop0 As Double = CDbl(ml_p0.Text)
            po1 = CDbl(ml_p1.Text)
            Pop2 = CDbl(ml_p2.Text)
            Dim k, b, a As Double
            Dim d As Double = CDbl(ml_d.Text)

            ' Needs Pop0*Pop2 ≠ po1². With equally spaced censuses of 100, 200 and 300, k =
            ' (12,000,000 − 16,000,000) / (30,000 − 40,000) = 400.
            k = ((2 * Pop0 * po1 * Pop2) - ((po1) ^ 2 * (Pop0 + Pop2))) /
                    (Pop0 * Pop2 - (po1) ^ 2)
            ' 0.4343 approximates log10(e), so dividing a Log10 by it gives a natural log. For
            ' 100, 200 and 300 with d = 10, b = −ln(1/3)/10 ≈ 0.110.
            b = -(1 / (0.4343 * d)) * Log10((Pop0 * (k - po1)) /
                            (po1 * (k - Pop0)))
            ' With k = 400 and Pop0 = 100, a = ln(300/100) ≈ 1.099; k must exceed Pop0 for the
            ' logarithm to have a positive argument.
            a = (1 / 0.4343) * Log10((k - Pop0) / (Pop0))

            Dim ik As Double = a / b
            ' Because ik is a/b, the exponent a − b·ik is zero up to rounding, so pop comes out as
            ' k/2; with k = 400 that is 200.
            pop = k / (1 + Exp(a - b * ik))

            ' No box is written until every value is computed, so a failure anywhere above leaves
            ' all four boxes at "erro" through the Catch.
            m_pop.Text = Round(pop, 0)
            ml_k.Text = k
            ml_a.Text = a
            ml_b.Text = b
        Catch
            m_pop.Text = "erro"
            ml_k.Text = "erro"
            ml_a.Text = "erro"
            ml_b.Text = "erro"
        End Try
    End Sub
    ''' <summary>
    ''' Each TextChanged handler reruns only its own tab's model, so results recompute on every
    ''' keystroke, including partial entries that yield "erro".
    ''' </summary>
    Private Sub mg_t1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mg_t1.TextChanged
        calc_mg()
    End Sub

    Private Sub mg_p1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mg_p1.TextChanged
        calc_mg()
    End Sub

    Private Sub mg_t2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mg_t2.TextChanged
        calc_mg()
    End Sub

    Private Sub mg_p2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mg_p2.TextChanged
        calc_mg()
    End Sub

    Private Sub mg_t_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mg_t.TextChanged
        calc_mg()
    End Sub

    Private Sub ma_t2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ma_t2.TextChanged
        calc_ma()
    End Sub

    Private Sub ma_t1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ma_t1.TextChanged
        calc_ma()
    End Sub

    Private Sub ma_p1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ma_p1.TextChanged
        calc_ma()
    End Sub

    Private Sub ma_p2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ma_p2.TextChanged
        calc_ma()
    End Sub

    Private Sub ma_t_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ma_t.TextChanged
        calc_ma()
    End Sub

    Private Sub ml_p0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ml_p0.TextChanged
        calc_ml()
    End Sub

    Private Sub ml_p1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ml_p1.TextChanged
        calc_ml()
    End Sub

    Private Sub ml_p2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ml_p2.TextChanged
        calc_ml()
    End Sub

    Private Sub ml_d_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ml_d.TextChanged
        calc_ml()
    End Sub
    Public Function get_pop() As Integer
        Try
            ' Text that can't convert, such as "erro", or a value beyond Integer range, yields 0.
            Return CInt(m_pop.Text)
        Catch
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Cancel closes exactly like OK and does not reset m_pop, so get_pop still returns the last
    ''' projection.
    ''' </summary>
    Private Sub bt_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_cancel.Click
        Me.Close()
    End Sub

    Private Sub bt_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_ok.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' InitializeComponent has to run first, since the relabelling below writes to controls it
    ''' creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' H(198) replaces every "Ano" label and H(200) every "População" one, across all tabs.
        If CURRLANG <> "PORTUGUES" Then
            ' When CURRLANG is "PORTUGUES" the designer captions stay as they are; otherwise each
            ' caption listed here is replaced by an H entry.
            TabPage1.Text = H(195)
            GroupBox4.Text = H(196)
            GroupBox3.Text = H(197)
            Label3.Text = H(198)
            GroupBox2.Text = H(199)
            Label25.Text = H(200)
            GroupBox1.Text = H(201)
            Label6.Text = H(202)
            TabPage2.Text = H(203)
            bt_cancel.Text = H(204)
            bt_ok.Text = H(205)
            Me.Text = H(206)
            Label26.Text = H(198)
            Label24.Text = H(200)
            Label1.Text = H(198)
            GroupBox5.Text = H(196)
            GroupBox6.Text = H(197)
            Label5.Text = H(198)
            GroupBox7.Text = H(199)
            Label7.Text = H(200)
            Label8.Text = H(198)
            GroupBox8.Text = H(201)
            Label9.Text = H(200)
            Label10.Text = H(198)
            Label11.Text = H(202)
            TabPage3.Text = H(207)
            GroupBox12.Text = H(208)
            GroupBox10.Text = H(209)
            GroupBox11.Text = H(200)
            Label2.Text = H(200)
        End If

    End Sub

End Class
