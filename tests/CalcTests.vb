' The calc sheet (C3DCalc) on the sample network, through the plug-in as the host loads it. The
' sheet is a modal form: it is closed as it shows, and its handlers are then called on it.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Public Class CalcTests
    Private calc As Form

    ''' <summary>Runs C3DCalc answering its prompts; the sheet is closed as it shows and kept in calc.</summary>
    Private Function Abre(h As Host, ParamArray answers As String()) As String
        Host.OnDialogs(Sub(f)
                           calc = f
                           f.Close()
                       End Sub)
        Return h.Run("C3DCalc", answers)
    End Function

    Private Function M(name As String, ParamArray args As Object()) As Object
        Return Host.Member(calc, name, args)
    End Function

    ''' <summary>DataGridView1 (the sheet), 2 (the parameters) or 3 (the errors).</summary>
    Private Function G(Optional n As Integer = 1) As DataGridView
        Return M("DataGridView" & n)
    End Function

    Private Function V(col As String, row As Integer) As Double
        Return G.Item(col, row).Value
    End Function

    ''' <summary>The value cell of a parameter.</summary>
    Private Function P(name As String) As DataGridViewCell
        Return G(2).Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.HeaderCell.Value) = name).Cells("VALOR")
    End Function

    ''' <summary>Clicks a menu item, the pointer first on a cell of the sheet when one is given.</summary>
    Private Sub Clica(item As String, Optional col As String = Nothing, Optional row As Integer = 0)
        If col IsNot Nothing Then M("DataGridView1_CellMouseEnter", Nothing, New DataGridViewCellEventArgs(G.Columns(col).Index, row))
        M(item & "_Click", Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>Recalculates the sheet as its handlers do, with the grid's events held.</summary>
    Private Sub Recalcula()
        M("PROCESSA_EVENTOS", False)
        M("recalc_planilha")
    End Sub

    Private Shared Function Modulo(h As Host, Optional name As String = "C3DRENESG") As Type
        Return h.Session.Plugin.GetTypes().First(Function(t) t.Name.StartsWith(name))
    End Function

    <Fact>
    Public Sub C3DCalc_asks_the_mode_and_fills_the_drainage_and_the_sewer_sheet()
        Dim h As New Host
        ' A part missing from the part list is reported and the sheet does not open (the closing
        ' action stays for the next sheet).
        Dim id = h.Node("25").Elements("f").First(Function(f) f.@n = "PrtID")
        id.@v = "0"
        Assert.Contains("Tubo T-1 (DN 400) não está na lista de peças", Abre(h, "25"))
        Assert.Null(calc)
        id.@v = "C71BCD45-9DB0-468E-8A26-D364D8AF42BD"

        ' Rows: T-4 (PV-E, area 256), T-1 (PV-A, area 256), T-2, T-3 and the outlet PV-D.
        Assert.Contains("Tipo de cálculo [Drenagem/Esgoto] <>: Drenagem", h.Run("C3DCalc", "25", "Drenagem"))
        Assert.Equal(5, G.RowCount)
        Assert.Equal(256, V("DAREA", 1))
        Assert.Equal(0.6 * 512, V("DSCXA", 2), 6)
        Dim i = 5950 * 5 ^ 0.217 / (10 + 26) ^ 1.15
        Assert.Equal(i, V("DI", 1), 6)
        Assert.Equal(0.6 * 256 * i / 3600000, V("DQESC", 1), 9)
        Assert.Equal(1 / 0.013 * 0.1 ^ (2 / 3) * (1.4 / 30) ^ 0.5 * Math.PI * 0.04, V("DQCAP", 1), 6)
        Assert.Equal(V("DTM", 0) + V("DTP", 0), V("DTM", 2), 6)
        Assert.Equal(30 / V("DVREAL", 1) / 60, V("DTP", 1), 6)
        Assert.InRange(V("DLF", 1), 5, 20)
        Assert.Equal(1.8, V("DPRFM", 1), 6)
        Assert.Equal(1.4 / 30, V("DINCTB", 1), 6)
        Assert.Equal(0.1, V("DDEG", 1), 6)
        Assert.True(V("DESCMEC", 1) > 0 And V("DATERMAN", 1) > 0)
        ' V real 0.60 m/s under VMIN is red and listed; clicking a listed error selects its row,
        ' and the preview draws the selected pipe.
        Assert.Equal(Color.Red, G.Item("DVREAL", 0).Style.ForeColor)
        Assert.Equal("Velocidade real", CType(G.Item("DVREAL", 0).Tag, DataGridViewRow).Cells("MENSAGEM").Value)
        Dim desenho = Function()
                          Dim b As Bitmap = CType(M("PictureBox1"), PictureBox).Image
                          Return Enumerable.Range(0, b.Width).Any(Function(x) b.GetPixel(x, b.Height \ 2).A > 0)
                      End Function
        G.ClearSelection()
        G.Rows(4).Selected = True
        Assert.False(desenho())
        Dim erro = G(3).Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("LINHA").Value) = 0)
        erro.Selected = True
        M("DataGridView3_CellClick", Nothing, New DataGridViewCellEventArgs(0, erro.Index))
        Assert.Equal(0, G.SelectedRows(0).Index)
        Assert.True(desenho())
        ' A cell still red at each recalculation keeps its row and is counted once, so a new
        ' error is still listed within QTDERROS.
        Host.Member(Modulo(h), "QTDERROS", G(3).RowCount + 1)
        Recalcula()
        Recalcula()
        G.Item("DINCTB", 2).Value = -0.01
        Assert.Contains(G(3).Rows.Cast(Of DataGridViewRow), Function(r) CInt(r.Cells("LINHA").Value) = 2 AndAlso r.Cells("MENSAGEM").Value = "Declividade do tubo")

        Assert.Contains("<Drenagem>: Esgoto", Abre(h, "25", "Esgoto"))
        Assert.Equal(90, V("DSEXT", 2))
        Dim ti = 1.2 * 1.5 * (0.8 * 158 * 120 / 86400) / 120, tf = ti * 500 / 158
        Assert.Equal(ti, CDbl(P("TI").Value), 9)
        Assert.Equal(120 * ti + 120 * 0.0001, V("DQI", 3), 9)
        Assert.Equal(120 * tf + 120 * 0.0001, V("DQF", 3), 9)
        Assert.True(V("DTT", 3) > 0 And V("DVC", 3) > 0 And V("DVF", 3) > 0 And V("DLI", 3) > 0)
        ' Enter keeps the last answer.
        Abre(h, "25", "")
        Assert.Contains("Esgoto sanitário - Rede Rede 1", calc.Text)
    End Sub

    <Fact>
    Public Sub Edits_of_the_sheet_the_parameters_and_the_sliders_recalculate_and_save_an_undo_point()
        Dim h As New Host
        Abre(h, "25", "Drenagem")
        Dim n = 0
        Dim Edita = Sub(cel As DataGridViewCell, val As Object)
                        cel.Value = val
                        n += 1
                        Assert.Equal(n, CType(M("UNDOLIST"), Collection).Count)
                    End Sub
        Edita(G.Item("DPRFM", 1), 2.0)
        Assert.Equal(98.0, V("DCFM", 1), 6)
        Edita(G.Item("DPRFJ", 1), 2.0)
        Assert.Equal(96.5, V("DCD", 1), 6)
        Assert.Equal(96.5, V("DCFM", 2), 6)
        Edita(G.Item("DINCTB", 2), 0.01)
        Assert.Equal(96.2, V("DCD", 2), 6)
        Edita(G.Item("DC", 0), 0.8)
        Assert.Equal(0.8 * 256, V("DCXA", 0), 6)
        Edita(G.Item("DTCBL", 0), 15)
        Assert.Equal(15, V("DTM", 0))
        Edita(G.Item("DOFFSET", 0), 0.3)
        Assert.Equal(0.3, M("LOFFSET")(0))
        ' DN 500 for T-4 and the smaller pipes downstream: their trench takes its width.
        Edita(G.Item("DDN", 0), 2)
        Assert.Equal(1.1, V("DVALA", 0), 6)
        Assert.Equal(1.1, V("DVALA", 3), 6)
        Assert.Equal(1.0, V("DVALA", 1), 6)
        h.Node("20").@rim = "101"
        Edita(G.Item("DPMSURF", 1), "")
        Assert.Equal(101, V("DCTM", 1))
        Edita(G.Item("DTRSURF", 1), "")
        Assert.Equal("", M("LTRSURF")(1))
        Edita(P("COEF_C"), 0.7)
        Assert.Equal(0.7, M("COEF_C"))
        ' A value that is no number brings back the old one after H(73)/H(74).
        Dim msg As String = Nothing
        Host.OnDialogs(Sub(f)
                           msg = Host.Member(f, "msgbox_text")
                           f.Close()
                       End Sub)
        P("COEF_C").Value = "x"
        Assert.Equal("Valor inválido." & vbCrLf & "Digite um número.", msg.Trim())
        Assert.Equal(0.7, P("COEF_C").Value)
        ' Each slider sets the depth of the selected rows (the second scroll event acts).
        G.ClearSelection()
        G.Rows(1).Selected = True
        For Each s In {"cfm", "cfj"}
            CType(M("slider_" & s), HScrollBar).Value = 250
            M("slider_" & s & "_Scroll", Nothing, Nothing)
            M("slider_" & s & "_Scroll", Nothing, Nothing)
            n += 1
            Assert.Equal(n, CType(M("UNDOLIST"), Collection).Count)
        Next
        Assert.Equal(2.5, V("DPRFM", 1), 6)
        Assert.Equal(2.5, V("DPRFJ", 1), 6)

        ' Sewer: the length coefficient and the initial flow.
        Abre(h, "25", "Esgoto")
        n = 0
        Edita(G.Item("DCOEF", 0), 0.5)
        Assert.Equal(15, V("DEXTFIC", 0))
        Dim q = V("DQI", 2)
        Edita(G.Item("DCINI", 0), 2)
        Assert.Equal(2, V("DSCINI", 2))
        Assert.Equal(q + 2, V("DQI", 2), 9)
    End Sub

    <Fact>
    Public Sub The_sheets_menus_buttons_and_dialogs_do_their_work()
        Dim h As New Host
        Dim ini = Path.Combine(Path.GetDirectoryName(h.Session.Plugin.Location), "C3D_DREN_RALROVO.INI")
        Dim texto = File.ReadAllText(ini)
        Try
            Abre(h, "25", "Drenagem")
            ' HTML export: without a licence, the first row only and "demo" quantities.
            Dim msg As String = Nothing
            Host.OnDialogs(Sub(f) f.AcceptButton.PerformClick(), Sub(f)
                                                                   msg = Host.Member(f, "msgbox_text")
                                                                   f.AcceptButton.PerformClick()
                                                               End Sub)
            Clica("ExportarPlanilhaToolStripMenuItem")
            Assert.Equal("Relatório gravado. Deseja abri-lo?", msg)
            Dim html = File.ReadAllText(h.DrawingFile & "(Rede 1).htm")
            Assert.Single(html.Split({"<tr class="}, 0).Skip(1))
            Assert.Contains("<td>demo</td>", html)
            Assert.Contains("Versão de demonstração", html)

            ' Resets to the parameters; C x A follows C.
            P("TC").Value = 12
            P("COEF_C").Value = 0.7
            Clica("ResetarTCToolStripMenuItem")
            Clica("ResetarCoefCToolStripMenuItem")
            Assert.Equal(12, V("DTCBL", 1))
            Assert.Equal(0.7 * 256, V("DCXA", 1), 6)
            ' The offset of the curb inlets ("CL").
            Dim tipos As Array = Host.Member(Modulo(h), "LSTRUCTURE_TYPE")
            Dim t As ValueType = tipos.GetValue(1)
            t.GetType().GetField("TIPO").SetValue(t, "CL")
            tipos.SetValue(t, 1)
            P("OFFSET").Value = 0.35
            Clica("ResetarOffsetTubotampaToolStripMenuItem")
            Assert.Equal(0.35, V("DOFFSET", 1))
            Assert.Null(G.Item("DOFFSET", 2).Value)

            ' Inversions, velocities over VMAX and under VMIN select their cells.
            G.Item("DINCTB", 2).Value = -0.01
            Clica("MostarInversõesToolStripMenuItem", "DINCTB", 2)
            Assert.Equal({False, False, True, False}, Enumerable.Range(0, 4).Select(Function(r) G.Item("DINCTB", r).Selected))
            P("VMAX").Value = 2
            Clica("MostrarMaiorQueVmáxToolStripMenuItem", "DVSP", 0)
            Assert.Equal({False, True, False, True}, Enumerable.Range(0, 4).Select(Function(r) G.Item("DVSP", r).Selected))
            Clica("MostrarMenorQueVmínToolStripMenuItem", "DVREAL", 0)
            Assert.Equal({True, False, True, False}, Enumerable.Range(0, 4).Select(Function(r) G.Item("DVREAL", r).Selected))
            ' Every row like this one: the downstream depth of row 0.
            Clica("DefinirTodosComoEsteToolStripMenuItem", "DPRFJ", 0)
            Assert.Equal(V("DPRFJ", 0), V("DPRFJ", 2), 6)

            ' The rain equations read again from the INI.
            CType(M("DT_EQ"), DataTable).Clear()
            Clica("LerEquaçõesDeChuvaToolStripMenuItem")
            Assert.Equal("São Paulo", CType(M("DT_EQ"), DataTable).Rows(1)("CIDADE"))
            ' Parameters saved and read back.
            Clica("SalvarParametrosToolStripMenuItem")
            P("COEF_C").Value = 0.5
            Clica("RelerParâmetrosToolStripMenuItem1")
            Assert.Equal(0.7, M("COEF_C"))

            ' Retardation coefficients: 0.8 from 300 m² on.
            Host.OnDialogs(Sub(f)
                               f.Controls.OfType(Of DataGridView).First().Rows.Add(300, 0.8)
                               f.AcceptButton.PerformClick()
                           End Sub)
            Clica("EditarCoeficienteDeRetardoToolStripMenuItem")
            Assert.Equal({1, 1, 0.8, 0.8}, Enumerable.Range(0, 4).Select(Function(r) V("DCOEFR", r)))
            ' TC from the length and the drop: 1 km falling 1 m gives 57 min; no drop gives 0.
            Dim calctc = Sub(inicio As String, row As Integer)
                             Host.OnDialogs(Sub(f)
                                                Host.Member(f, "BOX_L").Text = "1000"
                                                Host.Member(f, "BOX_INI").Text = inicio
                                                Host.Member(f, "BOX_FIM").Text = "100"
                                                Host.Member(f, "BTOK").PerformClick()
                                            End Sub)
                             Clica("CalcularToolStripMenuItem1", "DTCBL", row)
                         End Sub
            calctc("101", 1)
            Assert.Equal(57, V("DTM", 1), 6)
            calctc("100", 2)
            Assert.Equal(0, V("DTCBL", 2))
            ' Structure and pipe types of the selected rows (SUBSTPV): PV 1200, DN 600.
            G.ClearSelection()
            G.Rows(1).Selected = True
            For Each b In {"BTSUBSTPV", "BTSUBSTTB"}
                Host.OnDialogs(Sub(f)
                                   Dim tree As TreeView = Host.Member(f, "TREELISTA")
                                   Dim fam = tree.Nodes(0).Nodes(0)
                                   tree.SelectedNode = fam.Nodes(fam.Nodes.Count - 1)
                                   Host.Member(f, "BTOK").PerformClick()
                               End Sub)
                M(b & "_Click", Nothing, EventArgs.Empty)
            Next
            Assert.Equal(1, tipos.GetValue(1).SF)
            Assert.Equal(1.2, V("DVALA", 1), 6)
            ' The summary.
            Dim resumo As String = Nothing
            Host.OnDialogs(Sub(f)
                               resumo = String.Join("|", CType(Host.Member(f, "DTRESUMO"), DataGridView).Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "=" & r.Cells(1).Value))
                               f.Close()
                           End Sub)
            M("BT_RESUMO_Click", Nothing, EventArgs.Empty)
            Assert.Contains("|PV 1200=1|PV 1000=4|=|DN 400=30|DN 600=90|", resumo)

            ' The exaggeration.
            CType(M("BOX_EXAGERO"), ToolStripTextBox).Text = "3"
            Assert.Equal(3, Host.Member(Modulo(h), "PREVIEW_EXAGERO"))
            ' About and help.
            Host.OnDialogs(Sub(f)
                               msg = Host.Member(f, "msgbox_text")
                               f.Close()
                           End Sub)
            Clica("SobreToolStripMenuItem")
            Assert.Equal("C3DRENESG1", msg)
            Clica("AjudaToolStripMenuItem1")

            ' Sewer: the population calculated goes into PFIM.
            Abre(h, "25", "Esgoto")
            Host.OnDialogs(Sub(f)
                               For Each c In {"ma_t1=2000", "ma_p1=1000", "ma_t2=2010", "ma_p2=1200", "ma_t=2020"}
                                   Host.Member(f, c.Split("="c)(0)).Text = c.Split("="c)(1)
                               Next
                               Host.Member(f, "bt_ok").PerformClick()
                           End Sub)
            Clica("CalcularPopulaçãoToolStripMenuItem")
            Assert.Equal(1400, M("PFIM"))

            ' Colours: the pipe's, a custom one picked in the colour dialog, kept in the INI and
            ' read at the next start.
            Host.OnDialogs(Sub(f) Host.Member(f, "P_TUBO_Click", Nothing, Nothing),
                           Sub(f)
                               Host.Member(f.Controls.OfType(Of Control).First(Function(c) c.GetType().Name = "BaseColorControl").Controls(16), "OnClick", EventArgs.Empty)
                               f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                           End Sub, Sub(f) f.Close())
            Clica("EscolherToolStripMenuItem")
            Assert.Contains(vbLf & "TUBO=ffff8080", File.ReadAllText(ini))
            Host.Member(Modulo(h), "PREVIEW_TUBO", Color.Black)
            Assert.Equal(&HFFFF8080, CType(Host.Member(Modulo(New Host), "PREVIEW_TUBO"), Color).ToArgb())
        Finally
            File.WriteAllText(ini, texto)
        End Try
    End Sub

    <Fact>
    Public Sub Apply_stops_at_the_licence_and_the_code_behind_it_writes_the_network()
        Dim h As New Host
        Abre(h, "25", "Drenagem")
        P("COEF_C").Value = 0.7
        M("LCOEFR", CObj(New Object() {"DREN_4_COEF_RETARDO", New Double() {0, 1, 0}, New Double() {300, 0.8, 0}}))
        M("botao_aplica_Click", Nothing, EventArgs.Empty)
        Assert.Empty(h.Node("1D").Elements("xdata"))
        Assert.False(CType(M("botao_aplica"), Button).Enabled)
        ' The parameters kept in the network are read back when it opens again, in its mode.
        M("set_network_xdata")
        Assert.DoesNotContain("Tipo de cálculo", Abre(h, "25"))
        Assert.Equal(0.7, M("COEF_C"))
        Assert.Equal(0.8, M("LCOEFR")(2)(1))
        Assert.Equal(0.8, V("DCOEFR", 2))
        ' Part substitution with its data, then the numbering.
        Dim md = Modulo(h), pl = Host.Member(md, "PARTLIST"), tubos As Array = M("LTUBO")
        Dim tubo = Host.Member(md, "subst_tb", tubos(1), pl.Item(2).Guid, Host.Member(md, "NET"), pl.Item(2).SizeFilters.Item(3))
        Host.Member(Modulo(h, "c3d20"), "set_param_si", tubo, "nManning", 0.015)
        Assert.Equal({"0.015", "DN 600"}, h.Node("25").Elements("f").Where(Function(f) f.@n = "PrtSN" Or f.@n = "nManning").Select(Function(f) f.@v))
        Host.Member(md, "subst_pv", tubo.StartStructure, pl.Item(0).Guid, Host.Member(md, "NET"), pl.Item(0).SizeFilters.Item(1))
        Assert.Equal("PV 1200", h.Node("20").Elements("f").First(Function(f) f.@n = "PrtSN").@v)
        Host.Member(md, "renumera_rede", tubos)
        Assert.Equal({".1", ".2", ".3", ".4"}, {"28", "25", "26", "27"}.Select(Function(x) h.Node(x).@name))
        Assert.Equal({"1", "2", "3", "4", "5"}, {"24", "20", "21", "22", "23"}.Select(Function(x) h.Node(x).@name))

        ' Sewer parameters too.
        h = New Host
        Abre(h, "25", "Esgoto")
        P("PINI").Value = 200
        M("set_network_xdata")
        Abre(h, "25")
        Assert.Contains("Esgoto sanitário", calc.Text)
        Assert.Equal(200, M("PINI"))
    End Sub

    <Fact>
    Public Sub Flow_depth_box_sections_and_crown_alignment_follow_their_rules()
        Dim h As New Host
        Abre(h, "25", "Drenagem")
        ' Half full, the depth found at the window's lower bound: its own hydraulic radius, dn/4.
        Dim a As Object() = {0.15 ^ (2 / 3) * 0.1 / 0.013 * Math.PI * 0.09 / 2, 0.6, 0.0, 0.01, 0.013, 0.0, 0.0, 0.0}
        M("get_lamina_vel", a)
        Assert.Equal({50, 0.15}, {CDbl(a(5)), CDbl(a(7))}.Select(Function(x) Math.Round(x, 6)))
        ' T-1 as a triple box 1.5 m wide and 1 m high: three times one box's capacity.
        Autodesk.AutoCAD.Host.Drawing.Current.Root.Descendants("size").Single(Function(s) s.@name = "DN 400").Add(<f n="PIH" v="1000" u="mm" t="1"/>, <f n="PIW" v="1500" u="mm" t="1"/>)
        Dim tubos As Array = Host.Member(Modulo(h), "LPIPE_TYPE")
        Dim Tipo = Sub(row As Integer, campo As String, valor As Object)
                       Dim t As ValueType = tubos.GetValue(row)
                       t.GetType().GetField(campo).SetValue(t, valor)
                       tubos.SetValue(t, row)
                   End Sub
        Tipo(1, "TIPO", "BTRC")
        Recalcula()
        Assert.Equal(3 / 0.013 * (1.5 / 5) ^ (2 / 3) * V("DINCTB", 1) ^ 0.5 * 1.5, V("DQCAP", 1), 6)
        ' Crown alignment at PV-B: T-2 made DN 600 takes the lower of the incoming DN 300
        ' crowns, 96.30 and then 96.10.
        Tipo(1, "TIPO", "TB")
        Host.Member(Modulo(h), "ALINHAGERATRIZ", True)
        Dim pin = M("LPIN")(2), lcd As Double() = M("LCD")
        Tipo(pin(0), "SF", 0)
        Tipo(pin(1), "SF", 0)
        lcd(pin(0)) = 96.0
        lcd(pin(1)) = 95.8
        G.Item("DDN", 2).Value = 3
        Assert.Equal(95.5, V("DCFM", 2), 6)
    End Sub

    ''' <summary>Clicks a control of the sheet through its Click event, as the user does.</summary>
    Private Sub Aperta(item As String)
        Dim c = M(item)
        If TypeOf c Is ToolStripItem Then c.PerformClick() Else Host.Member(c, "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub Undo_redo_and_numbering_of_the_sheet()
        Dim h As New Host
        Autodesk.AutoCAD.Host.Drawing.Current.ByHandle("1D").SetXData(New Short() {1001, 1070}, New Object() {"C3DRENESG_NUM", 10})
        Abre(h, "25", "Drenagem")
        Dim antes = V("DCFM", 1)
        G.Item("DPRFM", 1).Value = 2.0
        Dim depois = V("DCFM", 1)
        Aperta("BOTAO_DESFAZER")
        Assert.Equal(antes, V("DCFM", 1))
        Assert.False(M("BOTAO_DESFAZER").Enabled)
        Aperta("BOTAO_REFAZER")
        Assert.Equal(depois, V("DCFM", 1))
        Assert.Equal({"1", "0"}, {M("ul").Text, M("rl").Text})
        ' Numbered on apply from the network's start number; undone like any edit.
        Aperta("NumerarARedeToolStripMenuItem1")
        Assert.True(M("RENUM"))
        Assert.StartsWith("PoçodevisitaRede 1-10->PoçodevisitaRede 1-", G.Rows(0).HeaderCell.Value)
        Aperta("BOTAO_DESFAZER")
        Assert.False(M("RENUM"))
        Assert.StartsWith("PoçodevisitaRede 1-PV-E->", G.Rows(0).HeaderCell.Value)
        Aperta("BT_NUMERA")
        Assert.True(M("RENUM"))
    End Sub

    <Fact>
    Public Sub Column_menus_and_options_are_applied_and_saved_and_the_rain_equation_is_chosen()
        Dim h As New Host
        Dim ini = Path.Combine(Path.GetDirectoryName(h.Session.Plugin.Location), "C3D_DREN_RALROVO.INI")
        Dim texto = File.ReadAllText(ini)
        Try
            Abre(h, "25", "Drenagem")
            Aperta("DesmarcarTodasToolStripMenuItem")
            Assert.False(G.Columns("DEXT").Visible)
            Aperta("VerTodasToolStripMenuItem")
            Assert.True(G.Columns("DEXT").Visible)
            Assert.False(G.Columns("DTT").Visible)
            ' Colunas: DEXT shown with its description and format, then hidden and given a new
            ' format, which is shown again when the sheet opens anew (at the end).
            Dim mostrado As Object() = Nothing
            Dim colunas = Sub(mudar As Boolean)
                              Host.OnDialogs(Sub(f)
                                                 Dim l = CType(Host.Member(f, "DataGridView3"), DataGridView).Rows.Cast(Of DataGridViewRow).First(Function(r) r.HeaderCell.Value = "DEXT")
                                                 mostrado = {l.Cells("DESCRICAO").Value, l.Cells("FORMATO").Value}
                                                 If mudar Then l.Cells("VISIVEL").Value = False : l.Cells("FORMATO").Value = "N4"
                                                 f.Close()
                                             End Sub)
                              Aperta("EscolherToolStripMenuItem1")
                          End Sub
            colunas(True)
            Assert.Equal({"Extensão do trecho", "N2"}, mostrado)
            Assert.False(G.Columns("DEXT").Visible)
            Aperta("SalvarEstadoToolStripMenuItem")
            Dim cols = System.Text.RegularExpressions.Regex.Match(File.ReadAllText(ini), "DREN_COLS=(.*)").Groups(1).Value.Trim().Split({", "}, 0)
            Assert.Contains("CFM", cols)
            Assert.DoesNotContain("EXT", cols)
            ' The status-bar options toggle, relabel and recalculate.
            For Each t In {"OP_AUTOCORRIGE=AUTOCORRIGEDECL", "OP_AUTODN=CORRIGEDPROF", "OP_GERATRIZ=ALINHAGERATRIZ"}
                Dim o = t.Split("="c), antes = Host.Member(Modulo(h), o(1)), rotulo = M(o(0)).Text
                Aperta(o(0))
                Assert.NotEqual(antes, Host.Member(Modulo(h), o(1)))
                Assert.NotEqual(rotulo, M(o(0)).Text)
            Next
            ' OPCOES: the options written to the INI keys they are read from.
            Host.OnDialogs(Sub(f)
                               Host.Member(f, "CHK_AUTO").Checked = Not Host.Member(f, "CHK_AUTO").Checked
                               f.Close()
                           End Sub)
            Aperta("MN_OPCOES")
            Assert.Contains("AUTOCORRIGEDECL=" & Host.Member(Modulo(h), "AUTOCORRIGEDECL").ToString(), File.ReadAllText(ini))
            ' EQ_CHUVA: the last equation chosen, one undo point.
            Host.OnDialogs(Sub(f)
                               Dim d As DataGridView = Host.Member(f, "DTGV_EQ")
                               d.ClearSelection()
                               d.Rows(d.RowCount - 1).Selected = True
                               Host.Member(f, "BT_OK").PerformClick()
                           End Sub)
            Aperta("EscolherEquaçãoDeChuvaToolStripMenuItem")
            Assert.Equal(2, M("N_EQ"))
            Assert.Equal(1, CType(M("UNDOLIST"), Collection).Count)
            Abre(h, "25", "Drenagem")
            Assert.Equal(V("DEXT", 1).ToString("N4"), G.Item("DEXT", 1).FormattedValue)
            colunas(False)
            Assert.Equal("N4", mostrado(1))
        Finally
            File.WriteAllText(ini, texto)
        End Try
    End Sub

    <Fact>
    Public Sub Rows_and_drawing_buttons_of_the_sheet()
        Dim h As New Host
        Abre(h, "25", "Drenagem")
        ' Inversions: the downstream invert that gives DECLMIN.
        G.Item("DINCTB", 2).Value = -0.01
        Aperta("EliminarInversõesToolStripMenuItem")
        Assert.Equal(M("DECLMIN") + 0.001 / 30, V("DINCTB", 2), 6)
        ' Head pipes (T-4, T-1) hidden, then every row shown.
        Aperta("EsconderIníciosDeTrechoToolStripMenuItem")
        Assert.Equal({False, False, True, True, True}, G.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Visible))
        Aperta("MostrarTudoToolStripMenuItem")
        Assert.True(G.Rows.Cast(Of DataGridViewRow).All(Function(r) r.Visible))
        ' Reloaded from the drawing, saved, zoomed, minimized.
        h.Node("24").@sump = "95.5"
        Aperta("botao_recarregar")
        Assert.Equal(95.5, V("DCFM", 0))
        Aperta("SalvarDwgToolStripMenuItem")
        Assert.Contains("sump=""95.5""", File.ReadAllText(h.DrawingFile))
        G.ClearSelection()
        G.Rows(1).Selected = True
        For Each b In {"botao_zoom", "botao_zoomais", "botao_zoommenos", "botao_minimiza"}
            Aperta(b)
        Next
        Assert.Matches("Zoom: \(-5, 50\) - \(55, 50\)\s+Zoom: 2X\s+Zoom: 0.5X", h.Printed)
        Assert.Equal(FormWindowState.Minimized, calc.WindowState)
    End Sub
End Class
