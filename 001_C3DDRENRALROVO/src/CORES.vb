''' <summary>
''' A colour-settings window with nine clickable swatches. The constructor fills each swatch from
''' its matching PREVIEW_ variable. Clicking a swatch passes that swatch and its variable, by
''' reference, to troca_cor. Only when the user confirms a choice does troca_cor update the swatch,
''' the variable and the WPPS call together; cancelling leaves all three unchanged.
''' </summary>
Public Class CORES


    ''' <summary>
    ''' Returns True only when the dialog closes with OK. Because var is ByRef, the caller's
    ''' PREVIEW_ field itself is overwritten.
    ''' </summary>
    Private Function troca_cor(p As PictureBox, ByRef var As Color) As Boolean
        Dim t As New ColorDialog
        If t.ShowDialog() = Windows.Forms.DialogResult.OK Then
            p.BackColor = t.Color
            var = t.Color
            ' The key is the control name without "P_", so P_TUBOERR stores under "TUBOERR".
            ' Renaming a swatch control therefore changes its stored key.
            WPPS("PREVIEW", p.Name.Replace("P_", ""), t.Color.Name)
            ' The dialog is disposed on both branches so that neither outcome leaves it
            ' undisposed.
            t.Dispose()
            Return True
        Else
            t.Dispose()
            Return False
        End If
    End Function

    ''' <summary>
    ''' The Handles clause, not the method name, decides which swatch this serves: this one handles
    ''' P_PV.
    ''' </summary>
    Private Sub P_ESTR_Click(sender As Object, e As EventArgs) Handles P_PV.Click
        troca_cor(Me.P_PV, PREVIEW_PV)
    End Sub

    Private Sub P_TUBO_Click(sender As Object, e As EventArgs) Handles P_TUBO.Click
        troca_cor(Me.P_TUBO, PREVIEW_TUBO)
    End Sub

    Private Sub P_TUBO_I_Click(sender As Object, e As EventArgs) Handles P_TUBOERR.Click
        troca_cor(Me.P_TUBOERR, PREVIEW_TUBOERR)
    End Sub

    Private Sub P_OUTROS_Click(sender As Object, e As EventArgs) Handles P_TUBO2.Click
        troca_cor(Me.P_TUBO2, PREVIEW_TUBO2)
    End Sub

    Private Sub P_COBR_Click(sender As Object, e As EventArgs) Handles P_COBRIMENTO.Click
        troca_cor(Me.P_COBRIMENTO, PREVIEW_COBRIMENTO)
    End Sub

    Private Sub P_PROF_Click(sender As Object, e As EventArgs) Handles P_PROFMAX.Click
        troca_cor(Me.P_PROFMAX, PREVIEW_PROFMAX)
    End Sub

    Private Sub P_LAM_Click(sender As Object, e As EventArgs) Handles P_LAMINA.Click
        troca_cor(Me.P_LAMINA, PREVIEW_LAMINA)
    End Sub

    Private Sub P_FUNDO_Click(sender As Object, e As EventArgs) Handles P_BACKGROUND.Click
        troca_cor(Me.P_BACKGROUND, PREVIEW_BACKGROUND)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If CURRLANG <> "PORTUGUES" Then
            ' The H entries replace the designer captions only when the language is not PORTUGUES.
            ' In Portuguese the captions set by InitializeComponent stay as they are.
            Label1.Text = H(10)
            Label2.Text = H(12)
            Label3.Text = H(218)
            Label4.Text = H(219)
            Label5.Text = H(220)
            Label6.Text = H(221)
            Label7.Text = H(222)
            Label8.Text = H(223)
            Label9.Text = H(224)
            Me.Text = H(217)
            Me.Button1.Text = H(205)
        End If
        ' These colours must be assigned after InitializeComponent, or the designer's defaults
        ' would replace them.
        Me.P_COBRIMENTO.BackColor = PREVIEW_COBRIMENTO
        Me.P_PROFMAX.BackColor = PREVIEW_PROFMAX
        Me.P_PV.BackColor = PREVIEW_PV
        Me.P_TUBO2.BackColor = PREVIEW_TUBO2
        Me.P_TUBO.BackColor = PREVIEW_TUBO
        Me.P_TUBOERR.BackColor = PREVIEW_TUBOERR
        Me.P_TERRENO.BackColor = PREVIEW_TERRENO
        Me.P_BACKGROUND.BackColor = PREVIEW_BACKGROUND
        Me.P_LAMINA.BackColor = PREVIEW_LAMINA
    End Sub

    Private Sub P_TERRENO_Click(sender As Object, e As EventArgs) Handles P_TERRENO.Click
        troca_cor(Me.P_TERRENO, PREVIEW_TERRENO)
    End Sub
End Class
