' Builds and recalculates the pipe network sheet in DataGridView1: one row for each pipe in
' LTUBO(0..QTD), plus one extra row for the end structure of the last pipe. get_planilha reads
' geometry, surfaces, sizes and part parameters into the shared L* arrays and grid cells. The
' POPULA_* routines then derive coefficients and sums over each row's LALLDESC set.
' recalc_planilha uses those cells and arrays to compute flows, velocities, depth checks and
' excavation volumes, and flags values out of range through set_and_color. CURRENT_CALC_MODE = 1
' selects the area and intensity branch; any other value selects the branch driven by extents,
' Coef and CIni.
Imports System.Math
Imports System.Windows.Forms
Imports System.Windows
Imports System
Imports System.ComponentModel

Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports Autodesk.AECC.Interop.Land
Imports Autodesk.AECC.Interop.Pipe

Partial Public Class C3DCALC

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills row i from pipe i and its start structure, then fills the final structure row and runs
    ''' the POPULA_* routines for the current mode. Cancelling in the progress meter leaves early,
    ''' before the final row and the POPULA_* steps.
    ''' </summary>
    Private Sub get_planilha()


        Dim C_struct As AeccStructure
        Dim N_struct As AeccStructure
        ' COLORE_COUNT and the DataGridView3 rows are reset before a new pass over cells that
        ' set_and_color may flag.
        COLORE_COUNT = 0

        DataGridView3.RowCount = 0

        Dim myMeter As New MyProgressMeter
        ' Grid event handling stays off from here until recalc_planilha sets PROCESSA_EVENTOS back
        ' to True.
        PROCESSA_EVENTOS = False
        myMeter.seta_params(QTD, H(34))


        Dim x_ini, y_ini, cota_ip As Double

        Dim x_fim, y_fim, cota_cf As Double

        Dim i As Integer

        For i = 0 To QTD

            If myMeter.count_and_cancel Then
                Exit Sub
            End If
            ' The end structure is kept so that, after the loop, the last one fills row QTD + 1.
            C_struct = LTUBO(i).EndStructure
            N_struct = LTUBO(i).StartStructure

            LTUBO(i).StartPoint.GetPoint(x_ini, y_ini, cota_ip)
            LTUBO(i).EndPoint.GetPoint(x_fim, y_fim, cota_cf)


            SET_PS_SF(LTUBO(i), LPIPE_TYPE(i))
            SET_PS_SF(N_struct, LSTRUCTURE_TYPE(i))

            set_dn_datasource(i)

            define_pvm_surf(i, N_struct.Surface)

            'define a superfície
            define_tr_surface(i, LTUBO(i).Surface)

            'Cota da fundação
            LCFM(i) = N_struct.SumpElevation


            ' Rectangular types take height and width from PIH and PIW; every other type takes
            ' only PID and leaves larg at zero, which later selects the circular formulas.
            Select Case LPIPE_TYPE(i).TIPO
                Case "BSRC", "BDRC", "BTRC"
                    dn = GET_PARAM_SF(LPIPE_TYPE(i), "PIH")
                    larg = GET_PARAM_SF(LPIPE_TYPE(i), "PIW")
                Case Else
                    dn = GET_PARAM_SF(LPIPE_TYPE(i), "PID")
                    larg = 0

            End Select

            'Cota da chegada da manilha
            LCD(i) = cota_cf - (dn / 2)

            ext = LTUBO(i).Length2D

            DataGridView1.Item("DEXT", i).Value = ext
            DataGridView1.Item("DPMSURF", i).Value = LPMSURF(i)
            DataGridView1.Item("DTRSURF", i).Value = LTRSURF(i)

            ' recalc_planilha reads LELEVS(i) as (offset, elevation) pairs: even entries are
            ' multiplied by the slope and odd entries are compared with the pipe level.
            LELEVS(i) = get_elevs(LTRSURF(i), x_ini, y_ini, x_fim, y_fim)

            If CURRENT_CALC_MODE = 1 Then


                LOFFSET(i) = get_param_SI(N_struct, "TbTp", OFFSET)


                ' C and TC are read only for rows with nonzero area; POPULA_C and POPULA_TCBL
                ' apply the same test, so rows without area keep whatever LC and LTCBL already
                ' hold.
                If DataGridView1.Item("DAREA", i).Value <> 0 Then

                    LC(i) = get_param_SI(N_struct, "CoefC", COEF_C)
                    LTCBL(i) = get_param_SI(N_struct, "CoefTC", TC)
                End If
            Else

                LCINI(i) = get_param_SI(LTUBO(i).StartStructure, "CIni", 0)
                LCOEF(i) = get_param_SI(LTUBO(i), "Coef", 1)

            End If

        Next
        ' After the For loop i equals QTD + 1, so this block fills the extra row from C_struct,
        ' the end structure of the last pipe.
        SET_PS_SF(C_struct, LSTRUCTURE_TYPE(i))

        define_pvm_surf(i, C_struct.Surface)

        LCFM(i) = C_struct.SumpElevation
        DataGridView1.Item("DPMSURF", i).Value = LPMSURF(i)

        DataGridView1.Item("DCFM", i).Value = LCFM(i)

        ' Order matters: POPULA_CXA writes DSAREAREAL before POPULA_C_RET reads it, and
        ' POPULA_EXTFIC sets LTOTALFIC, which recalc_planilha divides by.
        If CURRENT_CALC_MODE = 1 Then


            LOFFSET(i) = get_param_SI(C_struct, "TbTp", OFFSET)
            POPULA_CXA()
            POPULA_OFFSET()
            POPULA_C_RET()
            POPULA_C()
            POPULA_TCBL()

        Else
            POPULA_COEF()
            POPULA_EXTFIC()
            POPULA_CINI()
            POPULA_SCINI()


        End If

        reescreve_nomes_tabela()


        myMeter.fim()

    End Sub
    ''' <summary>
    ''' Flags TC values that are zero or negative, on rows with area only.
    ''' </summary>
    Private Sub POPULA_TCBL()
        For i = 0 To QTD

            If DataGridView1.Item("DAREA", i).Value <> 0 Then
                set_and_color(DataGridView1.Item("DTCBL", i), LTCBL(i), LTCBL(i) <= 0, 0)
            End If

        Next

    End Sub


    ''' <summary>
    ''' Accepts 0 to 1 inclusive: 1 passes, 1.2 is flagged.
    ''' </summary>
    Private Sub POPULA_COEF()
        For i = 0 To QTD
            set_and_color(DataGridView1.Item("DCOEF", i), LCOEF(i), (LCOEF(i) < 0 Or LCOEF(i) > 1), 0)

        Next

    End Sub
    ''' <summary>
    ''' C must lie strictly between 0 and 1, so 0 and 1 themselves are flagged.
    ''' </summary>
    Private Sub POPULA_C()
        For i = 0 To QTD
            If DataGridView1.Item("DAREA", i).Value <> 0 Then

                set_and_color(DataGridView1.Item("DC", i), LC(i), (LC(i) <= 0 Or LC(i) >= 1), 0)
            End If

        Next


    End Sub
    Private Sub POPULA_CINI()
        For i = 0 To QTD

            set_and_color(DataGridView1.Item("DCINI", i), LCINI(i), (LCINI(i) < 0), 0)

        Next

    End Sub

    ''' <summary>
    ''' Binds the DDN combo of row i to the size filters of the pipe's part family, then loads WTH
    ''' and VALA for that pipe type from its XML catalog file.
    ''' </summary>
    Private Sub set_dn_datasource(ByVal i As Integer)


        Dim tabela As New DataTable
        tabela.Columns.Add(New DataColumn("DISPLAY",
                                       System.Type.GetType("System.String")))
        tabela.Columns.Add(New DataColumn("VALOR",
                                    System.Type.GetType("System.Int32")))
        Dim linha As DataRow
        Dim jj As Integer = 0
        For Each a As AeccPartSizeFilter In
                     DirectCast(PARTLIST.Item(LPIPE_TYPE(i).PF), IAeccPartFamily).SizeFilters

            linha = tabela.NewRow
            linha.Item("DISPLAY") = a.Name
            ' VALOR is the position in SizeFilters (0, 1, 2 ...), so the value recalc_planilha
            ' writes into DDN, LPIPE_TYPE(i).SF, must be such a position for a name to show.
            linha.Item("VALOR") = jj
            jj += 1
            tabela.Rows.Add(linha)

        Next

        Dim combo As DataGridViewComboBoxCell = DataGridView1.Item("DDN", i)


        combo.DataSource = tabela
        combo.DisplayMember = "DISPLAY"
        combo.ValueMember = "VALOR"

        ' The catalog file is located from the PrtID tag of the pipe's part data record.
        Dim path As String = find_xml_of_PrtID(LTUBO(i).PartDataRecord.Find("PrtID").Tag)

        LPIPE_TYPE(i).WTH = read_table_xml_catalog(path, "WTh")
        LPIPE_TYPE(i).VALA = read_table_xml_catalog(path, "VALA")


    End Sub

    ''' <summary>
    ''' Reads DSAREAREAL, so POPULA_CXA must have run first.
    ''' </summary>
    Private Sub POPULA_C_RET()

        For i = 0 To QTD

            DataGridView1.Item("DCOEFR", i).Value = get_val_cr(DataGridView1.Item("DSAREAREAL", i).Value)

        Next
    End Sub

    ''' <summary>
    ''' DCXA is LC times area. DSCXA and DSAREAREAL sum DCXA and DAREA over the rows listed in
    ''' LALLDESC(i).
    ''' </summary>
    Private Sub POPULA_CXA()
        Dim soma_area, soma_cxa, AREA As Double

        For i = 0 To QTD

            AREA = DataGridView1.Item("DAREA", i).Value
            DataGridView1.Item("DCXA", i).Value = LC(i) * AREA

            soma_cxa = 0
            soma_area = 0

            ' DCXA is read from the grid, which this loop has already rewritten for rows up to i.
            ' For example, listed rows holding DCXA 1.6 and 0.9 give DSCXA 2.5.
            For Each j As Integer In LALLDESC(i)

                soma_cxa += DataGridView1.Item("DCXA", j).Value
                soma_area += DataGridView1.Item("DAREA", j).Value

            Next

            DataGridView1.Item("DSCXA", i).Value = soma_cxa
            DataGridView1.Item("DSAREAREAL", i).Value = soma_area

        Next
    End Sub

    ''' <summary>
    ''' LTOTAL and LTOTALFIC restart at zero on each call. A row with ext 50 and LCOEF 0.6 gets
    ''' DEXTFIC 30 and adds 50 and 30 to the totals.
    ''' </summary>
    Private Sub POPULA_EXTFIC()
        Dim soma_ext, soma_ext_fic, extfic As Double

        LTOTALFIC = 0
        LTOTAL = 0
        For i = 0 To QTD

            ext = DataGridView1.Item("DEXT", i).Value
            LTOTAL += ext
            extfic = ext * LCOEF(i)
            LTOTALFIC = extfic + LTOTALFIC
            DataGridView1.Item("DEXTFIC", i).Value = extfic

            soma_ext_fic = 0
            soma_ext = 0

            ' As in POPULA_CXA, DEXTFIC is read from the grid, which holds current values for rows
            ' already passed in this loop.
            For Each j As Integer In LALLDESC(i)

                soma_ext_fic += DataGridView1.Item("DEXTFIC", j).Value

                soma_ext += DataGridView1.Item("DEXT", j).Value

            Next

            DataGridView1.Item("DSEXT", i).Value = soma_ext
            DataGridView1.Item("DSEXTFIC", i).Value = soma_ext_fic

        Next
    End Sub

    ''' <summary>
    ''' Sums come straight from the LCINI array, so the result does not depend on row order.
    ''' </summary>
    Private Sub POPULA_SCINI()

        Dim soma_CINI As Double
        For i = 0 To QTD

            soma_CINI = 0

            For Each j As Integer In LALLDESC(i)
                soma_CINI += LCINI(j)
            Next
            DataGridView1.Item("DSCINI", i).Value = soma_CINI
        Next

    End Sub

    ''' <summary>
    ''' Runs to QTD + 1 so the final structure row is included. Only "CL" structures get an editable
    ''' offset, which is flagged when negative, at priority 4.
    ''' </summary>
    Private Sub POPULA_OFFSET()
        For i = 0 To QTD + 1

            If LSTRUCTURE_TYPE(i).TIPO = "CL" Then

                do_edit_cell(i, "DOFFSET", True)

                set_and_color(DataGridView1.Item("DOFFSET", i), LOFFSET(i), (LOFFSET(i) < 0), 4)

            Else
                do_edit_cell(i, "DOFFSET", False)
            End If


        Next
    End Sub

    ''' <summary>
    ''' Recomputes every row from the cells and arrays filled by get_planilha and the POPULA_*
    ''' routines, writes the totals into row QTD + 1, then restores the controls.
    ''' </summary>
    Private Sub recalc_planilha()


        auto_corrigedecl()


        ' Excavation and backfill totals are accumulated over the rows and written to the final
        ' row.
        semec = 0
        seman = 0
        srmean = 0
        srmec = 0
        Dim i, j, kk, ntr As Integer
        Dim elevs As Object
        Dim rh, vs, vm, area_secao, qsec, velr, TVAZ, qc, intensidade, lam, laminc, velc, qjus, alt As Double
        Dim eval As EquationEvaluator

        If CURRENT_CALC_MODE = 1 Then
            ' The intensity equation is taken from the EQ column of row N_EQ in DT_EQ and is
            ' evaluated per row with TR and vm.
            eval = New EquationEvaluator(DT_EQ.Rows(N_EQ).Item("EQ"))
        Else

            ' 24 * 3600 converts a daily quantity to per second: CTR 1, PINI 1000 and Q 172.8 give
            ' QMI 2.
            QMI = CTR * PINI * Q / (24 * 3600)
            QMF = CTR * PFIM * Q / (24 * 3600)

            ' If LTOTALFIC is zero, the Double division yields infinity or NaN rather than an
            ' exception.
            TI = K1 * K2 * QMI / LTOTALFIC
            TF = K1 * K2 * QMF / LTOTALFIC


            ' The TI and TF rows of DataGridView2 are found by their header text.
            For Each lin As DataGridViewRow In DataGridView2.Rows

                If lin.HeaderCell.Value = "TI" Then
                    lin.Cells.Item("VALOR").Value = TI
                End If
                If lin.HeaderCell.Value = "TF" Then
                    lin.Cells.Item("VALOR").Value = TF
                End If

            Next

        End If


        For i = 0 To QTD

            ' cfm, cd, nman, inc, prfm and the other row variables below are not declared here;
            ' get_lin_values(i) is called first so they hold row i.
            get_lin_values(i)

            Dim myRow As DataGridViewRow = DataGridView1.Rows(i)

            myRow.Cells("DCFM").Value = cfm
            myRow.Cells("DCD").Value = cd

            set_and_color(myRow.Cells("DNMAN"), nman, (nman > 1 Or nman <= 0), 1)

            set_and_color(myRow.Cells("DINCTB"), inc, (inc < DECLMIN), 1)

            ' Depth must be at least COBRIMENTO + wtk + dn and at most PRFMAX.
            set_and_color(myRow.Cells("DPRFM"), prfm, (prfm < (COBRIMENTO + wtk + dn) Or prfm > PRFMAX), 3)

            set_and_color(myRow.Cells("DPRFJ"), prfj, (prfj < (COBRIMENTO + wtk + dn) Or prfj > PRFMAX), 3)


            set_and_color(myRow.Cells("DDEG"), deg, (deg > DEGMAX), 3)

            myRow.Cells("DDN").Value = LPIPE_TYPE(i).SF
            If CURRENT_CALC_MODE = 1 Then

                ' vm is the largest of LTCBL(i) and, for each row m in LPIN(i), DTM plus DTP of m.
                ' Those rows hold current values only if this loop has already passed them.
                vm = LTCBL(i)
                If Not LPIN(i) Is Nothing Then

                    For Each m As Integer In LPIN(i)
                        vs = DataGridView1.Item("DTM", m).Value + DataGridView1.Item("DTP", m).Value
                        If vs > vm Then vm = vs
                    Next

                End If

                myRow.Cells("DTM").Value = vm


                ' Full-section Manning: the hydraulic radius is larg*dn / (2*(larg + dn)) for a
                ' rectangle and dn / 4 for a circle. With dn 0.6, nman 0.013 and inc 0.01, velr is
                ' about 2.17 and qsec about 0.61.
                If inc >= 0 Then

                    Select Case LPIPE_TYPE(i).TIPO

                        Case "BSRC", "BDRC", "BTRC"
                            velr = (1 / nman) * ((larg * dn / (2 * (larg + dn))) ^ (2 / 3)) * (inc ^ 0.5)
                            qsec = velr * (larg * dn)
                        Case Else

                            velr = (1 / nman) * ((dn / 4) ^ (2 / 3)) * (inc ^ 0.5)
                            qsec = velr * (PI * dn ^ 2) / 4

                    End Select

                Else
                    qsec = 0
                    velr = 0
                End If

                intensidade = eval.EvaluateExpression(New Object() {TR, vm})


                myRow.Cells("DI").Value = intensidade

                ' With DCOEFR 0.8, DSCXA 5000 and intensity 100, qc = 0.8*5000*100/3600000, about
                ' 0.111.
                qc = (DataGridView1.Item("DCOEFR", i).Value *
                        DataGridView1.Item("DSCXA", i).Value * intensidade) / 3600000

                ' Multi-cell types split qc evenly over 2, 3 or 4 cells for depth and velocity,
                ' and multiply the single-cell capacity by the same count. larg is passed only for
                ' the rectangular types.
                Select Case LPIPE_TYPE(i).TIPO

                    Case "BDTC"
                        get_lamina_vel(qc / 2, dn, 0, inc, nman, lam, velc, rh)
                        qsec *= 2

                    Case "BTTC"

                        get_lamina_vel(qc / 3, dn, 0, inc, nman, lam, velc, rh)
                        qsec *= 3

                    Case "BQTC"

                        get_lamina_vel(qc / 4, dn, 0, inc, nman, lam, velc, rh)
                        qsec *= 4

                    Case "BSRC"
                        get_lamina_vel(qc, dn, larg, inc, nman, lam, velc, rh)

                    Case "BDRC"
                        get_lamina_vel(qc / 2, dn, larg, inc, nman, lam, velc, rh)
                        qsec *= 2

                    Case "BTRC"
                        get_lamina_vel(qc / 3, dn, larg, inc, nman, lam, velc, rh)
                        qsec *= 3

                    Case Else
                        get_lamina_vel(qc, dn, 0, inc, nman, lam, velc, rh)

                End Select

                ' Zero velocity gives zero time instead of a division by zero; ext 120 and velc 2
                ' give 1.
                If velc = 0 Then

                    TVAZ = 0
                Else
                    '-- TVAZ (min)
                    TVAZ = ext / velc / 60

                End If

                myRow.Cells("DTP").Value = TVAZ
                myRow.Cells("DQCAP").Value = qsec
                set_and_color(myRow.Cells("DQESC"), qc, (qc > qsec), 1)

                set_and_color(myRow.Cells("DVSP"), velr, velr > VMAX Or velr < VMIN, 2)
                set_and_color(myRow.Cells("DVREAL"), velc, velc > VMAX Or velc < VMIN, 2)

            Else

                qjus = DataGridView1.Item("DSEXT", i).Value * TINF

                Dim sCINI As Double = DataGridView1.Item("DSCINI", i).Value
                SEXTFIC = DataGridView1.Item("DSEXTFIC", i).Value

                ' Initial and final flows share sCINI and qjus and differ only in TI versus TF.
                qsec = sCINI + (SEXTFIC * TI) + qjus
                qc = sCINI + (SEXTFIC * TF) + qjus
                ' Flows are floored at QMIN before dividing by 1000. The rh from this call feeds
                ' the GAMA*rh*inc shear check before the next call overwrites rh.
                get_lamina_vel(Max(qsec, QMIN) / 1000, dn, 0, inc, nman, laminc, velr, rh)
                vm = GAMA * rh * inc
                set_and_color(myRow.Cells("DTT"), vm, (vm < TTRAT), 1)

                get_lamina_vel(Max(qc, QMIN) / 1000, dn, 0, inc, nman, lam, velc, rh)
                ' vm now holds 6*sqrt(rh*g) from the final-flow call and is flagged when it is
                ' below velc.
                vm = 6 * (rh * g) ^ 0.5
                set_and_color(myRow.Cells("DVC"), vm, (vm < velc), 1)
                set_and_color(myRow.Cells("DVI"), velr, velr > VMAX Or velr < VMIN, 2)
                set_and_color(myRow.Cells("DVF"), velc, velc > VMAX Or velc < VMIN, 2)
                myRow.Cells("DLI").Value = laminc

                myRow.Cells("DQF").Value = qc
                myRow.Cells("DQI").Value = qsec


            End If

            set_and_color(myRow.Cells("DLF"), lam, (lam > LAMMAX), 1)

            elevs = LELEVS(i)
            ntr = 0

            ' Counts profile points where the pipe line, falling from gsem at slope inc, has less
            ' than COBRIMENTO cover or needs a depth plus dnext above PRFMAX.
            For j = 0 To UBound(elevs) Step 2

                alt = (gsem - (elevs(j) * inc))
                If (alt + COBRIMENTO) > elevs(j + 1) Or (elevs(j + 1) - alt + dnext) > PRFMAX Then
                    ntr += 1
                End If

            Next

            set_and_color(myRow.Cells("DTR"), ntr, (ntr > 0), 3)
            kk = UBound(elevs)
            area_secao = 0


            ' ReDim Preserve gives elevs a new, longer array, so LELEVS(i) keeps its original
            ' length across recalculations.
            ReDim Preserve elevs(kk + 6)

            ' Appends the trench bottom, LCFM(i) - wtk falling at inc, under the last and first
            ' offsets, then repeats the first profile point to close the polygon.
            elevs(kk + 1) = elevs(kk - 1)
            elevs(kk + 2) = (LCFM(i) - wtk) - (inc * elevs(kk - 1))
            elevs(kk + 3) = elevs(0)
            elevs(kk + 4) = (LCFM(i) - wtk) - (inc * elevs(0))
            elevs(kk + 5) = elevs(0)
            elevs(kk + 6) = elevs(1)

            ' Shoelace formula over consecutive (x, y) pairs. Ground at 10 over offsets 0 and 10,
            ' with the bottom at 8, sums to -40, so area_secao is 20.
            For j = 0 To kk + 4 Step 2
                area_secao = area_secao + (elevs(j)) * (elevs(j + 3)) - elevs(j + 2) * (elevs(j + 1))
            Next

            area_secao = Abs(area_secao) * 0.5

            myRow.Cells("DVALA").Value = vala

            myRow.Cells("DESCMEC").Value = area_secao * vala

            semec = semec + myRow.Cells("DESCMEC").Value


            myRow.Cells("DESCMAN").Value = vala * ALT_ESC_MAN * ext

            seman = seman + myRow.Cells("DESCMAN").Value


            ' Subtracts the circular section dnext^2*PI/4 from the width-by-dnext rectangle, then
            ' scales by ext.
            myRow.Cells("DATERMAN").Value = (vala * dnext - (dnext ^ 2 * PI / 4)) * ext

            srmean = srmean + myRow.Cells("DATERMAN").Value


            myRow.Cells("DATERMEC").Value = (area_secao - dnext * ext) * vala

            srmec = srmec + myRow.Cells("DATERMEC").Value

            myRow.Cells("DTRR").Value = (ctm - ctj) / ext


            myRow = Nothing
            ToolStripProgressBar1.Value = i
        Next
        ' i is QTD + 1 here, so the totals and the last structure's depth check go into the final
        ' row.
        get_lin_values(i)
        Dim myRow2 As DataGridViewRow = DataGridView1.Rows(i)

        myRow2.Cells("DEXT").Value = LTOTAL
        myRow2.Cells("DEXTFIC").Value = LTOTALFIC
        myRow2.Cells("DESCMEC").Value = semec
        myRow2.Cells("DESCMAN").Value = seman
        myRow2.Cells("DATERMEC").Value = srmec
        myRow2.Cells("DATERMAN").Value = srmean
        myRow2.Cells("DCFM").Value = cfm


        set_and_color(myRow2.Cells("DPRFM"), prfm, ((prfm < (COBRIMENTO + wtk + dn) Or prfm > PRFMAX)), 3)

        myRow2 = Nothing
        colore_visible()

        calcula_sliders()


        DataGridView3.Sort(PRIORIDADE,
                           System.ComponentModel.ListSortDirection.Ascending)

        ToolStripProgressBar1.Value = 0
        botao_aplica.Enabled = True


        botao_recarregar.Enabled = True

        ' Restores the grid event handling that get_planilha switched off.
        PROCESSA_EVENTOS = True


    End Sub

    ''' <summary>
    ''' Every checked cell goes through here: the value is stored first, then do_colore receives the
    ''' bad flag and a priority, 0 to 4 in this file.
    ''' </summary>
    Private Sub set_and_color(ByVal cel As DataGridViewCell, ByVal value As Object,
                         ByVal bad As Boolean, ByVal prior As Integer)


        cel.Value = value
        do_colore(cel, bad, prior)
    End Sub


End Class
