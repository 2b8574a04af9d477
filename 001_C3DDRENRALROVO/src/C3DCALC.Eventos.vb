' Event handlers for a Windows Forms editor that edits a Civil 3D pipe network as a grid. Row i of
' DataGridView1 and index i of the parallel lists (LTUBO, LPIPE_TYPE, LSTRUCTURE_TYPE, LC, LOFFSET
' and others) describe the same pipe and its start structure, and index QTD+1 is the structure at
' the end of the last pipe. Grid edits save an undo snapshot, write into those lists and then call
' recalc_planilha, while botao_aplica writes the list state back into the drawing.
' PROCESSA_EVENTOS is cleared before cells are changed in code so that the handlers' own edits do
' not fire them again.
Imports Autodesk.AECC.Interop.Land
Imports Autodesk.AECC.Interop.Pipe
Imports Autodesk.AECC.Interop.UiLand
Imports System.IO.Compression
Imports System.Runtime.CompilerServices
Imports System.Security.Permissions
Imports C3D_DREN_RALROVO.C3DRENESG
Partial Public Class C3DCALC
	Inherits System.Windows.Forms.Form


	Private Sub BTSUBSTPV_Click(sender As Object, e As EventArgs) Handles BTSUBSTPV.Click
		' The dialog lists structure parts; the chosen node's Parent.Tag is the part family index
		' and its own Tag is the size filter index.
		Dim dialogo As New SUBSTPV(AeccPipeNetworkDomain.aeccStructureDomain, PARTLIST)
		If dialogo.ShowDialog = Windows.Forms.DialogResult.OK Then
			PROCESSA_EVENTOS = False
			save_to_undo("LPV")
			' A single novo_tipo is built once and then assigned to each selected row.
			Dim novo_tipo As New PFSF
			novo_tipo.PF = CType(dialogo.ESCOLHIDO.Parent.Tag, Integer)
			novo_tipo.SF = CType(dialogo.ESCOLHIDO.Tag, Integer)
			novo_tipo.TIPO = GET_GID_PROP(PARTLIST.Item(novo_tipo.PF).Guid, "TIPO")
			For Each linha As DataGridViewRow In DataGridView1.SelectedRows
				' The grid row index is used directly as the list index, so the grid rows must
				' stay in the same order as the lists.
				LSTRUCTURE_TYPE(linha.Index) = novo_tipo
			Next
			reescreve_nomes_tabela()
			POPULA_OFFSET()
			recalc_planilha()
		End If
	End Sub


	Private Sub BTSUBSTTB_Click(sender As Object, e As EventArgs) Handles BTSUBSTTB.Click
		Dim dialogo As New SUBSTPV(AeccPipeNetworkDomain.aeccPipeDomain, PARTLIST)
		If dialogo.ShowDialog = Windows.Forms.DialogResult.OK Then
			PROCESSA_EVENTOS = False
			save_to_undo("LTB")
			Dim pf As Integer, sf As Integer
			pf = CType(dialogo.ESCOLHIDO.Parent.Tag, Integer)
			sf = CType(dialogo.ESCOLHIDO.Tag, Integer)
			Dim tipo As String
			tipo = GET_GID_PROP(PARTLIST.Item(pf).Guid, "TIPO")
			For Each linha As DataGridViewRow In DataGridView1.SelectedRows
				LPIPE_TYPE(linha.Index).PF = pf
				LPIPE_TYPE(linha.Index).SF = sf
				LPIPE_TYPE(linha.Index).TIPO = tipo
				' The size data source is reset before TROCA_DNS, because the sizes on offer
				' depend on the newly chosen family.
				set_dn_datasource(linha.Index)
				TROCA_DNS(linha.Index)
			Next
			recalc_planilha()
		End If
	End Sub
	''' <summary>
	''' Works in two passes: first swap every pipe and structure to its chosen family and size, then
	''' set elevations, part data and surfaces on the new objects.
	''' </summary>
	Private Sub botao_aplica_Click(sender As Object, e As EventArgs) Handles botao_aplica.Click
		botao_aplica.Enabled = False
		botao_recarregar.Enabled = False

		Dim part_name As String
		Dim cota_pv_jus As Double
		Dim pipe_s As AeccStructure
		If Verificar_Lic() = False Then Exit Sub
		set_network_xdata()

		' Both loops run QTD+2 times: i from 0 to QTD are pipes with their start structures, and i
		' = QTD+1 is only the end structure of the last pipe.
		ToolStripProgressBar1.Maximum = QTD + 1
		For i = 0 To QTD + 1
			If i <= QTD Then
				part_name = PARTLIST.Item(LPIPE_TYPE(i).PF).Guid
				Dim sf As Autodesk.AECC.Interop.Pipe.AeccPartSizeFilter = PARTLIST.Item(LPIPE_TYPE(i).PF).SizeFilters.Item(LPIPE_TYPE(i).SF)
				' subst_tb returns the replacing pipe, which is stored back into LTUBO so the
				' second pass and later structure lookups work on the new object.
				LTUBO(i) = subst_tb(LTUBO(i), part_name, NET, sf)
				pipe_s = LTUBO(i).StartStructure
			Else
				pipe_s = LTUBO(i - 1).EndStructure
			End If
			'PV
			part_name = PARTLIST.Item(LSTRUCTURE_TYPE(i).PF).Guid
			Dim sf2 = PARTLIST.Item(LSTRUCTURE_TYPE(i).PF).SizeFilters.Item(LSTRUCTURE_TYPE(i).SF)
			pipe_s = subst_pv(pipe_s, part_name, NET, sf2)
		Next
		'****************************
		'LOOP DOS TUBOS + COTAS nas PVs
		'****************************
		For i = 0 To QTD + 1
			' Loads row i into the shared fields ctm, cfm, cd, dn, wtk and nman that the code
			' below reads.
			get_lin_values(i)
			'********************************
			'COMPUTAR COTAS NA LINHA 
			'********************************
			Dim cota_ls_mont As Double = ctm
			Dim cota_ls_jus As Double = cfm
			cota_pv_jus = cota_ls_jus
			If i <= QTD Then
				Dim p As Autodesk.AECC.Interop.Pipe.AeccPipe = LTUBO(i)

				pipe_s = p.StartStructure
				' Pipe ends are placed at their centreline, half a diameter above the invert; for
				' example cfm 100.00 with dn 0.60 gives a start Z of 100.30.
				CType(p.StartPoint, IAeccPoint3d).Z = cfm + dn / 2
				CType(p.EndPoint, IAeccPoint3d).Z = cd + dn / 2
				'PUT IT BACK TO USER MODE
				p.FlowDirectionMethod = 1

				'COTA PV JUS cfm + DN + WTK ou zjus + prop_geo
				cota_pv_jus = cfm + dn + wtk
				set_param_si(LTUBO(i), "nManning", nman)

				set_param_si(LTUBO(i), "Deg", DataGridView1.Item("DDEG", i).Value)
				If LTRSURF(i) = "" Then
					p.Surface = Nothing
				Else
					p.Surface = LandApp.ActiveDocument.Surfaces(LTRSURF(i))
				End If


				' In mode 2 the flow comes from DQF in l/s together with the row coefficient;
				' otherwise it comes from DQESC in m³/s. The unit label is set to match the
				' source.
				If CURRENT_CALC_MODE = 2 Then
					set_param_si(LTUBO(i), "Coef", LCOEF(i))
					set_param_si(LTUBO(i), "Qesc", DataGridView1.Rows(i).Cells("DQF").Value)

					LTUBO(i).PartDataRecord.Find("Qesc").Units = "l/s"
				Else
					set_param_si(LTUBO(i), "Qesc", DataGridView1.Rows(i).Cells("DQESC").Value)
					LTUBO(i).PartDataRecord.Find("Qesc").Units = "m³/s"
				End If

				set_param_si(LTUBO(i), "Lamina", DataGridView1.Item("DLF", i).Value)
				LTUBO(i).Update()
				' Any gap above 0.0001 between the drawing slope and the grid slope is only
				' logged, and the loop goes on.
				If Math.Abs(p.Slope - DataGridView1.Item("DINCTB", i).Value) > 0.0001 Then
					logme("ERRO " & p.Name & " SLOPE = " & p.Slope & " INCTB=" & DataGridView1.Item("DINCTB", i).Value)
				End If
				p = Nothing

			Else
				pipe_s = LTUBO(i - 1).EndStructure
			End If
			'***************************************
			' ESTRUTURA (PV)
			'****************************
			Dim pipe_str As AeccStructure = pipe_s
			' CoefC, CoefTC and CIni exist only for structures that start a pipe, so the final
			' structure is skipped.
			If i <= QTD Then
				If CURRENT_CALC_MODE = 1 Then
					set_param_si(pipe_s, "CoefC", LC(i))
					set_param_si(pipe_s, "CoefTC", LTCBL(i))
				Else
					'NO MODO DE COTA INICIAL AS PVs NAO TEM COTAS FIXAS
					set_param_si(pipe_s, "CIni", LCINI(i))
				End If

			End If

			' For CL the rim must clear every incoming pipe (cd + wtk + dn) and then adds the
			' offset and SSTh, default 0.15; an incoming pipe topping at 100.90 with offset 0.10
			' gives a rim of 101.15.
			If LSTRUCTURE_TYPE(i).TIPO = "CL" Then
				'add prop geo na cota de projeto da calha
				'se for calha laterar (ALGORITMO LONGE DE SER PERFEITO: ASSUME CALHA COM 1 TUBO(CV) E 1 (CP))
				If LPIN(i) IsNot Nothing Then
					For Each ii As Integer In LPIN(i)
						get_lin_values(ii)
						cota_pv_jus = Math.Max(cota_pv_jus, cd + wtk + dn)
					Next
				End If
				cota_pv_jus = cota_pv_jus + LOFFSET(i) + get_param_SI(pipe_s, "SSTh", 0.15)
				set_param_si(pipe_s, "TbTp", LOFFSET(i))
			ElseIf LSTRUCTURE_TYPE(i).TIPO = "ALA" Or LSTRUCTURE_TYPE(i).TIPO = "CP" Then
				'retorna pra dentro do CP , apos aba
				If LPIN(i) IsNot Nothing Then
					For Each ii As Integer In LPIN(i)
						get_lin_values(ii)
						cota_pv_jus = Math.Max(cota_pv_jus, cd + wtk + dn)
					Next
				End If
				cota_pv_jus += get_param_SI(pipe_s, "SVPC", 0.3)
			Else
				' Any other type takes the row's ground level ctm as its rim.
				cota_pv_jus = cota_ls_mont
			End If
			'se for pv com superficie
			If "" = LPMSURF(i) Then
				pipe_str.Surface = Nothing
			Else

				pipe_str.Surface = LandApp.ActiveDocument.Surfaces(LPMSURF(i))
			End If
			' The adjustment keeps the rim at the same height relative to the surface; a rim of
			' 101.20 over ctm 101.00 stores 0.20.
			pipe_str.SurfaceAdjustmentValue = cota_pv_jus - cota_ls_mont

			' The sump is driven by elevation and set to cfm, the start invert of the pipe leaving
			' this structure.
			pipe_str.ControlSumpBy = AeccStructureControlSumpBy.aeccControlSumpByElevation
			pipe_str.RimElevation = cota_pv_jus
			pipe_str.SumpElevation = cota_ls_jus
			'se for PV (para ala fica errado )
			If LSTRUCTURE_TYPE(i).TIPO <> "ALA" Then

				' A failed resize is logged under the structure name and does not stop the loop.
				Try
					pipe_str.ResizeJunctionStructureByRimAndSumpElevations(PARTLIST.Item(LSTRUCTURE_TYPE(i).PF).Guid, cota_pv_jus, cota_ls_jus)

				Catch
					logme(String.Format(H(71), pipe_str.Name))
					Err.Clear()
				End Try

			End If
			pipe_str.Update()
			pipe_str = Nothing
			ToolStripProgressBar1.Value = i
		Next
		'all done
		If RENUM = True Then
			renumera_rede(LTUBO)
			RENUM = False
		End If
	End Sub

	''' <summary>
	''' Column index -1 is the row header, which leaves MOUSECOLUMN empty; SelectionChanged zooms
	''' only in that case.
	''' </summary>
	Private Sub DataGridView1_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter
		If e.ColumnIndex = -1 Then
			MOUSECOLUMN = ""
		Else
			MOUSECOLUMN = DataGridView1.Columns(e.ColumnIndex).Name
		End If
		MOUSEROW = e.RowIndex
	End Sub

	Private Sub DataGridView1_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
		If PROCESSA_EVENTOS = True Then
			PROCESSA_EVENTOS = False
			Dim row_index As Integer = e.RowIndex
			With DataGridView1
				Dim cell As DataGridViewCell = .Rows(row_index).Cells(e.ColumnIndex)
				Dim column_name As String = .Columns(e.ColumnIndex).Name

				Dim val As Double
				Select Case column_name
					Case "DDN"
						' With CORRIGEDPROF set, the inverts are also saved, since a size change
						' can then move them.
						If CORRIGEDPROF Then
							save_to_undo("LTB,DCFM,DCD")
						Else
							save_to_undo("LTB")
						End If
						LPIPE_TYPE(row_index).SF = cell.Value
						TROCA_DNS(row_index)
					Case "DPMSURF"
						save_to_undo("DPMSURF")
						define_pvm_surf(row_index, cell.Value)
					Case "DTRSURF"
						save_to_undo("DTRSURF")
						define_tr_surface(row_index, cell.Value)
					Case Else
						'mais validacao aqui
						Try
							' A value that is not numeric is put back from get_var, and Exit
							' Select goes straight on to the recalculation.
							val = cell.Value
						Catch
							MsgBox(H(73) & vbCrLf & H(74))
							cell.Value = get_var(column_name)(row_index)
							Exit Select
						End Try
						cell.Value = val
						Select Case column_name

							Case "DPRFM"
								save_to_undo("DCFM,DCD")
								troca_cota(val, True, row_index)
							Case "DPRFJ"
								save_to_undo("DCFM,DCD")
								troca_cota(val, False, row_index)
							Case "DINCTB"
								save_to_undo("DCFM,DCD")
								' The slope is turned into a downstream depth: DCTJ minus the end
								' invert (LCFM − DEXT × slope). DCTJ 99.80, LCFM 100.00, DEXT 50
								' and slope 0.01 give a depth of 0.30.
								troca_cota(.Rows(row_index).Cells("DCTJ").Value - (LCFM(row_index) - DataGridView1.Item("DEXT", row_index).Value * val), False, row_index)
							Case "DCOEF"
								save_to_undo("DCOEF")
								LCOEF(row_index) = val
								POPULA_EXTFIC()
								' The cell is coloured when the coefficient falls outside 0 to 1.
								do_colore(cell, val < 0 Or val > 1, 0)
							Case "DCINI"
								save_to_undo("DCINI")
								LCINI(row_index) = val
								do_colore(cell, val < 0, 0)
								POPULA_SCINI()
							Case "DC"
								save_to_undo("DC")
								LC(row_index) = val
								do_colore(cell, val <= 0 Or val >= 1, 0)
								POPULA_CXA()
							Case "DOFFSET"
								save_to_undo("DOFFSET")
								LOFFSET(row_index) = val
								do_colore(cell, val < 0, 4)
							Case "DTCBL"
								save_to_undo("DTCBL")
								LTCBL(row_index) = val
								do_colore(cell, val <= 0, 0)
						End Select
				End Select
			End With
			recalc_planilha()
		End If
	End Sub

	Private Sub DataGridView1_ColumnStateChanged(sender As Object, e As System.Windows.Forms.DataGridViewColumnStateChangedEventArgs) Handles DataGridView1.ColumnStateChanged
		If PROCESSA_EVENTOS = True Then
			salva_estado_colunas()
		End If
	End Sub

	''' <summary>
	''' An empty handler stops the grid from showing its default error dialog for bad cell values.
	''' </summary>
	Private Sub DataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError

	End Sub


	Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
		If PROCESSA_EVENTOS = False Or DataGridView1.SelectedRows.Count = 0 Then Exit Sub
		PROCESSA_EVENTOS = False
		calcula_sliders()
		Dim r_selecao As Integer
		r_selecao = DataGridView1.SelectedRows.Item(0).Index
		Dim msurf_name As String
		Dim surf_name As String
		If CURRENT_CALC_MODE = 1 Then
			msurf_name = "DCXA"
			surf_name = "DSCXA"
			colore_tpm(r_selecao)
		Else
			msurf_name = "DEXT"
			surf_name = "DSEXT"
		End If
		' The selected row's own surface cell and the cells of all rows in LALLDESC for it are
		' highlighted. Selecting the final structure row highlights the whole msurf column
		' instead.
		If r_selecao < QTD + 1 Then
			For i = 0 To QTD + 1
				setbackcolor(i, surf_name, Control.DefaultBackColor)
				setbackcolor(i, msurf_name, Control.DefaultBackColor)

			Next
			setbackcolor(r_selecao, surf_name, System.Drawing.Color.Bisque)
			For Each i As Integer In LALLDESC(r_selecao)
				setbackcolor(i, msurf_name, System.Drawing.Color.Bisque)
			Next
		Else
			For i = 0 To QTD + 1
				setbackcolor(i, surf_name, Control.DefaultBackColor)
				setbackcolor(i, msurf_name, System.Drawing.Color.Bisque)
			Next
		End If


		If MOUSECOLUMN = "" Then
			zomm_to()
		End If
		PROCESSA_EVENTOS = True
	End Sub


	''' <summary>
	''' Marks in orange each DataGridView3 entry whose DataGridView1 row is hidden.
	''' </summary>
	Private Sub colore_visible()
		For Each r As DataGridViewRow In DataGridView3.Rows
			If r.Tag = "DataGridView1" Then

				Dim cell As DataGridViewCell = r.Cells("LINHA")
				If DataGridView1.Rows(cell.Value).Visible = True Then
					cell.Style.BackColor = Control.DefaultBackColor
				Else
					cell.Style.BackColor = Color.Orange
				End If
			End If
		Next r
	End Sub
	''' <summary>
	''' The row's Tag chooses the target grid, and LINHA gives the row index to unhide, select on
	''' its own and scroll to.
	''' </summary>
	Private Sub DataGridView3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellClick

		If PROCESSA_EVENTOS = False Or DataGridView3.SelectedRows.Count = 0 Then Exit Sub
		Dim rs As DataGridViewRow = DataGridView3.SelectedRows(0)
		Dim index As Integer = rs.Cells("LINHA").Value
		rs.Cells("LINHA").Style.BackColor = Control.DefaultBackColor

		Dim r_table As DataGridView
		If rs.Tag = "DataGridView1" Then
			r_table = DataGridView1
		Else
			r_table = DataGridView2
		End If
		For Each r As DataGridViewRow In r_table.Rows
			If r.Visible = False And r.Index = index Then
				r.Visible = True
			End If
			r.Selected = (r.Index = index)
			If r.Index = index Then
				r_table.FirstDisplayedScrollingRowIndex = index
			End If
		Next
	End Sub

	Private Sub DataGridView2_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
		If PROCESSA_EVENTOS = True Then
			PROCESSA_EVENTOS = False
			Dim var_name As String = DataGridView2.Rows(e.RowIndex).HeaderCell.Value
			Dim cell As DataGridViewCell = DataGridView2.Item("VALOR", e.RowIndex)
			Dim val As Object
			val = cell.Value

			' N_EQ is stored as it was entered, and every other variable must convert to Double.
			If var_name <> "N_EQ" Then
				Try
					val = CDbl(cell.Value)
				Catch
					MsgBox(H(73) & vbCrLf & H(74))
					cell.Value = get_var(var_name)
					' The flag is restored here because this path returns before recalc_planilha.
					PROCESSA_EVENTOS = True
					Exit Sub
				End Try
			End If

			save_to_undo(var_name)
			seta_var(var_name, val)
			colore_vars()
			recalc_planilha()
		End If
	End Sub

	Private Sub DataGridView2_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView2.DataError

	End Sub


	''' <summary>
	''' DOSCROLL flips on every Scroll event, so only every other event acts. The slider value is
	''' divided by 100 to give a downstream depth, so 150 sets 1.50 on each selected row.
	''' </summary>
	Private Sub slider_cfj_Scroll(sender As Object, e As ScrollEventArgs) Handles slider_cfj.Scroll
		If DOSCROLL = True AndAlso PROCESSA_EVENTOS = True Then
			PROCESSA_EVENTOS = False
			save_to_undo("DCFM,DCD")


			For Each r As DataGridViewRow In DataGridView1.SelectedRows
				troca_cota(slider_cfj.Value / 100, False, r.Index)
			Next

			recalc_planilha()
		End If
		DOSCROLL = Not DOSCROLL
	End Sub


End Class
