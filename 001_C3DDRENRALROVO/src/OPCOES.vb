''' <summary>
''' The options dialog mirrors shared settings. The constructor loads current values into the
''' controls and lists each ".lang" file in PASTA as a language, and each change handler writes its
''' control's value back. PROCESSA_EVENTOS stays False until setup ends, so events raised while the
''' controls are filled don't overwrite the settings.
''' </summary>
Public Class OPCOES
    Private PROCESSA_EVENTOS As Boolean = False
    Public Sub New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SET_LANG()
        CHK_CORRIGE.Checked = CORRIGEDPROF
        CHK_ALINHA.Checked = ALINHAGERATRIZ
        CHK_AUTO.Checked = AUTOCORRIGEDECL
        BOX_ERROS.Text = QTDERROS
        ' Dir with a pattern returns the first match, and each later argument-less Dir() returns
        ' the next one, or "" when none remain.
        Dim ARQLANG As String = Dir((PASTA + "*.lang"), FileAttribute.Normal) ' Begin DIR.
        Do While ARQLANG <> ""
            ' Drops the five-character ".lang" extension, so "pt.lang" becomes "pt" and is listed
            ' as "PT".
            ARQLANG = Mid(ARQLANG, 1, ARQLANG.Length - 5)
            CMB_IDIOMA.Items.Add(ARQLANG.ToUpper())
            ARQLANG = Dir()
        Loop
        CMB_IDIOMA.SelectedItem = CURRLANG
        PROCESSA_EVENTOS = True
    End Sub

    Private Sub SET_LANG()
        GB_LIMITE.Text = H(127)
        GB_DN.Text = H(265)
        CHK_CORRIGE.Text = H(128)
        Me.Text = H(264)
        GB_IDIOMA.Text = H(226)
    End Sub

    Private Sub CMB_IDIOMA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_IDIOMA.SelectedIndexChanged
        If PROCESSA_EVENTOS Then
            CURRLANG = CMB_IDIOMA.SelectedItem
            ' Relabels the dialog in the newly chosen language.
            SET_LANG()
        End If
    End Sub

    Private Sub CHK_CORRIGE_CheckedChanged_1(sender As Object, e As EventArgs) Handles CHK_CORRIGE.CheckedChanged
        If PROCESSA_EVENTOS Then
            CORRIGEDPROF = CHK_CORRIGE.Checked
        End If
    End Sub

    Private Sub CHK_ALINHA_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_ALINHA.CheckedChanged
        If PROCESSA_EVENTOS Then
            ALINHAGERATRIZ = CHK_ALINHA.Checked
        End If
    End Sub

    Private Sub CHK_AUTO_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_AUTO.CheckedChanged
        If PROCESSA_EVENTOS Then
            AUTOCORRIGEDECL = CHK_AUTO.Checked
        End If
    End Sub

    Private Sub BOX_ERROS_TextChanged(sender As Object, e As EventArgs) Handles BOX_ERROS.TextChanged
        If PROCESSA_EVENTOS Then
            Try
                ' CInt throws on text such as "" or "abc", and the empty Catch then keeps the
                ' previous QTDERROS, as it does for values of zero or below.
                Dim VLR As Integer = CInt(BOX_ERROS.Text)
                If VLR > 0 Then QTDERROS = VLR
            Catch
            End Try
        End If
    End Sub

End Class
