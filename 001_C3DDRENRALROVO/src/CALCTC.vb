Public Class CALCTC
    Public TC As Double = 0.0

    Public Sub New()
        InitializeComponent()
        If CURRLANG <> "PORTUGUES" Then
            Me.Label1.Text = H(210)
            Me.Label2.Text = H(211)
            Me.Label3.Text = H(212)
            Me.Label5.Text = H(213)
            BTOK.Text = H(205)
            Me.Text = H(214)
        End If

    End Sub
    Private Sub calcula()

        ' Empty or non-numeric text throws during conversion, so TC falls back to 0. So does a
        ' drop of zero or less, whose division gives an infinite or not-a-number time.
        Try
            Dim deltaH As Double = BOX_INI.Text - BOX_FIM.Text
            ' L is entered in metres and divided into kilometres; for L = 1000 and a 1 m drop, TC
            ' = 57 minutes.
            TC = 57 * (((BOX_L.Text / 1000) ^ 3 / deltaH) ^ 0.385)
            If Double.IsInfinity(TC) Or Double.IsNaN(TC) Then TC = 0.0
        Catch
            TC = 0.0
        End Try
        BOX_TC.Text = TC


    End Sub

    Private Sub BOX_L_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BOX_L.TextChanged
        calcula()
    End Sub

    Private Sub BOX_INI_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BOX_INI.TextChanged
        calcula()
    End Sub

    Private Sub BOX_FIM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BOX_FIM.TextChanged
        calcula()
    End Sub

    Private Sub BTOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTOK.Click
        Close()
    End Sub
End Class
