' Menu handlers of the calculation form. They export the network's parameters, its per-segment
' table and its quantity totals to an HTML file, and they bulk-edit columns of the segment grid:
' reset to defaults, copy one cell to every row, or select cells outside limits. Most edits run in
' the same order: clear PROCESSA_EVENTOS so grid change events are ignored, call save_to_undo with
' the affected keys, change the per-row lists, repopulate the grid columns, then call
' recalc_planilha. The retardation table LCOEFR is kept on the form; get_coef_retardo sets its
' default, the COEFRETARDO dialog replaces it and get_val_cr reads it.
Partial Public Class C3DCALC
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Element 0 holds the table name and each later element holds an {area, coefficient, 0} array.
    ''' Because it is declared As Object, all indexing into it is late-bound, and get_val_cr needs
    ''' at least one row after the name.
    ''' </summary>
    Dim LCOEFR As Object

    ''' <summary>
    ''' Coeficientes de retardo na forma do XData DREN_4_COEF_RETARDO: {nome, {área, coeficiente, 0},
    ''' ...}, por área crescente. O padrão é uma linha só: coeficiente 1 a partir da área 0.
    ''' </summary>
    Private Sub get_coef_retardo()
        ' With this single row at area 0, get_val_cr returns 1 for every area, negative ones
        ' included.
        LCOEFR = New Object() {"DREN_4_COEF_RETARDO", New Double() {0, 1, 0}}
    End Sub

    ''' <summary>
    ''' O coeficiente da última linha cuja área não passa da área dada; abaixo da primeira, o dela.
    ''' </summary>
    Private Function get_val_cr(ByVal area As Double) As Double
        ' Starting from the first row's coefficient means areas below the first threshold still
        ' get a value.
        get_val_cr = LCOEFR(1)(1)
        ' The loop scans every row without stopping and keeps overwriting the result, so the last
        ' row in list order whose area is at or below the given area wins. With rows {0,1},
        ' {10,0.8} and {50,0.6}, an area of 30 gives 0.8 and an area of exactly 50 gives 0.6.
        For i As Integer = 1 To UBound(LCOEFR)
            If LCOEFR(i)(0) <= area Then get_val_cr = LCOEFR(i)(1)
        Next
    End Function

    Private Sub ExportarPlanilhaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarPlanilhaToolStripMenuItem.Click
        Dim dialogoSalvar As New SaveFileDialog
        ' The suggested name appends the network name in parentheses to the drawing's full path
        ' and ends in .htm, although the filter and DefaultExt use html.
        dialogoSalvar.FileName = AcadApp.ActiveDocument.FullName + "(" + NET.Name + ").htm"
        dialogoSalvar.Filter = "Html File|*.html"
        dialogoSalvar.DefaultExt = "html"
        If dialogoSalvar.ShowDialog() = DialogResult.OK Then
            Dim PM As New MyProgressMeter
            ' The meter is first sized for the parameter rows and is sized again further down for
            ' the segment rows.
            PM.seta_params(DataGridView2.RowCount, H(66))

            ' FileMode.Create empties any existing file, so the seek to the end leaves writing at
            ' position 0. StreamWriter's default UTF-8 matches the declared charset.
            Dim FileStream As New System.IO.FileStream(dialogoSalvar.FileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
            Dim StreamWriter As New System.IO.StreamWriter(FileStream)
            StreamWriter.BaseStream.Seek(0, System.IO.SeekOrigin.End)
            StreamWriter.WriteLine("<html><meta content='text/html; charset=UTF-8' http-equiv='Content-Type'/><title>Rede = " + NET.Name + "</title>")
    
            ' The stylesheet is linked by an absolute file URL under PASTA, so the page shows its
            ' styling only where that file can be reached.
            StreamWriter.WriteLine("<link href='file://" + PASTA + "tabelas.css' rel='stylesheet' type='text/css'/>")
            StreamWriter.WriteLine("<body><h2>" + H(67) + " " + NET.Name + "</h2><hr>")

            '''''''''''''''''''''''IMPRIME CONSTANTES '''''''''''''''''''''''''''''''
            StreamWriter.WriteLine("<h3>" + H(66) + "</h3></br>")
            Dim valor
            ' The licence is checked once. Without it, only the first segment row is written and
            ' every quantity is shown as "demo".
            Dim licencia As Boolean = Verificar_Lic()

            For Each r As DataGridViewRow In DataGridView2.Rows
                ' Cancelling flushes and closes the file with whatever has been written so far and
                ' leaves the handler. PM.fim and the open-file prompt are skipped.
                If PM.count_and_cancel Then
                    StreamWriter.Close()
                    Exit Sub
                End If
                ' Only rows whose Tag passes valide_var are exported, which is the same filter
                ' used when saving parameters.
                If valide_var(CStr(r.Tag)) Then
                    ' For the N_EQ row, DI's tooltip text is written instead of the cell's value.
                    If r.HeaderCell.Value = "N_EQ" Then
                        valor = DI.ToolTipText
                    Else
                        valor = r.Cells("VALOR").FormattedValue
                    End If
                    StreamWriter.WriteLine("<strong>" & r.Cells("VARIAVEL").Value & " = " & valor & " " & r.Cells("UNIDADE").Value & "</strong></br>")
                End If
            Next

            '''''''''''''''''''''''IMPRIME INFORMAÇÕES TRECHO PONTO A PONTO'''''''''''''''''''''''''''''''
            StreamWriter.WriteLine("<hr><h3>" + H(68) + "</h3>")
            Dim str As String
            Dim str2 As String
            ' The first header is for the row-header segment name. The other headers cover visible
            ' columns only, and the same Visible test on the data cells keeps headers and cells
            ' aligned.
            str = "<table><tr><th>Trecho</th>"
            For Each dgc As DataGridViewColumn In DataGridView1.Columns
                If dgc.Visible Then
                    str &= "<th>" & dgc.HeaderText & "</th>"
                End If
            Next
            StreamWriter.WriteLine(str & "</tr>")
            Dim verde As Boolean = True
            PM.seta_params(DataGridView1.RowCount, H(68))

            For Each r As DataGridViewRow In DataGridView1.Rows
                If PM.count_and_cancel Then
                    StreamWriter.Close()
                    Exit Sub
                End If
                Try
                    ' Row colour flips before a row is written whenever LPOUT at that index is not
                    ' index + 1. With LPOUT = {1, 5, 3}, row 0 stays green, row 1 turns yellow (5
                    ' ≠ 2) and row 2 stays yellow (3 = 3). If the lookup throws, the colour is
                    ' left unchanged.
                    If LPOUT(r.Index) <> r.Index + 1 Then
                        verde = Not verde
                    End If
                Catch
                End Try
                If verde Then
                    str = "<tr class='verde'>"
                Else
                    str = "<tr class='amarelo'>"
                End If

                str &= "<td>" & r.HeaderCell.Value & "</td>"
                For Each dgc As DataGridViewCell In r.Cells
                    ' An empty cell becomes a non-breaking space so the table cell still renders.
                    If dgc.FormattedValue = "" Then
                        str2 = "&nbsp;"
                    Else
                        ' Only '>' is escaped in cell text.
                        str2 = CStr(dgc.FormattedValue).Replace(">", "&gt;")
                    End If
                    ' Cells with a red foreground in the grid are exported with the 'vermelho'
                    ' class.
                    If dgc.Style.ForeColor = Color.Red Then
                        str2 = "<td class='vermelho'>" & str2 & "</td>"
                    Else
                        str2 = "<td>" & str2 & "</td>"
                    End If
                    ' Markup is built for every cell, but it is appended only when the cell's
                    ' column is visible.
                    If DataGridView1.Columns(dgc.ColumnIndex).Visible Then
                        str &= str2
                    End If
                Next
                StreamWriter.WriteLine(str & "</tr>")
                ' When unlicensed, the loop ends after the first row, and the notice below
                ' explains the cut.
                If Not licencia Then
                    Exit For
                End If
            Next
            StreamWriter.WriteLine("</table>")

            If Not licencia Then
                StreamWriter.WriteLine("<p class='vermelho'>" + H(69) + "</p>")
            End If

            '''''''''''''''''''''''IMPRIME QUANTITATIVOS'''''''''''''''''''''''''''''''
            StreamWriter.WriteLine("<br/><hr/><br/><table>")
            ' S is a format template in which {0} is the section title, followed by header cells
            ' for name, quantity and unit. It is reused for the three quantity sections.
            Dim S As String = "<tr><th colspan=3>{0}</th></tr><tr><th>" + H(287) + "</th><th>" + H(286) + "</th><th>" + H(190) + "</th><tr>"
            StreamWriter.WriteLine(String.Format(S, H(10)))
            Dim L As LISTA
            ' Structure counts are formatted with N0 as whole units.
            For Each L In get_lista(LSTRUCTURE_TYPE, Nothing)
                StreamWriter.WriteLine("<tr>")
                StreamWriter.WriteLine("<td>" & L.NOME & "</td>")
                If licencia Then
                    StreamWriter.WriteLine("<td>" & L.QTD.ToString("N0") & "</td>")
                Else
                    StreamWriter.WriteLine("<td>demo</td>")
                End If
                StreamWriter.WriteLine("<td>und</td>")
                StreamWriter.WriteLine("</tr>")
            Next

            StreamWriter.WriteLine(String.Format(S, H(12)))
            ' Pipe totals come from LPIPE_TYPE with LTUBO and are written with N2 as metres.
            For Each L In get_lista(LPIPE_TYPE, LTUBO)
                StreamWriter.WriteLine("<tr>")
                StreamWriter.WriteLine("<td>" & L.NOME & "</td>")
                If licencia Then
                    StreamWriter.WriteLine("<td>" & L.QTD.ToString("N2") & "</td>")
                Else
                    StreamWriter.WriteLine("<td>demo</td>")
                End If
                StreamWriter.WriteLine("<td>m</td>")
                StreamWriter.WriteLine("</tr>")
            Next

            StreamWriter.WriteLine(String.Format(S, H(285)))
            ' RI and RV pair by index: each H(RI(i)) label goes with the volume RV(i).
            Dim RI() As Integer = {184, 183, 186, 185}
            Dim RV() As Double = {seman, semec, srmean, srmec}
            For i As Integer = 0 To 3
                StreamWriter.WriteLine("<tr><td>" + H(RI(i)) + "</td><td>")
                If licencia Then
                    StreamWriter.Write(RV(i).ToString("N2"))
                Else
                    StreamWriter.Write("demo")
                End If
                StreamWriter.WriteLine("</td><td>m³</td></tr>")
            Next

            StreamWriter.WriteLine("</table></body></html>")

            ' Closing the writer flushes the buffered text and releases the file before it is
            ' offered for opening.
            StreamWriter.Close()


            PM.fim()
            ' Any answer other than Cancel opens the saved file through Help.ShowHelp.
            If MsgBox(H(269), MsgBoxStyle.OkCancel) <> MsgBoxResult.Cancel Then
                System.Windows.Forms.Help.ShowHelp(Nothing, dialogoSalvar.FileName)
            End If
        End If
    End Sub

    Private Sub ResetarTCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetarTCToolStripMenuItem.Click
        PROCESSA_EVENTOS = False
        ' An undo snapshot of the DTCBL column is taken before every segment value in LTCBL is
        ' overwritten with the default TC.
        save_to_undo("DTCBL")
        For I As Integer = 0 To QTD
            LTCBL(I) = TC
        Next
        POPULA_TCBL()
        recalc_planilha()
    End Sub

    Private Sub ResetarOffsetTubotampaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetarOffsetTubotampaToolStripMenuItem.Click
        PROCESSA_EVENTOS = False
        save_to_undo("DOFFSET")
        For I As Integer = 0 To QTD + 1
            ' Only rows whose structure type is "CL" get the default offset; the other rows keep
            ' their own values. This loop runs to QTD + 1 because it is indexed by structure.
            If LSTRUCTURE_TYPE(I).TIPO = "CL" Then
                LOFFSET(I) = OFFSET
                ' The cell is rewritten and coloured, with negative offsets flagged through
                ' set_and_color.
                set_and_color(DataGridView1.Item("DOFFSET", I), LOFFSET(I), LOFFSET(I) < 0, 4)
            End If
        Next

        ' There is no recalculation here; the apply and reload buttons are enabled instead.
        botao_aplica.Enabled = True
        botao_recarregar.Enabled = True
        PROCESSA_EVENTOS = True
    End Sub

    Private Sub MostarInversõesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MostarInversõesToolStripMenuItem.Click
        PROCESSA_EVENTOS = False
        ' In the column under the mouse, cells with negative values are selected and every other
        ' cell is deselected, so the selection matches exactly the cells found. calcula_sliders
        ' then runs on that selection.
        For I As Integer = 0 To QTD
            With DataGridView1(MOUSECOLUMN, I)
                If .Value < 0 Then
                    .Selected = True
                Else
                    .Selected = False
                End If
            End With
        Next
        calcula_sliders()
        PROCESSA_EVENTOS = True
    End Sub

    Private Sub ResetarCoefCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetarCoefCToolStripMenuItem.Click
        PROCESSA_EVENTOS = False
        save_to_undo("DC")

        For I As Integer = 0 To QTD
            LC(I) = COEF_C
        Next

        POPULA_C()
        POPULA_CXA()

        recalc_planilha()
    End Sub

    Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
        MsgBox("C3DRENESG1")
    End Sub

    Private Sub MostrarMaiorQueVmáxToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MostrarMaiorQueVmáxToolStripMenuItem.Click
        PROCESSA_EVENTOS = False
        For I As Integer = 0 To QTD
            With DataGridView1(MOUSECOLUMN, I)
                ' The test is strict, so a cell exactly at VMAX is not selected.
                If .Value > VMAX Then
                    .Selected = True
                Else
                    .Selected = False
                End If
            End With
        Next

        PROCESSA_EVENTOS = True
        calcula_sliders()
    End Sub

    Private Sub MostrarMenorQueVmínToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MostrarMenorQueVmínToolStripMenuItem.Click
        PROCESSA_EVENTOS = False
        For I As Integer = 0 To QTD
            With DataGridView1(MOUSECOLUMN, I)
                ' The test is strict, so a cell exactly at VMIN is not selected.
                If .Value < VMIN Then
                    .Selected = True
                Else
                    .Selected = False
                End If
            End With
        Next
        calcula_sliders()
        PROCESSA_EVENTOS = True
    End Sub


    Private Sub AjudaToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AjudaToolStripMenuItem1.Click
        Help.ShowHelp(DataGridView1, HelpProvider1.HelpNamespace, "./opercao.html")
    End Sub

    Private Sub DefinirTodosComoEsteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefinirTodosComoEsteToolStripMenuItem.Click
        ' The clicked cell's value is copied to every row, in a way chosen by the column under the
        ' mouse. Columns not listed are ignored.
        Dim valorCelula = DataGridView1.Item(MOUSECOLUMN, MOUSEROW).Value
        Dim I As Integer

        Select Case MOUSECOLUMN
            Case "DPMSURF"
                PROCESSA_EVENTOS = False
                save_to_undo(MOUSECOLUMN)
                ' This column is indexed by structure, so it runs to QTD + 1 and updates both the
                ' model and the cell.
                For I = 0 To QTD + 1
                    define_pvm_surf(I, valorCelula)
                    DataGridView1.Item("DPMSURF", I).Value = valorCelula
                Next
                recalc_planilha()

            Case "DDN"
                PROCESSA_EVENTOS = False
                save_to_undo("LTB")
                ' Every segment takes the clicked row's pipe type. set_dn_datasource is called
                ' only for rows whose PF differs from the new type.
                Dim ltipo As PFSF = LPIPE_TYPE(MOUSEROW)
                For I = 0 To QTD
                    If LPIPE_TYPE(I).PF <> ltipo.PF Then
                        LPIPE_TYPE(I) = ltipo
                        set_dn_datasource(I)
                    Else
                        LPIPE_TYPE(I) = ltipo
                    End If
                Next
                recalc_planilha()

            Case "DTRSURF"
                ' Rows past QTD have no segment, so a click there changes nothing.
                If MOUSEROW > QTD Then Exit Sub
                PROCESSA_EVENTOS = False
                save_to_undo(MOUSECOLUMN)
                For I = 0 To QTD
                    define_tr_surface(I, valorCelula)
                    DataGridView1.Item("DTRSURF", I).Value = valorCelula
                Next
                recalc_planilha()

            Case "DCOEF"
                If MOUSEROW > QTD Then Exit Sub
                PROCESSA_EVENTOS = False
                save_to_undo(MOUSECOLUMN)
                For I = 0 To QTD
                    ' Every LCOEF entry takes the cell value. The coefficient column and then the
                    ' EXTFIC column are repopulated from it.
                    LCOEF(I) = valorCelula
                Next
                POPULA_COEF()
                POPULA_EXTFIC()
                recalc_planilha()

            Case "DCINI"
                If MOUSEROW > QTD Then Exit Sub
                PROCESSA_EVENTOS = False
                save_to_undo(MOUSECOLUMN)
                For I = 0 To QTD
                    ' LCINI is filled with the value, then the CINI and SCINI columns are
                    ' repopulated.
                    LCINI(I) = valorCelula
                Next
                POPULA_CINI()
                POPULA_SCINI()
                recalc_planilha()

            Case "DPRFM"
                PROCESSA_EVENTOS = False
                ' One undo entry covers both DCFM and DCD. troca_cota is called with True for each
                ' index up to QTD + 1.
                save_to_undo("DCFM,DCD")
                For I = 0 To QTD + 1
                    troca_cota(CDbl(valorCelula), True, I)
                Next
                recalc_planilha()

            Case "DPRFJ"
                PROCESSA_EVENTOS = False
                ' This case uses the same undo keys as DPRFM, but calls troca_cota with False and
                ' stops at QTD.
                save_to_undo("DCFM,DCD")
                For I = 0 To QTD
                    troca_cota(CDbl(valorCelula), False, I)
                Next
                recalc_planilha()

        End Select

    End Sub

    Private Sub CalcularPopulaçãoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularPopulaçãoToolStripMenuItem.Click
        Dim NPOP As New calc_pop

        ' The computed population is written into the PFIM row only when the dialog returns OK,
        ' and the dialog is disposed either way.
        If NPOP.ShowDialog() = Windows.Forms.DialogResult.OK Then
            For Each r As DataGridViewRow In DataGridView2.Rows
                If r.HeaderCell.Value = "PFIM" Then
                    r.Cells("VALOR").Value = NPOP.get_pop()
                End If
            Next r
        End If

        NPOP.Dispose()
    End Sub

    Private Sub LerEquaçõesDeChuvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LerEquaçõesDeChuvaToolStripMenuItem.Click
        PROCESSA_EVENTOS = False
        read_eqs()
        PROCESSA_EVENTOS = True
    End Sub

    Private Sub SalvarParametrosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvarParametrosToolStripMenuItem.Click
        For Each r As DataGridViewRow In DataGridView2.Rows
            ' Rows are filtered by valide_var in the same way as in the HTML export.
            If valide_var(CStr(r.Tag)) Then
                With r.Cells("VALOR")
                    ' Mode 1 stores values under "DREN"; every other mode stores them under "RALROVO".
                    ' Each value is keyed by its row header.
                    If CURRENT_CALC_MODE = 1 Then 'verifica se é norma do DREN ou RALROVO
                        WPPS("DREN", CStr(r.HeaderCell.Value), CStr(.Value))
                    Else
                        WPPS("RALROVO", CStr(r.HeaderCell.Value), CStr(.Value))
                    End If
                End With
            End If
        Next
    End Sub

    Private Sub RelerParâmetrosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RelerParâmetrosToolStripMenuItem1.Click
        PROCESSA_EVENTOS = False
        ' Every global parameter that reseta_variaveis may change is snapshotted for undo before
        ' the reset.
        save_to_undo("N_EQ, COEF_C, CTR, PINI, PFIM, GAMA, K1, K2, TINF, TTRAT, QMIN, TC, TR, DECLMIN, g, VMAX, Q, VMIN, LAMMAX, DEGMAX, COBRIMENTO, PRFMAX, ALT_ESC_MAN, OFFSET")
        reseta_variaveis()
        ' Rain equations are reread only in calculation mode 1, before the parameter grid is
        ' refilled.
        If CURRENT_CALC_MODE = 1 Then
            read_eqs()
        End If
        popula_variaveis()
        recalc_planilha()
    End Sub

    Private Sub EditarCoeficienteDeRetardoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditarCoeficienteDeRetardoToolStripMenuItem.Click
        ' The guard skips the click while another edit has events suppressed. LCOEFR is replaced,
        ' and the grid recalculated, only when the dialog returns OK.
        If PROCESSA_EVENTOS Then
            PROCESSA_EVENTOS = False
            Dim CR As New COEFRETARDO(LCOEFR)
            If CR.ShowDialog() = Windows.Forms.DialogResult.OK Then
                save_to_undo("LCOEFR")
                LCOEFR = CR.GET_LCOEFR_EDIT()
                POPULA_C_RET()
                recalc_planilha()
            End If
            CR.Dispose()
            PROCESSA_EVENTOS = True
        End If
    End Sub

    Private Sub CalcularToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripMenuItem1.Click
        Dim NCALCTC As New CALCTC
        If NCALCTC.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The TC computed by the dialog is written to the DTCBL cell of the row under the
            ' mouse.
            DataGridView1("DTCBL", MOUSEROW).Value = NCALCTC.TC
        End If
        NCALCTC.Dispose()
    End Sub
End Class
