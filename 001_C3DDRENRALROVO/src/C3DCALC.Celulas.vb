Imports Autodesk.AECC.Interop.Pipe
Imports Autodesk.AECC.Interop.Land
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Interop.Common

Partial Public Class C3DCALC
    Inherits System.Windows.Forms.Form

    'parâmetros entrada RALROVO

    'atributos dos trechos

    'para apresenta

    'global para minimizar



    'função para guardar atributos da netwk
    Private Sub set_network_xdata()
        If CURRENT_CALC_MODE = 1 Then
            ' Type codes and values pair by position: code 1001 carries the application name that
            ' get_calc_type looks up, 1040 a real and 1071 a 32-bit integer (N_EQ). A parameter
            ' added to one array must go at the same index in the other.
            NET.SetXData( _
                            New Short() {1001, 1040, 1040, 1040, 1040, 1040, _
                                         1040, 1040, 1040, 1040, 1040, 1040, _
                                         1071, 1040, 1040}, _
                                    New Object() {"DREN_4", COEF_C, TR, TC, 0, VMAX, VMIN, LAMMAX, DEGMAX, COBRIMENTO, _
                                                  ALT_ESC_MAN, PRFMAX, N_EQ, OFFSET, DECLMIN})

            'equação determinada pelo usuário
            Dim tipos As Short() = New Short(UBound(LCOEFR)) {}
            ' The code array has as many entries as LCOEFR, and entry 0 is a 1001, so LCOEFR(0)
            ' must hold an application name.
            tipos(0) = 1001
            For i = 1 To UBound(LCOEFR)
                tipos(i) = 1010
            Next
            NET.SetXData(tipos, LCOEFR)
        Else
            ' Codes 1070 store PINI and PFIM as 16-bit integers, so they must be whole numbers
            ' within the Short range; every other parameter is a 1040 real.
            NET.SetXData(New Short() {1001, 1040, 1040, 1070, 1070, 1040, _
                                      1040, 1040, 1040, 1040, 1040, 1040, _
                                      1040, 1040, 1040, 1040, 1040, 1040, _
                                      1040, 1040, 1040, 1040}, _
                                       New Object() {"RALROVO_4", CTR, Q, PINI, PFIM, TINF, K1, K2, GAMA, ALT_ESC_MAN, PRFMAX, QMIN, HMINPV, _
                                                     0, COBRIMENTO, LAMMAX, VMAX, TTRAT, OFFSET, DEGMAX, DECLMIN, g})
        End If

    End Sub

    ''' <summary>
    ''' coloca cor de fundo
    ''' </summary>
    ''' <param name="i">coluna com final de trecho a selecionar</param>
    Private Sub colore_tpm(ByVal i As Integer)
        ' se há coletor de montante e no final aponta para o fim de um trecho
        'selecione o trecho de maior tempo de percurso
        'colora o final deste
        'repete se no trecho da selecionada é point de outro, continua a pesquisar em forma recursiva até chegar no cabeceira
        For col = 0 To QTD + 1
            setbackcolor(col, "DTM", Control.DefaultBackColor)
            setbackcolor(col, "DTP", Control.DefaultBackColor)
        Next
        setbackcolor(i, "DTM", Color.Bisque)
        setbackcolor(i, "DTP", Color.Bisque)
        Dim tpm, tmp2 As Double
        Dim pin As Object
        Dim ii As Integer
        Do
            ' Rows beyond QTD have no LTCBL entry, so they start at 0 and any incoming pipe with a
            ' positive time wins.
            If i > QTD Then
                tpm = 0
            Else
                tpm = LTCBL(i)
            End If
            pin = LPIN(i)
            If pin Is Nothing Then Exit Do
            'seleciona trecho com max tpm
            ii = i
            ' Moves upstream to the incoming pipe with the largest DTM+DTP; a tie does not move.
            For Each j As Integer In pin
                With DataGridView1.Rows(j)
                    tmp2 = .Cells("DTM").Value + .Cells("DTP").Value
                End With
                If tmp2 > tpm Then
                    tpm = tmp2
                    i = j
                End If
            Next
            'colore_tpm finais
            setbackcolor(i, "DTM", Color.Bisque)
            setbackcolor(i, "DTP", Color.Bisque)
            ' Stops when no incoming pipe beat the current time, which also ends the walk at a
            ' head pipe.
            If ii = i Then Exit Do
        Loop
    End Sub
    ''' <summary>
    ''' procedimento para guardar e apresentar erros de entrada de dados
    ''' </summary>
    ''' <param name="cel">celula a guardar ou apresentar </param>
    ''' <param name="bad_value">state da tabela</param>
    Private Sub do_colore(ByVal cel As DataGridViewCell, ByVal bad_value As Boolean, ByVal prior As Integer)
        Dim line As DataGridViewRow = cel.Tag
        If Not line Is Nothing Then
            ' A linked error row whose LINHA no longer converts is treated as absent, so a new row
            ' is added to the list.
            Try
                Dim lin = CInt(line.Cells("LINHA").Value)
            Catch
                line = Nothing
            End Try
        End If
        With cel.Style
            If bad_value Then
                ' Past QTDERROS the cell still turns red but is not listed. Only a new row is
                ' counted; a cell already listed keeps its row.
                If COLORE_COUNT < QTDERROS Then
                    If line Is Nothing Then
                        line = DataGridView3.Rows(DataGridView3.Rows.Add)
                        COLORE_COUNT += 1
                    End If
                    cel.Tag = line
                    With line
                        .Tag = cel.DataGridView.Name
                        .Cells("LINHA").Value = cel.RowIndex
                        .Cells("PRIORIDADE").Value = prior
                        If cel.DataGridView.Name = "DataGridView1" Then
                            .Cells("MENSAGEM").Value = DataGridView1.Columns(cel.ColumnIndex).ToolTipText
                        Else
                            ' The second grid holds one variable per row, so its message is that
                            ' row's VARIAVEL name.
                            .Cells("MENSAGEM").Value = DataGridView2.Rows(cel.RowIndex).Cells("VARIAVEL").Value
                        End If
                    End With
                End If
                .ForeColor = Color.Red
                .SelectionForeColor = Color.Red
            Else
                If Not line Is Nothing Then
                    ' The count drops only when a listed row is removed with it.
                    COLORE_COUNT -= 1
                    line.DataGridView.Rows.Remove(line)
                End If
                cel.Tag = Nothing
                .ForeColor = Control.DefaultForeColor
                .SelectionForeColor = Control.DefaultForeColor
            End If
        End With
    End Sub

    Private Sub set_options()
        If ALINHAGERATRIZ Then
            OP_GERATRIZ.Text = H(277)
        Else
            OP_GERATRIZ.Text = H(278)
        End If
        If CORRIGEDPROF Then
            OP_AUTODN.Text = H(274)
        Else
            OP_AUTODN.Text = H(275)
        End If
        If AUTOCORRIGEDECL Then
            OP_AUTOCORRIGE.Text = H(271)
        Else
            OP_AUTOCORRIGE.Text = H(272)
        End If

    End Sub

    Private Sub tootip_eq()
        If CURRENT_CALC_MODE = 1 Then
            ' N_EQ is a row index into DT_EQ, so it must be within its row count.
            DI.ToolTipText = String.Format(H(35), DT_EQ.Rows(N_EQ)("CIDADE") & "-" & _
                                           DT_EQ.Rows(N_EQ)("ESTADO") & "=" & DT_EQ.Rows(N_EQ)("EQ"))
        End If
    End Sub

    Private Sub define_tr_surface(ByVal i As Integer, ByVal valor As Object)
        Dim sname As String
        If TypeOf valor Is String Then
            sname = valor
        ElseIf valor Is Nothing Then
            sname = ""
        Else
            sname = valor.name
        End If
        LTRSURF(i) = sname
        With LTUBO(i)
            LELEVS(i) = get_elevs(sname, _
                                  .StartPoint.X, .StartPoint.Y, _
                                  .EndPoint.X, .EndPoint.Y)
        End With

    End Sub

    ''' <summary>
    ''' define cota soleira a montante, cota tubo a  jusante, e coloca atributos em dgv1
    ''' </summary>
    ''' <param name="valor"> surface</param>
    Private Sub define_pvm_surf(ByVal lin As Integer, ByVal valor As Object)
        Dim sname As String
        If TypeOf valor Is String Then
            sname = valor
        ElseIf valor Is Nothing Then
            sname = ""
        Else
            sname = valor.name
        End If
        LPMSURF(lin) = sname
        'ajusta cota de terreno a montante 
        Dim cota As Double
        Dim pv As AeccStructure
        ' The final row beyond QTD takes the end structure of the last pipe.
        If lin > QTD Then
            'o objetivo do final de projeto é calcular a cota de saída para o última trecho
            ' inclusive para a faixa de cota de poco de visita
            pv = LTUBO(lin - 1).EndStructure
        Else
            pv = LTUBO(lin).StartStructure
        End If
        ' An empty name, a missing surface or a point off the surface falls back to the
        ' structure's rim elevation.
        Try
            cota = LandApp.ActiveDocument.Surfaces(sname).FindElevationAtXY(pv.Position.X, pv.Position.Y)
        Catch
            cota = pv.RimElevation
        End Try
        DataGridView1.Item("DCTM", lin).Value = cota
        If LPIN(lin) Is Nothing Then Exit Sub
        ' Every incoming pipe gets the same downstream ground elevation, so the node keeps one
        ' value.
        For Each j As Integer In LPIN(lin)
            DataGridView1.Item("DCTJ", j).Value = cota
        Next
    End Sub
    Private Function get_calc_type(ByRef PARTE As IAeccPipeNetworkPart) As AeccStructure
        Dim xdata1 As Short()
        Dim xdata2 As Object()
        PARTE = selecione_coletor()
        If PARTE Is Nothing Then Return Nothing
        NET = get_network(PARTE)
        PARTLIST = get_partlist(NET)
        If PARTLIST Is Nothing Then Return Nothing
        'quais trechos e pv têm parte não encontrada na part list
        Dim ERR0 As Boolean = False
        For Each ps As AeccStructure In NET.Structures
            If is_in_partlist(ps) Is Nothing Then
                logme(String.Format(H(292), ps.Name, ps.PartDataRecord.Find("PrtSN").Tag))
                ERR0 = True
            End If
        Next
        For Each pp As AeccPipe In NET.Pipes
            If is_in_partlist(pp) Is Nothing Then
                logme(String.Format(H(293), pp.Name, pp.PartDataRecord.Find("PrtSN").Tag))
                ERR0 = True
            End If
        Next
        ' Every unmatched part is logged before giving up, so all of them are reported in one
        ' pass.
        If ERR0 Then Return Nothing


        ' seleciona o pv de montante. de onde começa a verificação
        Dim PVFIM As AeccStructure = GET_LAST_PV(PARTE)
        If PVFIM Is Nothing Then Return Nothing
        'verifica o tipo de cálculoa a executar
        NET.GetXData("DREN_4", xdata1, xdata2)
        If Not xdata1 Is Nothing Then
            CURRENT_CALC_MODE = 1
            Return PVFIM
        End If
        'VÊ SE JÁ CALCULOU UMA VEZ O RALROVO
        NET.GetXData("RALROVO_4", xdata1, xdata2)
        If Not xdata1 Is Nothing Then
            CURRENT_CALC_MODE = 2
            Return PVFIM
        End If

        ' The keyword list is split on spaces, so H(37) and H(38) must not contain spaces.
        AcadApp.ActiveDocument.Utility.InitializeUserInput(0, H(37) + " " + H(38))
        Dim OPCAO As String
        Try
            ' GetKeyword throws when the prompt is cancelled; that ends the selection with
            ' Nothing.
            OPCAO = AcadApp.ActiveDocument.Utility.GetKeyword(vbCrLf + String.Format(H(36), H(37), H(38), CALCOPTION))
        Catch
            Return Nothing
        End Try
        ' Pressing Enter with no keyword keeps the previous choice stored in CALCOPTION.
        If OPCAO = "" Then OPCAO = CALCOPTION
        CALCOPTION = OPCAO
        If OPCAO = H(37) Then
            CURRENT_CALC_MODE = 1
        Else
            CURRENT_CALC_MODE = 2
        End If
        Return PVFIM
    End Function

    Private Function get_pv_name(ByVal I As Integer, ByVal INI As String) As String

        Dim pvini As AeccStructure
        If I <= QTD Then
            pvini = LTUBO(I).StartStructure
        Else
            pvini = LTUBO(I - 1).EndStructure
        End If
        If RENUM Then
            ' INI must be numeric, e.g. INI "10" and I 3 give "13".
            get_pv_name = (I + CDbl(INI)).ToString
        Else
            get_pv_name = pvini.Name
        End If
        ' Template markers [NOME], [NET], [DESC] and [TIPO] are replaced in turn, e.g. "PV-[NOME]"
        ' gives "PV-13".
        get_pv_name = NOMETEMPLATE.Replace("[NOME]", get_pv_name)
        get_pv_name = get_pv_name.Replace("[NET]", NET.Name)
        get_pv_name = get_pv_name.Replace("[DESC]", GET_GID_PROP(PARTLIST.Item(LSTRUCTURE_TYPE(I).PF).Guid, "DESC"))
        get_pv_name = get_pv_name.Replace("[TIPO]", LSTRUCTURE_TYPE(I).TIPO)

    End Function



    Private Sub do_edit_cell(ByVal lin As Int32, ByVal col As String, ByVal editavel As Boolean)
        Try
            With DataGridView1.Item(col, lin)
                If editavel Then
                    .Style.BackColor = Color.LemonChiffon
                    .ReadOnly = False
                Else
                    .Style.BackColor = Control.DefaultBackColor
                    .ReadOnly = True
                    ' Locking a cell also clears its value.
                    .Value = Nothing
                End If
            End With
        Catch
        End Try
    End Sub

    Private Sub mostra_colunas()

        Dim VISIVEIS As Array 'array de colunas visiveis

        If CURRENT_CALC_MODE = 1 Then
            VISIVEIS = DREN_COLS.Replace(" ", "").Split(","c)
        Else
            VISIVEIS = RALROVO_COLS.Replace(" ", "").Split(","c)
        End If
        Dim col_name As String
        Dim j, pos As Integer
        For Each col As DataGridViewColumn In DataGridView1.Columns
            ' Each name in COLLSOFF needs a space on both sides.
            If COLLSOFF.IndexOf(" " & col.Name & " ") >= 0 Then
                col.Visible = False
            Else
                ' The column name without its first letter is compared to the list, e.g. "DCTM"
                ' matches "CTM".
                col_name = Mid(col.Name, 2, col.Name.Length)
                pos = -1
                For j = 0 To UBound(VISIVEIS)
                    If VISIVEIS(j) = col_name Then
                        pos = j
                        Exit For
                    End If
                Next
                If pos >= 0 Then
                    col.Visible = True
                    ' Visible columns follow the order of the configured list.
                    col.DisplayIndex = pos
                Else
                    col.Visible = False
                End If
            End If
        Next
    End Sub

    Private Sub setbackcolor(ByVal lin As Integer, ByVal col As String, ByVal cor As System.Drawing.Color)
        With DataGridView1.Item(col, lin).Style
            .BackColor = cor
            ' Setting the selection colour too keeps the highlight visible on selected cells.
            .SelectionBackColor = cor
        End With
    End Sub

    Private Sub troca_cota(ByVal prof As Double, ByVal montante As Boolean, ByVal i As Integer)

        If montante Then
            ' Invert is ground minus depth, e.g. DCTM 102.5 and prof 1.5 give 101.0.
            Dim cota As Double = DataGridView1.Item("DCTM", i).Value - prof
            LCFM(i) = cota
            Dim entradas = LPIN(i)
            If Not entradas Is Nothing Then

                For Each j As Integer In entradas
                    ' An incoming pipe's downstream invert is raised to the new upstream invert
                    ' when it lies below it; at a "CP" structure it is always set.
                    If LCD(j) < cota Or LSTRUCTURE_TYPE(i).TIPO = "CP" Then LCD(j) = cota
                Next
            End If
        Else
            define_cota_jusante(i, DataGridView1.Item("DCTJ", i).Value - prof)
        End If
    End Sub


    Private Sub define_cota_jusante(ByVal lin As Int32, ByVal cota As Double)
        LCD(lin) = cota
        ' The outgoing pipe's upstream invert is lowered to cota when higher; at an "ALA" structure
        ' it is always set.
        If LCFM(LPOUT(lin)) > cota Or LSTRUCTURE_TYPE(LPOUT(lin)).TIPO = "ALA" Then
            LCFM(LPOUT(lin)) = cota
        End If
        If LSTRUCTURE_TYPE(LPOUT(lin)).TIPO = "CP" Then
            'muda todas as jusantes das entradas
            For Each i As Int32 In LPIN(LPOUT(lin))
                LCD(i) = cota
            Next
        End If
        ' Runs last so depths are corrected from the updated invert arrays.
        corrige_profs(lin)
    End Sub

End Class
