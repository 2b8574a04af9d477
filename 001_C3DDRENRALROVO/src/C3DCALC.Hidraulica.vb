' Runs the hydraulic spreadsheet for the calculation form. It loads the design parameters from the
' INI file according to CURRENT_CALC_MODE, then shows those parameters in DataGridView2 and
' colours the ones that are out of range. From the pipes in LTUBO it builds the per-pipe grid and
' the index lists that link each pipe to the pipes below and above it. It also solves flow depth
' and velocity in circular or rectangular conduits with Manning's equation. start_planilha must
' run first because it sizes and fills the lists. get_lin_values then copies one row into shared
' fields (ctm, cfm, inc, dn and others), and auto_corrigedecl and get_elevs read those fields
' straight afterwards.
Imports Autodesk.AECC.Interop
Imports Autodesk.AECC.Interop.Land
Imports Autodesk.AECC.Interop.Pipe
Imports Autodesk.AECC.Interop.UiLand
Imports Autodesk.AECC.Interop.UiPipe
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common
Partial Public Class C3DCALC
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------
    '----------LISTAS DE CALCULOS CONSOLIDADOS-------------------------

    Private LELEVS, LALLDESC, LPIN, LPOUT, LPMSURF, LTRSURF As Object
    '------------------------------------------------------------------------------------

    Private Sub colore_vars()
        ' do_colore receives the cell, whether the value breaks its rule, and a per-parameter
        ' integer passed as written. VMAX and VMIN are each checked against the other, so VMIN 6
        ' with VMAX 5 flags both rows.
        Dim celula As DataGridViewCell
        For Each lin As DataGridViewRow In DataGridView2.Rows

            celula = lin.Cells("VALOR")
            ' Rows whose Tag fails valide_var are skipped here, and popula_variaveis hides those
            ' same rows.
            If valide_var(CStr(lin.Tag)) Then
                ' The match is on the exact header text. A header that is not listed, such as N_EQ
                ' or HMINPV, gets no check.
                Select Case lin.HeaderCell.Value
                    Case "COEF_C" : do_colore(celula, COEF_C > 1 Or COEF_C <= 0, 3)
                    Case "CTR" : do_colore(celula, CTR > 1 Or CTR <= 0, 0)
                    Case "PINI" : do_colore(celula, PINI <= 0, 0)
                    Case "PFIM" : do_colore(celula, PFIM <= 0, 0)
                    Case "GAMA" : do_colore(celula, GAMA <= 0, 0)
                    Case "g" : do_colore(celula, g < 0, 0)
                    Case "K1" : do_colore(celula, K1 <= 0, 0)
                    Case "K2" : do_colore(celula, K2 <= 0, 0)
                    Case "TINF" : do_colore(celula, TINF <= 0, 0)
                    Case "TTRAT" : do_colore(celula, TTRAT <= 0, 1)
                    Case "DECLMIN" : do_colore(celula, DECLMIN <= 0, 1)
                    Case "QMIN" : do_colore(celula, QMIN <= 0, 1)
                    Case "TC" : do_colore(celula, TC <= 0, 3)
                    Case "TR" : do_colore(celula, TR <= 0, 0)
                    Case "VMAX" : do_colore(celula, VMAX <= 0 Or VMAX <= VMIN, 0)
                    Case "Q" : do_colore(celula, Q <= 0, 0)
                    Case "VMIN" : do_colore(celula, VMIN <= 0 Or VMIN >= VMAX, 0)
                    ' LAMMAX is bounded by 100 because get_lamina_vel reports lamina as a
                    ' percentage of the conduit height.
                    Case "LAMMAX" : do_colore(celula, LAMMAX <= 0 Or LAMMAX > 100, 0)
                    Case "DEGMAX" : do_colore(celula, DEGMAX < 0, 2)
                    Case "COBRIMENTO" : do_colore(celula, COBRIMENTO < 0, 2)
                    Case "PRFMAX" : do_colore(celula, PRFMAX <= 0, 2)
                    Case "ALT_ESC_MAN" : do_colore(celula, ALT_ESC_MAN < 0, 2)
                    Case "OFFSET" : do_colore(celula, OFFSET < 0, 3)
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Shows only the rows valid for the current mode and loads each value through get_var by
    ''' header name. The colouring afterwards reads the variables themselves, not the cells.
    ''' </summary>
    Private Sub popula_variaveis()
        For Each lin As DataGridViewRow In DataGridView2.Rows
            If valide_var(CStr(lin.Tag)) Then
                lin.Visible = True
                lin.Cells("VALOR").Value = get_var(CStr(lin.HeaderCell.Value))
            Else
                lin.Visible = False
            End If
        Next
        colore_vars()
    End Sub
    ''' <summary>
    ''' Only the parameters of the active mode are reloaded, so the other mode's variables keep
    ''' whatever values they had. N_EQ goes through CInt and becomes an Integer, while the others go
    ''' through cdbl2.
    ''' </summary>
    Private Sub reseta_variaveis()
        If CURRENT_CALC_MODE = 1 Then
            ' Mode 1 reads the DREN section and the other mode reads RALROVO. ALT_ESC_MAN comes from
            ' PERFIL in both. The last argument is the default.
            COEF_C = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "DREN", "COEF_C", "0.6"))
            TR = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "DREN", "TR", "5"))
            TC = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "DREN", "TC", "10"))
            VMAX = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "DREN", "VMAX", "5"))
            VMIN = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "DREN", "VMIN", "0.75"))
            LAMMAX = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "DREN", "LAMMAX", "80"))
            DEGMAX = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "DREN", "DEGMAX", "1.5"))
            COBRIMENTO = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "DREN", "COBRIMENTO", "0.6"))
            ALT_ESC_MAN = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "PERFIL", "ALT_ESC_MAN", "0.1"))
            PRFMAX = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "DREN", "PRFMAX", "5"))
            N_EQ = CInt(C3DRENESG.GPPS(C3DRENESG.INIFILE, "DREN", "N_EQ", "7"))
            OFFSET = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "DREN", "OFFSET", "0.2"))
            DECLMIN = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "DREN", "DECLMIN", "0.005"))
            ' Called only in mode 1, after every DREN value above has been loaded.
            get_coef_retardo()
        Else 'RALROVO
            CTR = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "CTR", "0.8"))
            Q = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "Q", "120"))
            PINI = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "PINI", "158"))
            PFIM = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "PFIM", "500"))
            TINF = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "TINF", "0.0001"))
            K1 = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "K1", "1.2"))
            K2 = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "K2", "1.5"))
            GAMA = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "GAMA", "10000"))
            ALT_ESC_MAN = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "PERFIL", "ALT_ESC_MAN", "0.1"))
            PRFMAX = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "PRFMAX", "3"))
            QMIN = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "QMIN", "1.5"))
            HMINPV = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "HMINPV", "1.5"))
            COBRIMENTO = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "COBRIMENTO", "0.6"))
            LAMMAX = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "LAMMAX", "80"))
            VMIN = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "VMIN", "1"))
            VMAX = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "VMAX", "5"))
            TTRAT = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "TTRAT", "1"))
            OFFSET = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "OFFSET", "0.2"))
            DEGMAX = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "DEGMAX", "1.5"))
            DECLMIN = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "DECLMIN", "0.005"))
            g = C3DRENESG.cdbl2(C3DRENESG.GPPS(C3DRENESG.INIFILE, "RALROVO", "g", "9.81"))
        End If
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub get_lin_values(lin As Integer)
        ' Rows 0 to QTD are pipes. The extra last row sets only ctm, cfm and prfm. Any exception
        ' shows lin in a message box and leaves the fields partly updated from this row.
        Try
            Dim linha As DataGridViewRow

            linha = DataGridView1.Rows(lin)

            ctm = linha.Cells("DCTM").Value
            cfm = LCFM(lin)
            prfm = ctm - cfm
            If lin <= QTD Then
                ctj = linha.Cells("DCTJ").Value
                ' The downstream index comes from LPOUT. It is QTD+1 when there is no downstream
                ' pipe, which is why LCFM has QTD+2 slots.
                cfj = LCFM(LPOUT(lin))
                cd = LCD(lin)
                prfj = ctj - cd
                nman = GET_PARAM_SF(LPIPE_TYPE(lin), "nManning")
                ' The three box types take their height from PIH and their width from PIW. Every
                ' other type uses PID with larg 0, which get_lamina_vel treats as the circular
                ' case.
                Select Case LPIPE_TYPE(lin).TIPO
                    Case "BSRC", "BDRC", "BTRC"
                        dn = GET_PARAM_SF(LPIPE_TYPE(lin), "PIH")
                        larg = GET_PARAM_SF(LPIPE_TYPE(lin), "PIW")
                    Case Else
                        dn = GET_PARAM_SF(LPIPE_TYPE(lin), "PID")
                        larg = 0
                End Select
                ' The wall and trench values are taken at index SF of the part definition, as set
                ' by SET_PS_SF.
                wtk = LPIPE_TYPE(lin).WTH(LPIPE_TYPE(lin).SF)
                vala = LPIPE_TYPE(lin).VALA(LPIPE_TYPE(lin).SF)
                deg = cd - cfj
                ' For example, dn 0.6 with DLF 80 gives hlam 0.48.
                hlam = dn * linha.Cells("DLF").Value / 100
                ext = linha.Cells("DEXT").Value
                ' The wall thickness counts on both sides: dn 0.6 with wtk 0.05 gives 0.7.
                dnext = 2 * wtk + dn
                ' For example, cfm 100.5, cd 100.0 and ext 50 give inc 0.01. auto_corrigedecl
                ' compares this value with DECLMIN.
                inc = (cfm - cd) / ext
                gsem = cfm + dn + wtk

            End If
            linha = Nothing
        Catch
            MsgBox(lin)
        End Try
    End Sub
    ''' <summary>
    ''' Finds the depth at which the section carries qi with a tolerance of 0.001. It brackets
    ''' between d, which starts at dn/2, and e. If qi exceeds the flow at e, the depth is taken as
    ''' full, so lamina is 100 and veloc and rh keep the values computed at e.
    ''' </summary>
    Private Sub get_lamina_vel(qi As Double, dn As Double, larg As Double, inctb As Double, n_manning As Double, ByRef lamina As Double, ByRef veloc As Double, ByRef rh As Double)
        Dim vazao, v, c, d, e, vi, qt, r, passo, rd As Double
        Dim prof As Double
        Dim ocq As Integer

        v = 0
        c = 0
        prof = 0
        ocq = 1
        d = (dn) / 2
        e = (0.9381 * dn)
        vazao = 0
        If larg = 0 Then
            esgdren_calc_q(e, (dn) / 2, inctb, n_manning, veloc, vazao, rh)
        Else
            dren_calc_q_ret(e, larg, inctb, n_manning, veloc, vazao, rh)
        End If
        If qi > vazao Then
            prof = dn
        Else
            ' vazao changes only on a match, and a match also exits. The loop therefore runs until
            ' a match or until ocq reaches 100.
            While Math.Abs(vazao - qi) >= 0.001 And ocq < 100
                ocq = ocq + 1

                If larg = 0 Then
                    esgdren_calc_q(d, dn / 2, inctb, n_manning, vi, qt, rd)
                    esgdren_calc_q(e, dn / 2, inctb, n_manning, v, c, rh)
                Else
                    dren_calc_q_ret(d, larg, inctb, n_manning, vi, qt, rd)
                    dren_calc_q_ret(e, larg, inctb, n_manning, v, c, rh)
                End If
                r = (e + d) / 2
                passo = Math.Abs(e - d)
                If Math.Abs(qt - qi) <= 0.001 Then
                    prof = d
                    vazao = qt
                    veloc = vi
                    rh = rd

                    Exit While
                End If
                If Math.Abs(c - qi) <= 0.001 Then
                    prof = e
                    vazao = c
                    veloc = v

                    Exit While
                End If
                ' When qi is above the flow at e, the bracket shifts up by its own width. With d
                ' 0.3 and e 0.56 the step is 0.26, giving d 0.56 and e 0.82.
                If qi > c Then
                    d = e
                    e = e + passo

                ElseIf qi > qt And c > qi Then
                    If qi > (qt + c) / 2 Then
                        d = r

                    Else
                        e = r
                    End If
                ElseIf qi < qt Then
                    r = d
                    d = d - passo
                    If d < 0 Then
                        d = 0
                    End If
                    e = r
                End If
            End While
            ' A discharge within 0.001 of the flow at e needs no pass: the depth found is e.
            If ocq = 1 Then prof = e
        End If
        ' If no match was found, prof is still 0, so lamina also ends as 0.
        If ocq = 100 Then
            lamina = 0
            veloc = 0
            rh = 0

        End If
        ' Needs dn nonzero. For example, prof 0.3 with dn 0.6 gives 50.
        lamina = 100 * prof / (dn)
    End Sub
    ''' <summary>
    ''' Gives the flow for depth h in a circle of radius r. c is the distance from the centre to the
    ''' water line, d is the half chord, and y is the wetted central angle. The triangle c·d is
    ''' subtracted from the sector when h is below the centre and added when h is above it. Example:
    ''' r 0.3 and h 0.3 give y π, A ≈ 0.1414, P ≈ 0.9425 and Rh 0.15.
    ''' </summary>
    Private Sub esgdren_calc_q(h As Double, r As Double, inctb As Double, n_manning As Double, ByRef v As Double, ByRef vazao As Double, ByRef Rh As Double)
        Dim A, y, P As Double
        Dim c, d, e As Double

        c = Math.Abs(r - h)
        d = (Math.Abs(Math.Pow(r, 2) - Math.Pow(c, 2)) ^ 0.5)
        e = c * d
        If h = r Then
            y = Math.PI 'meio circulo
        ElseIf h = 2 * r Then
            y = 2 * Math.PI ' circulo inteiro
        Else
            If r > h Then
                y = 2 * Math.Atan(d / c)
                e = -e
            Else
                y = (2 * Math.PI) - (2 * Math.Atan(d / c))
            End If
        End If

        A = Math.Abs(((r ^ 2) * y / 2) + e)
        P = r * y
        ' h 0 gives d 0 and y 0, so P is 0, and Rh is set to 0 instead of dividing by zero.
        If P = 0 Then
            Rh = 0
        Else
            Rh = A / P
        End If

        ' A slope of zero or less gives zero velocity and zero flow, so get_lamina_vel finds no
        ' capacity.
        If inctb <= 0 Then
            v = 0
        Else
            v = (Rh ^ (2 / 3)) * ((inctb) ^ (1 / 2)) / n_manning
        End If
        vazao = v * A
    End Sub
    ''' <summary>
    ''' The wetted perimeter of the rectangle counts the bottom and both walls. Width 1 with depth
    ''' 0.5 gives A 0.5, P 2 and Rh 0.25.
    ''' </summary>
    Private Sub dren_calc_q_ret(h As Double, w As Double, inctb As Double, n_manning As Double, ByRef v As Double, ByRef vazao As Double, ByRef Rh As Double)
        Dim A As Double
        Dim P As Double

        A = w * h
        P = w + (2 * h)
        Rh = A / P
        v = (inctb ^ (0.5)) * (Rh ^ (2 / 3)) / n_manning
        vazao = A * v
    End Sub

    ''' <summary>
    ''' SampleElevations returns flat x,y,z triples, and these are turned into pairs of horizontal
    ''' distance from (x1,y1) and elevation. Nine values give an upper bound of 8·2/3 = 5.33, which
    ''' converts to 5, so there are six slots for three pairs. x2 and y2 are reused as scratch; they
    ''' are ByVal, so the caller's values are untouched.
    ''' </summary>
    Private Function get_elevs(surfname As String, x1 As Double, y1 As Double, x2 As Double, y2 As Double)
        Dim e(), ef() As Double
        Dim i, c As Integer
        Try
            With LandApp.ActiveDocument
                e = .Surfaces(surfname).SampleElevations(x1, y1, x2, y2)
                ReDim ef((UBound(e) * 2) / 3)
                c = 0
                ' With nine values, i takes 0, 3 and 6, so i+2 never passes the upper bound.
                For i = 0 To UBound(e) - 1 Step 3
                    x2 = e(i)
                    y2 = e(i + 1)
                    ef(c) = Math.Sqrt(((x2 - x1) ^ 2) + ((y2 - y1) ^ 2))
                    ef(c + 1) = e(i + 2)
                    c = c + 2
                Next
                If UBound(e) > 0 Then
                    get_elevs = ef
                    Exit Function
                End If
            End With
        Catch

        End Try
        ' If the surface call fails or returns no more than one value, the fallback is a two-point
        ' profile from ctm at OVERDIST to ctj at ext+OVERDIST. This relies on get_lin_values
        ' having already run for the row.
        ReDim ef(3)
        ef(0) = OVERDIST
        ef(1) = ctm
        ef(2) = ext + OVERDIST
        ef(3) = ctj
        get_elevs = ef
    End Function
    ''' <summary>
    ''' Appends every pipe that enters the start structure of tubo and then recurses into each one,
    ''' depth first. lst ends up holding all pipes upstream of tubo. It needs lst to have at least
    ''' one element, because UBound is taken on it.
    ''' </summary>
    Private Sub get_all_desc_on_pm(tubo As AeccPipe, ByRef lst() As AeccPipe)
        Dim tbs() As AeccPipe
        Dim lupper As Integer
        tbs = C3DRENESG.get_pipes_in(tubo.StartStructure)
        If tbs Is Nothing Then
        Else
            For Each tb In tbs
                lupper = UBound(lst) + 1
                ReDim Preserve lst(lupper)
                lst(lupper) = tb
                get_all_desc_on_pm(tb, lst)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Maps each pipe to its position in LTUBO by ObjectID. A pipe that is not found keeps the
    ''' default 0 in lt. Input of Nothing returns Nothing.
    ''' </summary>
    Private Function get_pipes_index(lsttb() As AeccPipe) As Integer()
        Dim lt() As Integer
        If lsttb Is Nothing Then
            Return Nothing
        Else
            ReDim lt(UBound(lsttb))
            For i = 0 To UBound(lsttb)
                For k = 0 To QTD
                    If LTUBO(k).ObjectID = lsttb(i).ObjectID Then lt(i) = k
                Next
            Next
            get_pipes_index = lt
        End If
    End Function
    ''' <summary>
    ''' The search starts after i, so only a downstream pipe listed later in LTUBO is found. In
    ''' every other case, including when get_pipe_out does not return 1, the result is QTD+1, the
    ''' extra last row.
    ''' </summary>
    Private Function get_next_index(i As Integer) As Integer
        Dim tb As AeccPipe

        If C3DRENESG.get_pipe_out(LTUBO(i).EndStructure, tb) = 1 Then
            For s = i + 1 To QTD
                If LTUBO(s).ObjectID = tb.ObjectID Then Return s
            Next
        End If
        Return QTD + 1
    End Function
    ''' <summary>
    ''' Runs the rows in order and rereads each one. The value passed lies 0.001 below cfm −
    ''' DECLMIN·ext: cfm 100, DECLMIN 0.005 and ext 40 give 99.799.
    ''' </summary>
    Private Sub auto_corrigedecl()
        If C3DRENESG.AUTOCORRIGEDECL Then
            For i = 0 To QTD
                Try
                    get_lin_values(i)
                    If inc < DECLMIN Then
                        define_cota_jusante(i, cfm - (DECLMIN) * ext - 0.001)
                    End If
                Catch
                    MsgBox("linha= " + CStr(i))
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' PF and SF come from the first two entries of is_in_partlist, and TIPO comes from the PrtID
    ''' tag of the part data record. This is the SF that get_lin_values uses.
    ''' </summary>
    Private Sub SET_PS_SF(obj As IAeccPipeNetworkPart, ByRef PDEF As C3DRENESG.PFSF)
        Dim reg() As Integer
        reg = C3DRENESG.is_in_partlist(obj)
        PDEF.PF = reg(0)
        PDEF.SF = reg(1)
        PDEF.TIPO = C3DRENESG.GET_GID_PROP(CStr(obj.PartDataRecord.Find("PrtID").Tag), "TIPO")
    End Sub

    ''' <summary>
    ''' The grid gets QTD+2 rows, one per pipe plus a final row for the last structure. LCFM,
    ''' LPMSURF, LPIN and, in mode 1, LOFFSET get the extra slot that this row and the QTD+1 value
    ''' of LPOUT need.
    ''' </summary>
    Private Sub start_planilha()
        QTD = UBound(LTUBO)
        If CURRENT_CALC_MODE = 1 Then
            ReDim LOFFSET(QTD + 1)
        Else
            ReDim LCOEF(QTD)
            ReDim LCINI(QTD)
        End If

        ReDim LCD(QTD) : ReDim LC(QTD)
        ReDim LTCBL(QTD) : ReDim LPOUT(QTD) : ReDim LTRSURF(QTD) : ReDim LELEVS(QTD) : ReDim LALLDESC(QTD)
        ReDim LCFM(QTD + 1) : ReDim LPMSURF(QTD + 1) : ReDim LPIN(QTD + 1)
        ReDim LSTRUCTURE_TYPE(LTUBO.Length) : ReDim LPIPE_TYPE(UBound(LTUBO))
        ' Setting RowCount to 0 first discards the old rows, so every row is created again.
        DataGridView1.RowCount = 0
        DataGridView1.RowCount = QTD + 2
        ' Mono gives every new cell the column template's own style object (the format that
        ' Colunas shows); each cell gets a copy, so that colouring one cell leaves the others.
        For Each R As DataGridViewRow In DataGridView1.Rows
            For Each CEL As DataGridViewCell In R.Cells
                CEL.Style = New DataGridViewCellStyle(CEL.Style)
            Next
        Next
        Dim i As Integer
        Dim area As Double
        Dim k As Integer
        Dim soma_ext As Double
        '--se houver estruturas interligadas no lado de jusante repete o trecho--
        For i = 0 To QTD
            LPOUT(i) = get_next_index(i)
            LPIN(i) = get_pipes_index(C3DRENESG.get_pipes_in(LTUBO(i).StartStructure))

            '-----verifica area contribuinte-----
            Dim lpip(0) As AeccPipe
            ' Seeding the list with the pipe itself puts it in LALLDESC(i) and gives
            ' get_all_desc_on_pm a valid UBound.
            lpip(0) = LTUBO(i)
            get_all_desc_on_pm(LTUBO(i), lpip)
            LALLDESC(i) = get_pipes_index(lpip)
            If CURRENT_CALC_MODE = 1 Then
                Dim xids() As Short
                Dim xdat() As Object
                ' Element 1 of the DREN_4 XData holds a handle. The Area of the object behind that
                ' handle becomes the row's area, and any failure gives 0. The result area <> 0 is
                ' passed to do_edit_cell for DC and DTCBL.
                LTUBO(i).StartStructure.GetXData("DREN_4", xids, xdat)
                If xdat Is Nothing Then
                    area = 0
                Else
                    Try
                        area = AcadApp.ActiveDocument.HandleToObject(CStr(xdat(1))).Area
                    Catch
                        area = 0
                    End Try
                End If
                DataGridView1.Item("DAREA", i).Value = area
                do_edit_cell(i, "DC", area <> 0)
                do_edit_cell(i, "DTCBL", area <> 0)
            Else  'RALROVO
                ' Sums DEXT over the pipe and every pipe upstream of it, as listed in LALLDESC(i).
                soma_ext = 0
                For Each k In LALLDESC(i)
                    soma_ext = soma_ext + DataGridView1.Item("DEXT", k).Value
                Next
                DataGridView1.Item("DSEXT", i).Value = soma_ext
            End If

        Next
        ' After the loop i is QTD+1. The final row's LPIN lists the pipes that enter the end
        ' structure of the last pipe.
        LPIN(i) = get_pipes_index(C3DRENESG.get_pipes_in(LTUBO(i - 1).EndStructure))
        '---------------------

        For k = 0 To DataGridView1.ColumnCount - 1
            ' Every cell of the final row is passed False, and then only DPMSURF and DPRFM are
            ' passed True.
            do_edit_cell(i, DataGridView1.Columns(k).Name, False)
        Next
        do_edit_cell(i, "DPMSURF", True)
        do_edit_cell(i, "DPRFM", True)

    End Sub


End Class
