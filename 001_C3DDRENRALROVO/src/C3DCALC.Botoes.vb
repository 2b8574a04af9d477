Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD
Imports acApp = Autodesk.AutoCAD.ApplicationServices.Application
Imports System.Collections.ObjectModel
Imports System.Math


Partial Public Class C3DCALC
    Inherits System.Windows.Forms.Form



    Public Structure exportline
        Public dn As Integer
        Public gid As String
        Public ext As Double
        Public tipo As String
    End Structure

    ''' <summary>
    ''' Sets each selected row's upstream invert to its DCTM ground elevation minus the slider
    ''' depth, using troca_cota with montante True. troca_cota also updates the incoming pipes.
    ''' </summary>
    Private Sub slider_cfm_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs) Handles slider_cfm.Scroll


        ' Only every other Scroll event applies the change, because DOSCROLL flips on each event,
        ' whether or not it was processed.
        If Me.DOSCROLL And Me.PROCESSA_EVENTOS Then

            ' Cleared before editing rows so handlers guarded by PROCESSA_EVENTOS ignore the
            ' events these edits raise.
            Me.PROCESSA_EVENTOS = False
            ' One undo snapshot of both columns before the loop, so all selected rows revert
            ' together.
            Me.save_to_undo("DCFM,DCD")

            For Each ROW As DataGridViewRow In Me.DataGridView1.SelectedRows
                ' The slider works in hundredths, e.g. 250 gives 2.5.
                Me.troca_cota(slider_cfm.Value / 100, True, ROW.Index)
            Next
            ' The sheet is recalculated once, after all selected rows have changed, rather than
            ' once per row.
            Me.recalc_planilha()
        End If
        Me.DOSCROLL = Not (Me.DOSCROLL)


    End Sub

    ''' <summary>
    ''' Each keystroke that yields a positive number sets the shared PREVIEW_EXAGERO and redraws the
    ''' profile, so the preview follows the text as it is typed.
    ''' </summary>
    Private Sub BOX_EXAGERO_TextChanged(sender As System.Object, e As System.EventArgs) Handles BOX_EXAGERO.TextChanged

        ' Text set by code while PROCESSA_EVENTOS is False does not trigger a redraw.
        If Me.PROCESSA_EVENTOS Then
            Try
                ' CDbl throws on empty or non-numeric text while typing; the error is swallowed,
                ' and zero or negative values keep the previous exaggeration.
                Dim valor As Double = CDbl(Me.BOX_EXAGERO.Text)
                If valor > 0 Then
                    C3DRENESG.PREVIEW_EXAGERO = valor
                    Me.desenha_perfil()
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' The profile is redrawn after the colour dialog closes, whatever result the dialog returns.
    ''' </summary>
    Private Sub EscolherToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EscolherToolStripMenuItem.Click

        Dim NCOR As New CORES
        NCOR.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        NCOR.Dispose()
        Me.desenha_perfil()
    End Sub

    ''' <summary>
    ''' Gathers pipe and structure lists through C3DRENESG.get_lista. It passes them, the semec,
    ''' seman, srmec and srmean values and the window title to the modal RESUMO dialog.
    ''' </summary>
    Private Sub BT_RESUMO_Click(sender As System.Object, e As System.EventArgs) Handles BT_RESUMO.Click
        Dim PTUBO As Collection = C3DRENESG.get_lista(C3DRENESG.LPIPE_TYPE, LTUBO)
        Dim PSTRUT As Collection = C3DRENESG.get_lista(C3DRENESG.LSTRUCTURE_TYPE, Nothing)


        ' Passes True unless ClipboardCopyMode is Disable.
        Dim NRESUMO As New RESUMO(PSTRUT, PTUBO, Me.semec, Me.seman, Me.srmec, Me.srmean, DataGridViewClipboardCopyMode.Disable <> Me.DataGridView1.ClipboardCopyMode, Me.Text)

        NRESUMO.ShowDialog()
        NRESUMO.Dispose()


    End Sub

#Region "Botões e menus da planilha"

    ''' <summary>
    ''' Both the undo and redo buttons use this handler, and the sender decides which list is the
    ''' source.
    ''' </summary>
    Private Sub BOTAO_DESFAZER_Click(sender As System.Object, e As System.EventArgs) Handles BOTAO_DESFAZER.Click, BOTAO_REFAZER.Click
        ' O último instantâneo de uma lista volta à planilha; o que ele substitui vai para a outra.
        Dim DE, PARA As Collection
        If sender Is BOTAO_DESFAZER Then DE = UNDOLIST : PARA = REDOLIST Else DE = REDOLIST : PARA = UNDOLIST
        ' Collection indexes start at 1, so DE(DE.Count) is the newest snapshot. The source list
        ' must not be empty, since index 0 is out of range.
        Dim L = DE(DE.Count)
        DE.Remove(DE.Count)
        ' The value returned by do_undo_redo goes to the opposite list, so undoing and redoing can
        ' alternate.
        PARA.Add(do_undo_redo(L))
        enable_undo_redo()
        recalc_planilha()
    End Sub

    ''' <summary>
    ''' The undo entry is saved before RENUM is set, so the renumbering can be reverted. While RENUM
    ''' is True, get_pv_name builds names from the row index plus the start number.
    ''' </summary>
    Private Sub BT_NUMERA_Click(sender As System.Object, e As System.EventArgs) Handles BT_NUMERA.Click, NumerarARedeToolStripMenuItem1.Click
        ' A rede é renumerada ao aplicar.
        save_to_undo("RENUM")
        RENUM = True
        reescreve_nomes_tabela()
    End Sub

    Private Sub VerTodasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VerTodasToolStripMenuItem.Click
        marcar_todas(True)
    End Sub

    Private Sub DesmarcarTodasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DesmarcarTodasToolStripMenuItem.Click
        marcar_todas(False)
    End Sub

    ''' <summary>
    ''' The chooser gets COLLSOFF, the same hidden-column list that mostra_colunas skips. The column
    ''' state is saved once the dialog closes.
    ''' </summary>
    Private Sub EscolherToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles EscolherToolStripMenuItem1.Click
        Dim NCOL As New Colunas(DataGridView1, COLLSOFF)
        NCOL.ShowDialog()
        salva_estado_colunas()
    End Sub

    ''' <summary>
    ''' Only the current mode's column string is written to the settings: DREN_COLS in drainage mode
    ''' 1, RALROVO_COLS otherwise.
    ''' </summary>
    Private Sub SalvarEstadoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SalvarEstadoToolStripMenuItem.Click
        salva_estado_colunas()
        If CURRENT_CALC_MODE = 1 Then
            WPPS("PLAN", "DREN_COLS", DREN_COLS)
        Else
            WPPS("PLAN", "RALROVO_COLS", RALROVO_COLS)
        End If
    End Sub

    ''' <summary>
    ''' The equation changes only when the dialog returns OK and escolhido is not -1. Events are
    ''' suspended and an undo entry is saved before N_EQ changes.
    ''' </summary>
    Private Sub EscolherEquaçãoDeChuvaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EscolherEquaçãoDeChuvaToolStripMenuItem.Click
        Dim NEQ As New EQ_CHUVA(DT_EQ)
        If NEQ.ShowDialog() = Windows.Forms.DialogResult.OK And NEQ.escolhido <> -1 Then
            PROCESSA_EVENTOS = False
            save_to_undo("N_EQ")
            seta_var("N_EQ", NEQ.escolhido)
            popula_variaveis()
            recalc_planilha()
        End If
    End Sub

    ''' <summary>
    ''' Options are reapplied and written to the settings whatever the dialog returns, and then the
    ''' sheet is recalculated.
    ''' </summary>
    Private Sub MN_OPCOES_Click(sender As System.Object, e As System.EventArgs) Handles MN_OPCOES.Click
        Dim NOP As New OPCOES
        NOP.ShowDialog()
        PROCESSA_EVENTOS = False
        set_options()
        WPPS("PLAN", "CURRLANG", CURRLANG)
        WPPS("OPCOES", "QTDERROS", QTDERROS)
        WPPS("OPCOES", "CORRIGEDPROF", CORRIGEDPROF)
        WPPS("OPCOES", "ALINHAGERATRIZ", ALINHAGERATRIZ)
        WPPS("OPCOES", "AUTOCORRIGEDECL", AUTOCORRIGEDECL)
        recalc_planilha()
    End Sub

    ''' <summary>
    ''' One handler serves three menu items, and each click flips only its own flag. set_options
    ''' then shows the label that matches each flag's new state.
    ''' </summary>
    Private Sub OP_AUTOCORRIGE_Click(sender As System.Object, e As System.EventArgs) Handles OP_AUTOCORRIGE.Click, OP_AUTODN.Click, OP_GERATRIZ.Click
        PROCESSA_EVENTOS = False
        If sender Is OP_AUTOCORRIGE Then AUTOCORRIGEDECL = Not AUTOCORRIGEDECL
        If sender Is OP_AUTODN Then CORRIGEDPROF = Not CORRIGEDPROF
        If sender Is OP_GERATRIZ Then ALINHAGERATRIZ = Not ALINHAGERATRIZ
        set_options()
        recalc_planilha()
    End Sub

    Private Sub EliminarInversõesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EliminarInversõesToolStripMenuItem.Click
        PROCESSA_EVENTOS = False
        save_to_undo("DCFM,DCD")
        ' Como em auto_corrigedecl: a cota de jusante que dá a declividade mínima.
        For i = 0 To QTD
            get_lin_values(i)
            ' For example, cfm 100.0, DECLMIN 0.005 and ext 40 give 99.799. The extra 0.001 puts
            ' the slope just past the minimum.
            If inc < 0 Then define_cota_jusante(i, cfm - (DECLMIN) * ext - 0.001)
        Next
        recalc_planilha()
    End Sub

    Private Sub EsconderIníciosDeTrechoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EsconderIníciosDeTrechoToolStripMenuItem.Click
        ' Uma linha oculta não pode ter a célula atual.
        DataGridView1.CurrentCell = Nothing
        ' A row whose LPIN entry is Nothing has no incoming pipe, so only rows that begin a run
        ' are hidden.
        For i = 0 To QTD
            If LPIN(i) Is Nothing Then DataGridView1.Rows(i).Visible = False
        Next
        colore_visible()
    End Sub

    Private Sub MostrarTudoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MostrarTudoToolStripMenuItem.Click
        ' Every row is shown again, including rows hidden by the previous menu item.
        For Each R As DataGridViewRow In DataGridView1.Rows
            R.Visible = True
        Next
        colore_visible()
    End Sub

    Private Sub SalvarDwgToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SalvarDwgToolStripMenuItem.Click
        AcadApp.ActiveDocument.Save()
    End Sub

    Private Sub botao_minimiza_Click(sender As System.Object, e As System.EventArgs) Handles botao_minimiza.Click
        WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' With events off, the sheet is read again through get_planilha before it is recalculated.
    ''' </summary>
    Private Sub botao_recarregar_Click(sender As System.Object, e As System.EventArgs) Handles botao_recarregar.Click
        PROCESSA_EVENTOS = False
        get_planilha()
        recalc_planilha()
    End Sub

    Private Sub botao_zoom_Click(sender As System.Object, e As System.EventArgs) Handles botao_zoom.Click
        zomm_to()
    End Sub

    ''' <summary>
    ''' A relative scale of 2 doubles the view magnification. botao_zoommenos uses 0.5 to halve it.
    ''' </summary>
    Private Sub botao_zoomais_Click(sender As System.Object, e As System.EventArgs) Handles botao_zoomais.Click
        AcadApp.ZoomScaled(2, Autodesk.AutoCAD.Interop.Common.AcZoomScaleType.acZoomScaledRelative)
    End Sub

    Private Sub botao_zoommenos_Click(sender As System.Object, e As System.EventArgs) Handles botao_zoommenos.Click
        AcadApp.ZoomScaled(0.5, Autodesk.AutoCAD.Interop.Common.AcZoomScaleType.acZoomScaledRelative)
    End Sub

#End Region

End Class
