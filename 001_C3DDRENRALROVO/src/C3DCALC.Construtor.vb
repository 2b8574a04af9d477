Partial Class C3DCALC
    Inherits System.Windows.Forms.Form


#Region "Component Designer generated code"

    Public Sub New()
        InitializeComponent()

        ' Uma linha por parâmetro: nome de get_var/seta_var, tipo (D drenagem, E esgoto, A ambos) e
        ' unidade; a descrição é H(140) em diante, na mesma ordem.
        Dim I As Integer = 140
        For Each P As String In ("COEF_C D -|TR D anos|TC D min|N_EQ D -|CTR E -|Q E l/hab.dia|PINI E hab|PFIM E hab|TINF E l/s.m|" &
                                 "K1 E -|K2 E -|GAMA E N/m³|QMIN E l/s|TTRAT E Pa|g E m/s²|TI E l/s.m|TF E l/s.m|VMAX A m/s|VMIN A m/s|" &
                                 "LAMMAX A %|DEGMAX A m|COBRIMENTO A m|ALT_ESC_MAN A m|PRFMAX A m|OFFSET A m|DECLMIN A m/m").Split("|")
            Dim C() As String = P.Split(" ")
            With DataGridView2.Rows(DataGridView2.Rows.Add(H(I), Nothing, C(2)))
                .HeaderCell.Value = C(0)
                .Tag = C(1)
                ' TI e TF são calculados por recalc_planilha
                .ReadOnly = (C(0) = "TI" Or C(0) = "TF")
            End With
            I += 1
        Next

        DT_EQ = New DataTable
        DT_EQ.Columns.Add("ID", GetType(Integer))
        DT_EQ.Columns.Add("CIDADE")
        DT_EQ.Columns.Add("ESTADO")
        DT_EQ.Columns.Add("EQ")
        DT_EQ.PrimaryKey = New DataColumn() {DT_EQ.Columns("ID")}
        read_eqs()

        DT_SURF = New DataTable
        DT_SURF.Columns.Add("SURF")
        For Each COMBO As DataGridViewComboBoxColumn In New DataGridViewComboBoxColumn() {DPMSURF, DTRSURF}
            COMBO.DataSource = DT_SURF
            COMBO.DisplayMember = "SURF"
            COMBO.ValueMember = "SURF"
        Next

        ' Colunas visíveis (todas, se não gravadas) e formatos gravados por Colunas
        Dim TODAS As String = ""
        For Each COL As DataGridViewColumn In DataGridView1.Columns
            TODAS &= ", " & COL.Name.Substring(1)
            COL.DefaultCellStyle.Format = GPPS(INIFILE, "FORMATO", COL.Name, COL.DefaultCellStyle.Format)
            ' Colunas lê e grava o formato no modelo das células
            COL.CellTemplate.Style.Format = COL.DefaultCellStyle.Format
        Next
        DREN_COLS = GPPS(INIFILE, "PLAN", "DREN_COLS", TODAS.Substring(2))
        RALROVO_COLS = GPPS(INIFILE, "PLAN", "RALROVO_COLS", TODAS.Substring(2))

        OVERDIST = cdbl2(GPPS(INIFILE, "PREVIEW", "OVERDIST", "10"))
        PREVIEW_EXAGERO = cdbl2(GPPS(INIFILE, "PREVIEW", "EXAGERO", "5"))
        BOX_EXAGERO.Text = PREVIEW_EXAGERO
        HelpProvider1.HelpNamespace = PASTA & "c3drenesg.chm"
    End Sub

#End Region

End Class
