' Registers an AutoCAD command that opens this form to calculate the pipe network of a part chosen
' through get_calc_type, in one of two calculation modes. Network parameters stored as extended
' data on NET are copied into shared fields, and then mode-specific menus, the title and a
' hidden-column list are set. The grid is then built, populated and recalculated. The row of the
' chosen part is scrolled to and selected before the form is shown modally. valide_var checks a
' single-letter tag against the current mode.
Imports Autodesk.AECC.Interop.Land
Imports Autodesk.AECC.Interop.UiLand
Imports Autodesk.AECC.Interop.Pipe
Imports Autodesk.AECC.Interop.UiPipe
Imports System.Threading.Thread
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Colors
Partial Class C3DCALC
    Inherits System.Windows.Forms.Form

#Region "Command Method"

    <CommandMethod("C3DCalc")>
    Public Sub C3DCalc()
        Dim parte As IAeccPipeNetworkPart
        Dim st As AeccStructure = get_calc_type(parte)

        ' The form is set up and shown only when get_calc_type returns a structure; otherwise the
        ' command ends silently.
        If st Is Nothing = False Then
            CB_PARTLIST.Text = PARTLIST.Name
            PROCESSA_EVENTOS = False
            NOMETEMPLATE = GPPS(INIFILE, "PLAN", "NOME", "[DESC][NET]-[NOME]")
            set_SharedContentPath()
            catalog_path.Text = SharedContentPath
            get_network_xdata()
            LTUBO = get_calc_list(st)
            get_surface_data_source()

            If CURRENT_CALC_MODE = 1 Then
                ' If the stored N_EQ is not a key of DT_EQ, the ID of the first row is used
                ' instead, so DT_EQ needs at least one row.
                If DT_EQ.Rows.Contains(N_EQ) = False Then N_EQ = DT_EQ.Rows(0).Item("ID")
                DrenagemToolStripMenuItem1.Available = True
                EsgotoToolStripMenuItem1.Available = False
                Me.Text = String.Format("C3DRENESG - " & H(32), NET.Name)
                ' The column names are space-separated and padded with a space at each end.
                COLLSOFF = " DTT DCINI DSCINI DLI DQI DQF DVI DVF DSEXT DEXTFIC DSEXTFIC DCOEF DVC "
                tootip_eq()
            Else
                DrenagemToolStripMenuItem1.Available = False
                EsgotoToolStripMenuItem1.Available = True
                Me.Text = String.Format("C3DRENESG - " & H(33), NET.Name)
                COLLSOFF = " DCXA DSCXA DSAREAREAL DAREA DTM DTP DI DC DTCBL DQESC DQCAP DVREAL DVSP DCOEFR DOFFSET "
            End If

            start_planilha()
            get_planilha()
            popula_variaveis()

            If Verificar_Lic() = True Then
                DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            Else
                DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.Disable
            End If

            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Maximum = QTD + 1
            mostra_colunas()
            ' Undo and redo histories start empty each time the command opens the form.
            UNDOLIST = New Microsoft.VisualBasic.Collection
            REDOLIST = New Microsoft.VisualBasic.Collection
            RENUM = False
            enable_undo_redo()
            recalc_planilha()

            ' A structure has no row of its own. Its outgoing pipe is used when get_pipe_out
            ' returns 1; otherwise the last entry, LTUBO(QTD), is used.
            If parte.ObjectName = "AeccDbStructure" Then
                Dim pv = CType(parte, AeccStructure)
                Dim tube As AeccPipe
                If get_pipe_out(pv, tube) = 1 Then
                    parte = tube
                Else
                    parte = LTUBO(QTD)
                End If
            End If

            ' The position in LTUBO is used directly as the grid row index, so rows follow the
            ' order of LTUBO.
            Dim ind As Integer = Array.IndexOf(LTUBO, parte)
            DataGridView1.FirstDisplayedScrollingRowIndex = ind

            ' Existing selections are cleared so that only the chosen part's row ends up selected.
            For Each lrow As DataGridViewRow In DataGridView1.Rows
                lrow.Selected = False
            Next

            DataGridView1.Rows(ind).Selected = True
            botao_aplica.Enabled = AUTOCORRIGEDECL
            botao_recarregar.Enabled = AUTOCORRIGEDECL
            set_options()
            Me.ShowDialog()
        End If
    End Sub

#End Region

#Region "PEGA_REDE_XDATA"

    Private Sub get_network_xdata()
        Dim data As Object()
        Dim type As Short()

        Try
            ' DREN_4 is read in both modes. Values are taken by position, and positions 0 and 4
            ' are not used.
            NET.GetXData("DREN_4", type, data)

            If CURRENT_CALC_MODE = 1 Then
                COEF_C = data(1)
                TR = data(2)
                TC = data(3)
                VMAX = data(5)
                VMIN = data(6)
                LAMMAX = data(7)
                DEGMAX = data(8)
                COBRIMENTO = data(9)
                ALT_ESC_MAN = data(10)
                PRFMAX = data(11)
                N_EQ = data(12)
                OFFSET = data(13)
                DECLMIN = data(14)
                ' When the network has no retardation-coefficient xdata, type stays Nothing and
                ' the coefficients come from get_coef_retardo.
                NET.GetXData("DREN_4_COEF_RETARDO", type, LCOEFR)

                If type Is Nothing = True Then
                    Call get_coef_retardo()
                End If

            Else
                ' RALROVO_4 replaces the data read above. Positions 0 and 13 are not used.
                NET.GetXData("RALROVO_4", type, data)
                CTR = data(1)
                Q = data(2)
                PINI = data(3)
                PFIM = data(4)
                TINF = data(5)
                K1 = data(6)
                K2 = data(7)
                GAMA = data(8)
                ALT_ESC_MAN = data(9)
                PRFMAX = data(10)
                QMIN = data(11)
                HMINPV = data(12)
                COBRIMENTO = data(14)
                LAMMAX = data(15)
                VMAX = data(16)
                TTRAT = data(17)
                OFFSET = data(18)
                DEGMAX = data(19)
                DECLMIN = data(20)
                g = data(21)
            End If

        Catch
            reseta_variaveis()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' In VB, And binds tighter than Or. "A" is valid in both modes, "D" only in mode 1 and "E"
    ''' only in mode 2, so mode 2 with "D" gives False.
    ''' </summary>
    Private Function valide_var(ByVal t As String) As Boolean
        Return CURRENT_CALC_MODE = 1 And (t = "D" Or t = "A") Or CURRENT_CALC_MODE = 2 And (t = "E" Or t = "A")
    End Function

End Class
