''' <summary>
''' Edita os coeficientes de retardo da planilha: cada linha, a área de contribuição (m²) a partir
''' da qual vale o coeficiente.
''' </summary>
Public Class COEFRETARDO
    Inherits System.Windows.Forms.Form

    Private DTGV As New DataGridView

    ''' <param name="LCOEFR">{nome do XData, {área, coeficiente, 0}, ...}</param>
    Public Sub New(ByVal LCOEFR As Object)
        Text = H(40)
        DTGV.Dock = DockStyle.Fill
        DTGV.Columns.Add("AREA", H(41))
        DTGV.Columns.Add("COEF", H(42))
        For i As Integer = 1 To UBound(LCOEFR)
            DTGV.Rows.Add(LCOEFR(i)(0), LCOEFR(i)(1))
        Next
        Dim BTOK As New Button With {.Text = H(205), .DialogResult = Windows.Forms.DialogResult.OK, .Dock = DockStyle.Bottom}
        Dim BTCANCEL As New Button With {.Text = H(204), .DialogResult = Windows.Forms.DialogResult.Cancel, .Dock = DockStyle.Bottom}
        Controls.AddRange(New Control() {DTGV, BTOK, BTCANCEL})
        AcceptButton = BTOK
        CancelButton = BTCANCEL
    End Sub

    ''' <summary>
    ''' As linhas editadas na mesma forma, por área crescente.
    ''' </summary>
    Public Function GET_LCOEFR_EDIT() As Object
        Dim L As New List(Of Double())
        For Each R As DataGridViewRow In DTGV.Rows
            If Not R.IsNewRow Then L.Add(New Double() {cdbl2(CStr(R.Cells(0).Value)), cdbl2(CStr(R.Cells(1).Value)), 0})
        Next
        Return New Object() {"DREN_4_COEF_RETARDO"}.Concat(L.OrderBy(Function(X) X(0))).ToArray()
    End Function
End Class
