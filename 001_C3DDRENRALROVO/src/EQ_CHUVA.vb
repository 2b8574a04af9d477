''' <summary>
''' Shows the given table in a grid with captions taken from H, and stores the ID cell of the
''' selected row in escolhido, which the caller reads after the form closes.
''' </summary>
Public Class EQ_CHUVA

    Sub New(ByVal DT As DataTable)
        InitializeComponent()

        DTGV_EQ.DataSource = DT
        BT_OK.Text = H(205)
        BT_CANCEL.Text = H(204)

        Text = H(39)

        'CIDADE	ESTADO	EQ
        'Cidade	Estado	Equação

        CESTADO.HeaderText = H(289)
        CCIDADE.HeaderText = H(290)
        CEQ.HeaderText = H(291)

    End Sub
    Public escolhido As Integer

    Private Sub DTGV_EQ_SelectionChanged(sender As Object, e As System.EventArgs) Handles DTGV_EQ.SelectionChanged
        Try
            ' Any failure, such as no selected row or no ID column, goes to the catch and sets
            ' escolhido to -1, which disables OK.
            escolhido = DTGV_EQ.SelectedRows(0).Cells("ID").Value
        Catch
            escolhido = -1
        End Try
        BT_OK.Enabled = (escolhido <> -1)
    End Sub

    Private Sub bt_ok_eq_Click(sender As System.Object, e As System.EventArgs) Handles BT_OK.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles BT_CANCEL.Click
        Me.Close()
    End Sub
End Class
