' Draws a side-view profile of the selected pipe row into PictureBox1 and also handles several
' table tasks: depth sliders, surface and equation lists, zoom, column-visibility persistence,
' depth correction and downstream diameter propagation. Most routines call get_lin_values for a
' row and then read shared fields such as cfm, cd, ctm, ctj, dn, wtk and ext, so those fields
' always belong to the last row loaded. desenha_perfil sets ws, hs, exttotal, maxc and minc before
' drawing, because get_pix_h and the drawing helpers depend on them. calcula_sliders loads the
' selected row and then redraws the profile.
Imports C3D_DREN_RALROVO.C3DRENESG
Imports System.Drawing.Drawing2D
Imports Autodesk.AECC.Interop.Pipe

Partial Public Class C3DCALC


    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With no selected row the method exits inside the Try, so the previous image stays. A row
    ''' index above QTD gets a blank bitmap. Any exception is swallowed, and whatever was drawn so
    ''' far is still shown.
    ''' </summary>
    Private Sub desenha_perfil()

        Dim ESTI As Integer
        Dim ZI, ZF As Double
        Dim DI, DF As Double
        Dim ALF As Double
        Dim OXI, OYI, OXF, OYF As Double
        Dim TB As AeccPipe
        Dim B1 As Bitmap
        Dim GR As Graphics
        Dim MM As Double
        Dim ELEVS As Object
        Dim IND As Integer

        B1 = New Bitmap(PictureBox1.Width, PictureBox1.Height)

        PictureBox1.BackColor = PREVIEW_BACKGROUND

        Try
            If DataGridView1.SelectedRows.Count = 0 Then
                Exit Sub
            End If
            ESTI = DataGridView1.SelectedRows.Item(0).Index

            If ESTI > QTD Then
                PictureBox1.Image = B1
                Exit Sub
            End If

            TB = LTUBO(ESTI)

            ' ALF is the pipe's direction in plan, and both ends are pushed OVERDIST further along
            ' it to sample terrain. Example: a pipe from (0,0) to (10,0) with OVERDIST 5 gives a
            ' sampled line from (-5,0) to (15,0).
            ALF = Math.Atan2(TB.EndPoint.Y - TB.StartPoint.Y, TB.EndPoint.X - TB.StartPoint.X)
            OXI = TB.StartPoint.X - OVERDIST * Math.Cos(ALF)
            OYI = TB.StartPoint.Y - OVERDIST * Math.Sin(ALF)
            OXF = TB.EndPoint.X + OVERDIST * Math.Cos(ALF)
            OYF = TB.EndPoint.Y + OVERDIST * Math.Sin(ALF)

            TB = Nothing

            If ESTI <= QTD Then
                GR = Graphics.FromImage(B1)

                ' exttotal is fixed here and sets the horizontal scale for every later call to
                ' get_pix_h, even after get_lin_values changes ext for other pipes.
                exttotal = ext + OVERDIST * 2

                ELEVS = get_elevs(LTRSURF(ESTI), OXI, OYI, OXF, OYF)

                ws = PictureBox1.Width
                hs = PictureBox1.Height

                maxc = Math.Max(ctm, ctj)
                minc = Math.Min(cfj, cfm)

                ' Odd indices of ELEVS hold terrain elevations. The vertical range is widened from
                ' the pipe's top and invert levels so the terrain always fits in the picture.
                For I = 1 To UBound(ELEVS) Step 2
                    maxc = Math.Max(maxc, ELEVS(I))
                    minc = Math.Min(minc, ELEVS(I))
                Next

                ' DI holds a distance and DF an elevation, matching get_pix_h(cota, dist). Seeding
                ' them with the first sample makes the loop's first segment start at that sample.
                DI = ELEVS(0)
                DF = ELEVS(1)

                desenha_prof_err(DI, DF, GR)

                ' ELEVS alternates distance and elevation, so each pass takes one (distance,
                ' elevation) pair. The segment runs from the previous pair to this one.
                For I = 0 To UBound(ELEVS) Step 2
                    ZI = ELEVS(I)
                    ZF = ELEVS(I + 1)
                    GR.DrawLine(New Pen(PREVIEW_TERRENO, 1), get_pix_h(DF, DI), get_pix_h(ZF, ZI))
                    desenha_prof_err(ZI, ZF, GR)
                    DI = ZI
                    DF = ZF
                Next

                ' DI and ZI are reused as the horizontal positions of the start and end
                ' structures, at OVERDIST and ext + OVERDIST.
                DI = OVERDIST
                ZI = ext + OVERDIST

                ' Sets the top of the start-structure marker. For ALA it is invert + dn + wtk +
                ' SVPC (default 0.3), for example 100 + 0.4 + 0.05 + 0.3 = 100.75. For CP it is
                ' invert + 0.3. Otherwise it is ground level ctm. The marker bottom is the invert
                ' minus FTh (default 0.15).
                If LSTRUCTURE_TYPE(ESTI).TIPO = "ALA" Then
                    MM = cfm + dn + wtk + get_param_SI(LTUBO(ESTI).StartStructure, "SVPC", 0.3)
                ElseIf LSTRUCTURE_TYPE(ESTI).TIPO = "CP" Then
                    MM = cfm + 0.3
                Else
                    MM = ctm
                End If
                GR.DrawLine(New Pen(PREVIEW_PV, 3), get_pix_h(MM, DI), get_pix_h(cfm - get_param_SI(LTUBO(ESTI).StartStructure, "FTh", 0.15), DI))
                ' The end marker uses the structure type of the downstream row LPOUT(ESTI).
                If LSTRUCTURE_TYPE(LPOUT(ESTI)).TIPO = "ALA" Then
                    MM = cfj + dn + wtk + get_param_SI(LTUBO(ESTI).EndStructure, "SVPC", 0.3)
                ElseIf LSTRUCTURE_TYPE(LPOUT(ESTI)).TIPO = "CP" Then
                    MM = cfj + 0.3
                Else
                    MM = ctj
                End If
                GR.DrawLine(New Pen(PREVIEW_PV, 3), get_pix_h(MM, ZI), get_pix_h(cfj - get_param_SI(LTUBO(ESTI).EndStructure, "FTh", 0.15), ZI))
                ' Each pipe entering the downstream structure is loaded before drawing. The
                ' selected pipe spans DI to ZI. The others are drawn as stubs of their own ext,
                ' ending at ZI.
                For Each IND In LPIN(LPOUT(ESTI))
                    get_lin_values(IND)
                    If IND = ESTI Then
                        desena_prof_tubo(GR, DI, ZI, PREVIEW_TUBO)
                    Else
                        desena_prof_tubo(GR, ZI - ext, ZI, PREVIEW_TUBO2)
                    End If
                Next
                ' Pipes entering the start structure are drawn as stubs ending at DI.
                If LPIN(ESTI) IsNot Nothing Then
                    For Each IND In LPIN(ESTI)
                        get_lin_values(IND)
                        desena_prof_tubo(GR, DI - ext, DI, PREVIEW_TUBO2)
                    Next
                End If
                ' The downstream pipe, when it exists, is drawn starting at ZI.
                If LPOUT(ESTI) <= QTD Then
                    get_lin_values(LPOUT(ESTI))
                    desena_prof_tubo(GR, ZI, ZI + ext, PREVIEW_TUBO2)
                End If
            End If

        Catch ex As Exception

        End Try

        PictureBox1.Image = B1

    End Sub

    ''' <summary>
    ''' O ponto da figura de uma cota a uma distância do início: a escala horizontal põe exttotal na
    ''' largura ws, a vertical é ela vezes PREVIEW_EXAGERO, com (maxc + minc) / 2 no meio da altura.
    ''' </summary>
    Private Function get_pix_h(ByVal cota As Double, ByVal dist As Double) As PointF
        ' Example: ws 400 and exttotal 80 give ESC 5 px per metre. With PREVIEW_EXAGERO 10, an
        ' elevation 2 above the midpoint lands 100 px above hs / 2.
        Dim ESC As Double = ws / exttotal
        Return New PointF(dist * ESC, hs / 2 - (cota - (maxc + minc) / 2) * ESC * PREVIEW_EXAGERO)
    End Function

    ''' <summary>
    ''' Marca sob o ponto do terreno o limite do cobrimento e o da profundidade máxima.
    ''' </summary>
    Private Sub desenha_prof_err(ByVal dist As Double, ByVal cota As Double, ByVal GR As Graphics)
        ' Each mark is a 3×3 square centred on the point.
        Dim P As PointF = get_pix_h(cota - COBRIMENTO, dist)
        GR.FillRectangle(New SolidBrush(PREVIEW_COBRIMENTO), P.X - 1, P.Y - 1, 3, 3)
        P = get_pix_h(cota - PRFMAX, dist)
        GR.FillRectangle(New SolidBrush(PREVIEW_PROFMAX), P.X - 1, P.Y - 1, 3, 3)
    End Sub

    ''' <summary>
    ''' Desenha o tubo carregado por get_lin_values de (XI, cfm) a (XF, cd): geratrizes inferior e
    ''' superior na cor dada, ou em PREVIEW_TUBOERR se uma profundidade fere o cobrimento ou PRFMAX,
    ''' e a lâmina d'água hlam acima da inferior.
    ''' </summary>
    Private Sub desena_prof_tubo(ByVal GR As Graphics, ByVal XI As Double, ByVal XF As Double, ByVal COR As Color)
        ' Example: COBRIMENTO 0.9, wtk 0.05 and dn 0.3 give MINP 1.25, so prfm 1.1 switches the
        ' colour to PREVIEW_TUBOERR.
        Dim MINP As Double = COBRIMENTO + wtk + dn
        If prfm < MINP Or prfm > PRFMAX Or prfj < MINP Or prfj > PRFMAX Then COR = PREVIEW_TUBOERR
        GR.DrawLine(New Pen(COR, 2), get_pix_h(cfm, XI), get_pix_h(cd, XF))
        GR.DrawLine(New Pen(COR, 2), get_pix_h(cfm + dn, XI), get_pix_h(cd + dn, XF))
        GR.DrawLine(New Pen(PREVIEW_LAMINA, 1), get_pix_h(cfm + hlam, XI), get_pix_h(cd + hlam, XF))
    End Sub

    ''' <summary>
    ''' Rows up to QTD enable both sliders. The final row loads the previous pipe and enables only
    ''' slider_cfm. Slider units are centimetres of depth, clamped to [MINOF, PRFMAX]. Example: ctj
    ''' 102 and cd 100.5 give 1.5, so the value is 150. The bounds are set before Value, so the
    ''' clamped value lies inside them.
    ''' </summary>
    Private Sub calcula_sliders()

        Dim CURRENT_LINE As Integer
        Dim MINOF As Double
        Dim ESTM As Double

        If DataGridView1.SelectedRows.Count > 0 Then
            CURRENT_LINE = DataGridView1.SelectedRows.Item(0).Index

            slider_cfm.Enabled = True
            BTSUBSTPV.Enabled = True

            If CURRENT_LINE <= QTD Then
                get_lin_values(CURRENT_LINE)
                slider_cfj.Enabled = True
                BTSUBSTTB.Enabled = True
            Else
                get_lin_values(CURRENT_LINE - 1)
                slider_cfj.Enabled = False
                BTSUBSTTB.Enabled = False
            End If

            MINOF = COBRIMENTO + wtk + dn

            If CURRENT_LINE <= QTD Then
                ESTM = ctj - cd
                If ESTM > PRFMAX Then
                    ESTM = PRFMAX
                End If
                If ESTM < MINOF Then
                    ESTM = MINOF
                End If
                With slider_cfj
                    .Minimum = CInt(MINOF * 100)
                    .Maximum = CInt(PRFMAX * 100)
                    .Value = 100 * ESTM
                End With
            End If

            ESTM = ctm - cfm
            If ESTM > PRFMAX Then
                ESTM = PRFMAX
            End If
            If ESTM < MINOF Then
                ESTM = MINOF
            End If
            With slider_cfm
                .Minimum = CInt(MINOF * 100)
                .Maximum = CInt(PRFMAX * 100)
                .Value = 100 * ESTM
            End With
        Else
            slider_cfj.Enabled = False
            slider_cfm.Enabled = False
            BTSUBSTTB.Enabled = False
            BTSUBSTPV.Enabled = False
        End If
        desenha_perfil()

    End Sub

    ''' <summary>
    ''' Lists each surface name of the active document and then appends one row with an empty name.
    ''' </summary>
    Private Sub get_surface_data_source()
        Dim DR As DataRow
        DT_SURF.Clear()

        For Each SURF As Autodesk.AECC.Interop.Land.IAeccSurface In LandApp.ActiveDocument.Surfaces
            DR = DT_SURF.NewRow()
            DR("SURF") = SURF.Name
            DT_SURF.Rows.Add(DR)
        Next

        DR = DT_SURF.NewRow()
        DR("SURF") = ""
        DT_SURF.Rows.Add(DR)
    End Sub

    ''' <summary>
    ''' Joins the bounding boxes of the selected pipe rows, skipping the end row QTD + 1.
    ''' </summary>
    Private Sub zomm_to()
        Dim PT1, PT2, MINPT, MAXPT, TCORR, VCORR
        Dim PRIMEIRO As Boolean = True

        With DataGridView1
            For Each LINHA As DataGridViewRow In DataGridView1.SelectedRows
                If LINHA.Index <> QTD + 1 Then
                    LTUBO(LINHA.Index).GetBoundingBox(MINPT, MAXPT)
                    If PRIMEIRO Then
                        PT1 = MINPT
                        PT2 = MAXPT
                        PRIMEIRO = False
                    Else
                        If MINPT(0) < PT1(0) Then
                            PT1(0) = MINPT(0)
                        End If
                        If MINPT(1) < PT1(1) Then
                            PT1(1) = MINPT(1)
                        End If
                        If MAXPT(0) > PT2(0) Then
                            PT2(0) = MAXPT(0)
                        End If
                        If MAXPT(1) > PT2(1) Then
                            PT2(1) = MAXPT(1)
                        End If
                    End If
                End If
            Next
        End With

        If PRIMEIRO = False Then
            'zoom pra encaixar no GRAFICO
            TCORR = (PT2(0) - PT1(0)) / 2
            VCORR = (PT2(1) - PT1(1)) / 2
            PT1(0) = PT1(0) - TCORR
            PT1(1) = PT1(1) - VCORR
            PT2(0) = PT2(0) + TCORR
            PT2(1) = PT2(1) + VCORR

            AcadApp.ZoomWindow(PT1, PT2)
        End If

    End Sub

    ''' <summary>
    ''' Builds ", name" for each visible column not listed in COLLSOFF, dropping the first character
    ''' of each name, and places it in the slot of its DisplayIndex. Slots left empty add nothing
    ''' when concatenated. Names are matched with surrounding spaces so a partial name never
    ''' matches. Example: CDN and CEXT give ", DN, EXT", and Substring(2) leaves "DN, EXT".
    ''' </summary>
    Private Sub salva_estado_colunas()
        Dim COLS_VISIVEIS As String = ""
        ' The visible column shown last (Mono's Columns.GetLastColumn always gives Nothing).
        Dim LASTCOLUMN As DataGridViewColumn = DataGridView1.Columns.Cast(Of DataGridViewColumn).Where(Function(C) C.Visible).OrderBy(Function(C) C.DisplayIndex).LastOrDefault()

        If LASTCOLUMN IsNot Nothing Then
            Dim NOMES(LASTCOLUMN.DisplayIndex) As String

            For I = 0 To DataGridView1.Columns.Count - 1
                With DataGridView1.Columns(I)
                    If COLLSOFF.IndexOf(" " + .Name + " ") < 0 Then
                        If .Visible Then
                            NOMES(.DisplayIndex) = ", " + .Name.Substring(1)
                        End If
                    End If
                End With
            Next

            COLS_VISIVEIS = String.Concat(NOMES)
        End If

        ' With no columns, ", " makes Substring(2) return "" instead of failing.
        If COLS_VISIVEIS = "" Then
            COLS_VISIVEIS = ", "
        End If

        ' The result goes to DREN_COLS in mode 1 and to RALROVO_COLS otherwise.
        If CURRENT_CALC_MODE = 1 Then
            DREN_COLS = COLS_VISIVEIS.Substring(2)
        Else
            RALROVO_COLS = COLS_VISIVEIS.Substring(2)
        End If

    End Sub

    ''' <summary>
    ''' Reads keys 0, 1, 2, … of section EQS until the first empty entry. Each entry is split on
    ''' commas into city, state and equation.
    ''' </summary>
    Private Sub read_eqs()
        Dim I As Integer = 0
        Dim ENTRADA As String
        Dim CAMPOS
        Dim DR As DataRow
        Dim ACHOU As Boolean = True

        DT_EQ.Clear()

        While ACHOU
            ENTRADA = GPPS(INIFILE, "EQS", I, "")
            ACHOU = (ENTRADA <> "")
            If ACHOU Then
                CAMPOS = ENTRADA.Split(",")
                DR = DT_EQ.NewRow()
                DR("ID") = I
                DR("ESTADO") = CAMPOS(1)
                DR("CIDADE") = CAMPOS(0)
                DR("EQ") = CAMPOS(2)
                DT_EQ.Rows.Add(DR)
                I += 1
            End If
        End While

        ' When nothing is read, one default row is added so DT_EQ is never empty.
        If I = 0 Then
            DR = DT_EQ.NewRow()
            DR("ID") = 0
            DR("ESTADO") = "PR"
            DR("CIDADE") = "Curitiba"
            DR("EQ") = "5950 * Tr ^ 0.217 / ( tc + 26 ) ^ 1.15"
            DT_EQ.Rows.Add(DR)
        End If

    End Sub

    ''' <summary>
    ''' When CORRIGEDPROF is set, a pipe end that is too shallow is reset to ground minus PROFMIN.
    ''' Example: 0.9 + 0.3 + 0.05 + 0.02 = 1.27, so ctj 101 gives LCD 99.73. The downstream start
    ''' invert is then lowered so it is no higher than this end.
    ''' </summary>
    Private Sub corrige_profs(ByVal i As Integer)
        Dim PROFMIN As Double

        If CORRIGEDPROF Then
            get_lin_values(i)

            PROFMIN = COBRIMENTO + dn + wtk + 0.02

            If gsem + COBRIMENTO > ctm Then
                LCFM(i) = ctm - PROFMIN
            End If
            If cd + wtk + dn + COBRIMENTO > ctj Then
                LCD(i) = ctj - PROFMIN
                LCFM(LPOUT(i)) = Math.Min(LCFM(LPOUT(i)), LCD(i))
            End If
        End If

        ' HCAL keeps pipe i's dn because get_lin_values(IND) overwrites dn inside the loop. Pipe
        ' i's start is lowered until its crown is no higher than the lowest crown of its incoming
        ' pipes.
        If ALINHAGERATRIZ Then
            Dim MAX, HCAL As Double
            If LPIN(i) IsNot Nothing Then
                get_lin_values(i)
                MAX = cfm + dn
                HCAL = dn

                For Each IND As Integer In LPIN(i)
                    get_lin_values(IND)
                    If cd + dn < MAX Then
                        LCFM(i) = cd + dn - HCAL
                        MAX = LCFM(i) + HCAL
                    End If
                Next
            End If

            ' Row i is loaded first for its end crown, and the downstream row is loaded next so
            ' its own cfm and dn are compared and used.
            If LPOUT(i) <= QTD Then
                get_lin_values(i)
                MAX = cd + dn
                get_lin_values(LPOUT(i))
                If MAX < cfm + dn Then
                    LCFM(LPOUT(i)) = MAX - dn
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The numbering parameter comes from XData on NET under C3DRENESG_NUM and defaults to 1. Each
    ''' pipe row is labelled "start-&gt;end".
    ''' </summary>
    Private Sub reescreve_nomes_tabela()
        Dim I As Integer
        Dim PARAM_NUMERACAO_PV As Short = 1
        Dim NxData() As Short, XData() As Object
        NET.GetXData("C3DRENESG_NUM", NxData, XData)
        If NxData IsNot Nothing Then PARAM_NUMERACAO_PV = XData(1)

        For I = 0 To QTD
            DataGridView1.Rows(I).HeaderCell.Value = get_pv_name(I, PARAM_NUMERACAO_PV) + "->" + get_pv_name(LPOUT(I), PARAM_NUMERACAO_PV)
        Next

        'o fim tem nome artifical
        DataGridView1.Rows(I).HeaderCell.Value = get_pv_name(I, PARAM_NUMERACAO_PV)
    End Sub

    ''' <summary>
    ''' Reads TAG from size filter SF of part family PF, defaulting to 0.
    ''' </summary>
    Private Function GET_PARAM_SF(ByVal OBJ As PFSF, ByVal TAG As String) As Double
        Return get_param_SI(PARTLIST.Item(OBJ.PF).SizeFilters.Item(OBJ.SF), TAG, 0)
    End Function

    Private Sub TROCA_DNS(ByVal I As Integer)
        Dim PF, SF As Integer
        Dim TIPO As String
        Dim DNMIN As Double

        corrige_profs(I)

        PF = LPIPE_TYPE(I).PF
        SF = LPIPE_TYPE(I).SF
        TIPO = GET_GID_PROP(PARTLIST.Item(PF).Guid, "TIPO")

        get_lin_values(I)

        DNMIN = dn

        While LPOUT(I) <= QTD
            I = LPOUT(I)
            get_lin_values(I)
            If dn < DNMIN Then
                LPIPE_TYPE(I).PF = PF
                LPIPE_TYPE(I).SF = SF
                LPIPE_TYPE(I).TIPO = TIPO
                set_dn_datasource(I)
                corrige_profs(I)
            End If
        End While

    End Sub

    ''' <summary>
    ''' PROCESSA_EVENTOS stays False while visibility changes and is restored after the new column
    ''' list is saved.
    ''' </summary>
    Private Sub marcar_todas(ByVal valor As Boolean)
        PROCESSA_EVENTOS = False
        For Each COL As DataGridViewColumn In DataGridView1.Columns
            If COLLSOFF.IndexOf(" " + COL.Name + " ") < 0 Then
                COL.Visible = valor
            End If
        Next
        salva_estado_colunas()
        PROCESSA_EVENTOS = True
    End Sub

End Class
