''' <summary>
''' Lets the user edit the visibility and display format of another DataGridView's columns through
''' DataGridView3, which has one row per column. The constructor fills these rows with events
''' suppressed. Afterwards, each value change or click on a row writes that row's settings back to
''' the matching column and its existing cells, and passes the format to WPPS.
''' </summary>
Public Class Colunas
    ''' <summary>
    ''' Stays False while the constructor adds rows, so the change handler ignores those values as
    ''' they are filled in.
    ''' </summary>
    Dim PROCESSA_EVENTOS As Boolean = False
    Dim dtgv1 As DataGridView
    Sub New(ByVal dtgv As DataGridView, ByVal COLLSOFF As String)
        ' This call is required by the designer.
        InitializeComponent()
        COLUNA.HeaderText = H(295)
        DESCRICAO.HeaderText = H(296)
        VISIVEL.HeaderText = H(297)
        FORMATO.HeaderText = H(298)
        ' Add any initialization after the InitializeComponent() call.
        dtgv1 = dtgv
        PROCESSA_EVENTOS = False
        For Each coll As DataGridViewColumn In dtgv1.Columns
            ' Names in COLLSOFF must be padded with spaces, so " ID NOME " excludes the column
            ' named ID.
            If COLLSOFF.IndexOf(" " & coll.Name & " ") < 0 Then
                With DataGridView3.Rows(DataGridView3.Rows.Add)
                    ' The row header holds the column Name, which the change handler uses as its
                    ' key into dtgv1.Columns.
                    .HeaderCell.Value = coll.Name
                    .Cells("VISIVEL").Value = coll.Visible
                    .Cells("COLUNA").Value = coll.HeaderText
                    .Cells("DESCRICAO").Value = coll.ToolTipText
                    .Cells("COLUNA").Style.BackColor = coll.InheritedStyle.BackColor
                    .Cells("FORMATO").Value = coll.CellTemplate.Style.Format
                End With
            End If
        Next
        PROCESSA_EVENTOS = True
    End Sub

    Private Sub DataGridView3_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        DataGridView3_CellValueChanged(sender, e)
    End Sub

    Private Sub DataGridView3_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellValueChanged
        If PROCESSA_EVENTOS AndAlso e.RowIndex >= 0 Then
            Dim coll As String = DataGridView3.Rows(e.RowIndex).HeaderCell.Value
            ' Visibility is applied before the Try, so a later format error does not undo it.
            dtgv1.Columns(coll).Visible = DataGridView3.Rows(e.RowIndex).Cells("VISIVEL").Value
            Try
                Dim nf As String = DataGridView3.Rows(e.RowIndex).Cells("FORMATO").Value
                dtgv1.Columns(coll).CellTemplate.Style.Format = nf
                ' Existing cells keep their own style, so changing the template alone would only
                ' affect rows added later.
                For i As Integer = 0 To dtgv1.RowCount - 1
                    dtgv1.Item(coll, i).Style.Format = nf
                Next
                WPPS("FORMATO", coll, nf)
            Catch
                MsgBox(Err.Description)
            End Try
        End If
    End Sub
End Class
