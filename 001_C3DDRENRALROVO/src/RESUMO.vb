' Fills a summary grid with three titled sections: structures counted in units, pipes in metres,
' and four volume totals in cubic metres. The constructor writes rows top to bottom with one
' running row index, marks each section heading through TITULEME, and finally sets whether the
' grid may be copied to the clipboard.
Imports C3DRENESG

Public Class RESUMO
    Public Sub New(ByVal LISTAPVS As Collection, ByVal LISTATUBOS As Collection, ByVal semec As Double, ByVal seman As Double, _
                   ByVal srmec As Double, ByVal srmean As Double, habilita As Boolean, ByVal TITULO As String)
        InitializeComponent()
        UND.HeaderText = H(190)
        QTD.HeaderText = H(286)
        ITEM.HeaderText = H(287)
        Me.Text = TITULO
        ' The seven extra rows are three heading rows plus four volume rows. For example, 2
        ' structures and 3 pipes give 12 rows: heading 0, structures 1–2, heading 3, pipes 4–6,
        ' heading 7, volumes 8–11.
        DTRESUMO.RowCount = LISTAPVS.Count + LISTATUBOS.Count + 7
        TITULEME(DTRESUMO.Rows(0), H(10))
        Dim L As C3DRENESG.LISTA
        Dim N As Integer
        N = 1
        For Each L In LISTAPVS
            DTRESUMO.Item("ITEM", N).Value = L.NOME
            DTRESUMO.Item("QTD", N).Value = L.QTD
            DTRESUMO.Item("UND", N).Value = "und"
            N = N + 1
        Next
        TITULEME(DTRESUMO.Rows(N), H(12))
        N = N + 1
        For Each L In LISTATUBOS
            DTRESUMO.Item("ITEM", N).Value = L.NOME
            DTRESUMO.Item("QTD", N).Value = L.QTD
            DTRESUMO.Item("UND", N).Value = "m"
            N = N + 1
        Next
        TITULEME(DTRESUMO.Rows(N), H(285))
        N = N + 1
        DTRESUMO.Item("ITEM", N).Value = H(184)
        DTRESUMO.Item("QTD", N).Value = seman
        DTRESUMO.Item("UND", N).Value = "m³"
        N = N + 1
        DTRESUMO.Item("ITEM", N).Value = H(183)
        DTRESUMO.Item("QTD", N).Value = semec
        DTRESUMO.Item("UND", N).Value = "m³"
        N = N + 1
        DTRESUMO.Item("ITEM", N).Value = H(186)
        DTRESUMO.Item("QTD", N).Value = srmean
        DTRESUMO.Item("UND", N).Value = "m³"
        N = N + 1
        DTRESUMO.Item("ITEM", N).Value = H(185)
        DTRESUMO.Item("QTD", N).Value = srmec
        DTRESUMO.Item("UND", N).Value = "m³"
        If habilita Then
            Me.DTRESUMO.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Else
            Me.DTRESUMO.ClipboardCopyMode = DataGridViewClipboardCopyMode.Disable
        End If
    End Sub
    ''' <summary>
    ''' Marks a row as a section heading by tinting it and putting the text in its header cell,
    ''' leaving its item cells empty.
    ''' </summary>
    Public Sub TITULEME(ByVal R As DataGridViewRow, ByVal VAL As String)
        R.DefaultCellStyle.BackColor = Color.Bisque
        R.HeaderCell.Value = VAL
    End Sub
End Class
