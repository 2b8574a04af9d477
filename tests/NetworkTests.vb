' The network commands of COMANDOS.vb, run through the plug-in as the host loads it, on the sample drawing:
' Rede 1 (20..24, 25..28), Rede 2 (inlet 61, manhole 62, pipe 63, pipe 64 not in the part list, open at its end).
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.Host
Imports Xunit

''' <summary>
''' Returned as Object so a test can set a control's properties late-bound or assign it to a typed
''' variable without a cast; Find searches all nested controls and takes the first match, so a
''' missing name throws inside the dialog handler, which Host turns into an "In a dialog" failure of
''' Run.
''' </summary>
Public Class NetworkTests
    Private Shared Function Ctl(f As Form, name As String) As Object
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Joins the name attributes of the direct children of that kind in document order; a network
    ''' with none gives an empty string, so Names(rede2, "pipe") &amp; Names(rede2, "structure")
    ''' reads "T-6" when Rede 2 holds pipe T-6 and no structure.
    ''' </summary>
    Private Shared Function Names(net As XElement, kind As String) As String
        Return String.Join(" ", net.Elements(kind).Select(Function(e) e.@name))
    End Function

    <Fact>
    Public Sub C3DDrawProf_preselects_the_parts_between_the_picks_and_queues_the_profile_command()
        Dim h As New Host
        ' The answers are the two picks, then handle 50 for the queued profile command; the
        ' implicit selection alternates structure and pipe along the path from 20 to 23.
        Dim o = h.Run("C3DDrawProf", "20", "23", "50")
        Assert.Contains("Seleção implícita: 20 25 21 26 22 27 23" & vbLf & "Comando: AddNetworkPartsToProf" & vbLf & "Comando: (handent ""50"")", o)
        Assert.Contains("Os elementos estão em redes diferentes", h.Run("C3DDrawProf", "20", "61"))
        ' Setting an XML attribute to Nothing removes it, so pipe 26 no longer ends at 22 and the
        ' path from 20 to 23 is cut.
        h.Node("26").@end = Nothing
        Assert.Contains("Não foi encontrado caminho entre os elementos", h.Run("C3DDrawProf", "20", "23"))
        ' An empty answer to the second pick ends the command before anything is queued.
        Assert.DoesNotContain("Comando:", h.Run("C3DDrawProf", "20", ""))
    End Sub

    <Fact>
    Public Sub C3DDrawAlign_queues_the_command_a_handle_per_part_and_an_empty_line()
        Dim h As New Host
        ' Built from the path from 24 to 23: pipe 28 links 24 to 21, then the same parts as in the
        ' profile test, ending with an empty command line.
        Dim q = "Comando: AeccCreateAlignFromNetwork" & String.Concat({"24", "28", "21", "26", "22", "27", "23"}.Select(Function(x) vbLf & "Comando: (handent """ & x & """)")) & vbLf & "Comando: " & vbLf
        Assert.EndsWith(q, h.Run("C3DDrawAlign", "24", "23"))
    End Sub

    <Fact>
    Public Sub C3DFINDCAT_prints_the_catalog_xml_of_the_parts_family_or_H75()
        Dim h As New Host
        Assert.Matches("catalog/Metric\\Tubo_concreto\.xml", h.Run("C3DFINDCAT", "25"))
        h.Node("61").Elements("f").Single(Function(f) f.@n = "PrtID").@v = "00000000-0000-0000-0000-000000000000"
        Assert.Contains("Arquivo do catálogo não encontrado", h.Run("C3DFINDCAT", "61"))
    End Sub

    <Fact>
    Public Sub C3Dlabels_labels_the_parts_lacking_the_styles_and_sets_the_drop_labels_by_Deg()
        Dim h As New Host
        ' Label 43 is added on pipe 28 with the Degrau style; the command is expected to delete
        ' it.
        Drawing.Current.Root.Add(<label handle="43" type="AeccDbPipeLabel" dxf="AECC_PIPE_LABEL" part="28" style="Degrau"/>)
        Dim lists As String = Nothing
        ' Registered before Run because the handler hooks Application.Idle and must be waiting
        ' when the modal dialog opens; it records the combo items and list items as "combo;list",
        ' then picks styles, types the minimum height with a decimal comma and presses OK.
        Host.OnDialogs(Sub(f)
                           lists = String.Join(",", CType(Ctl(f, "cb_struc"), ComboBox).Items.Cast(Of String)) & ";" & String.Join(",", CType(Ctl(f, "lst_strucs"), ListBox).Items.Cast(Of String))
                           Ctl(f, "cb_degrau").SelectedItem = "Degrau"
                           Ctl(f, "cb_tq").SelectedItem = "Tubo de queda"
                           Ctl(f, "tb_hmin").Text = "0,5"
                           f.AcceptButton.PerformClick()
                       End Sub)
        Dim o = h.Run("C3Dlabels")
        ' The first combo item and the list ending are checked through the single joined string.
        Assert.StartsWith("Nome da estrutura;", lists)
        Assert.EndsWith(";Rede 1,Rede 2", lists)
        Assert.Contains("Comando: (DEFUN *FL* (H S)", o)
        ' Each entry holds a handle, a closing quote, a space and an opening quote, giving for
        ' example (*FL* "21" "Nome da estrutura").
        For Each l In {"21"" ""Nome da estrutura", "62"" ""Nome da estrutura", "26"" ""Nome do tubo", "64"" ""Nome do tubo", "25"" ""Degrau", "28"" ""Tubo de queda"}
            Assert.Contains("(*FL* """ & l & """)", o)
        Next
        Assert.DoesNotContain("(*FL* ""20""", o)
        Assert.DoesNotContain("(*FL* ""25"" ""Nome do tubo", o)
        Assert.Null(h.Node("43"))
        Assert.Null(h.Node("42"))
        Assert.NotNull(h.Node("40"))
        ' A cancelled dialog must leave no queued command.
        Host.OnDialogs(Sub(f) f.CancelButton.PerformClick())
        Assert.DoesNotContain("Comando:", h.Run("C3Dlabels"))
    End Sub

    <Fact>
    Public Sub C3DRotStruc_and_C3DSetAlign_turn_the_structures_and_give_them_their_nearest_alignment()
        Dim h As New Host
        h.Run("C3DRotStruc", "20 61", "1B 1E")
        ' Compared to nine decimal places, as the rotation is stored as text.
        Assert.Equal(-Math.PI / 2, CDbl(h.Node("20").Attribute("rotation")), 9)
        Assert.Equal(Math.PI / 4, CDbl(h.Node("61").Attribute("rotation")), 9)
        ' PV-B, after PV-C, projects onto none of the alignments and keeps its rotation.
        h.Run("C3DRotStruc", "22 21", "1E")
        Assert.Equal(-Math.PI / 2, CDbl(h.Node("22").@rotation), 9)
        ' Checked as exact text, so PV-B's attribute must not even be rewritten.
        Assert.Equal("0", h.Node("21").@rotation)
        h.Run("C3DSetAlign", "20 61", "1B 1E")
        Assert.Equal({"Eixo 1", "Eixo 2"}, {h.Node("20").@alignment, h.Node("61").@alignment})
    End Sub

    <Fact>
    Public Sub C3DoffsetStruc_moves_the_structures_within_the_tolerance_to_the_offset_with_their_pipe_ends()
        Dim h As New Host
        ' The answers are the selection, alignment 1B, offset 4 and tolerance 1.5; the pipe ends
        ' attached to 21 must follow it to y 49.
        h.Run("C3DoffsetStruc", "21 24", "1B", "4", "1.5")
        Assert.Equal("49", h.Node("21").@y)
        Assert.Equal({"49", "49", "49"}, {h.Node("25").@ey, h.Node("26").@sy, h.Node("28").@ey})
        Assert.Equal("80", h.Node("24").@y)
        ' Only ends on a moved structure move: 24 keeps y 80 and the start of 25 stays at 50.
        Assert.Equal("50", h.Node("25").@sy)
    End Sub

    <Fact>
    Public Sub C3DRecon_drops_every_connection_and_rebuilds_them_by_position()
        Dim h As New Host
        ' The wrong end on 25 and the small shifts of the 27 end and the 26 start test that
        ' connections are rebuilt from coordinates, not from the old links.
        h.Node("25").@end = "22"
        h.Node("27").@ex = "100.05"
        h.Node("26").@sx = "40.5"
        Dim o = h.Run("C3DRecon", "25")
        ' Its report uses vbCrLf and tabs, unlike the vbLf of queued commands.
        Assert.Contains("Estrutura PV-B:" & vbCrLf & vbTab & "T-1[f]" & vbCrLf & vbTab & "T-4[f]" & vbCrLf & "Estrutura PV-C:" & vbCrLf & vbTab & "T-2[f]" & vbCrLf & vbTab & "T-3[i]" & vbCrLf & "Estrutura PV-D:" & vbCrLf & vbTab & "T-3[f]", o)
        Assert.Equal({"20", "21", Nothing, "22", "23"}, {h.Node("25").@start, h.Node("25").@end, h.Node("26").@start, h.Node("26").@end, h.Node("27").@end})
        ' Pipe 63 in Rede 2 keeps its connection to 62.
        Assert.Equal("62", h.Node("63").@end)
    End Sub

    <Fact>
    Public Sub C3DJoin_moves_the_first_network_into_the_second_keeping_what_the_part_list_lacks()
        Dim h As New Host
        Assert.Equal("Os dois elementos estão na mesma rede", h.RunToMessage("C3DJoin", "25", "26"))
        ' A refused join must move nothing, as the next two assertions confirm.
        Assert.Contains("Tubo T-6 não encontrado na lista de peças", h.Run("C3DJoin", "63", "25"))
        Dim rede1 = h.Node("1D"), rede2 = h.Node("60")
        Assert.Equal("PV-A PV-B PV-C PV-D PV-E BL-1 PV-F", Names(rede1, "structure"))
        Assert.Equal("T-6", Names(rede2, "pipe") & Names(rede2, "structure"))
        ' The calc sheet's part data of a structure goes with it.
        h.Node("20").Add(<f n="CoefC" v="0.6" t="1"/>, <f n="CoefTC" v="12" t="1"/>, <f n="CIni" v="1.5" t="1"/>)
        ' The part list size gets the same fields with zeros, so the assertion below shows that
        ' the structure's own values win over the size's.
        Drawing.Current.Root.Descendants("size").Single(Function(s) s.@name = "PV 1000").Add(<f n="CoefC" v="0" t="1"/>, <f n="CoefTC" v="0" t="1"/>, <f n="CIni" v="0" t="1"/>)
        h.Run("C3DJoin", "25", "64")
        Assert.Null(h.Node("1D"))
        ' Moved pipes are appended after T-6, in their old order.
        Assert.Equal("T-6 T-1 T-2 T-3 T-4 T-5", Names(rede2, "pipe"))
        Dim pva = rede2.Elements("structure").Single(Function(s) s.@name = "PV-A")
        Assert.Equal({"0.6", "12", "1.5"}, {"CoefC", "CoefTC", "CIni"}.Select(Function(n) pva.Elements("f").Single(Function(f) f.@n = n).@v).ToArray())
        ' Object 30's link must point at PV-A as it now sits in Rede 2.
        Assert.Equal(pva.@handle, h.Node("30").<xdata>.<v>.Value)
    End Sub

    <Fact>
    Public Sub C3DelArea_unlinks_the_area_from_its_structure_from_any_of_the_linked_objects()
        Dim h As New Host
        ' First unlinked from the area object 31; afterwards from structure 24 itself.
        h.Run("C3DelArea", "31")
        Assert.Empty(h.Node("20").<xdata>)
        Assert.Empty(h.Node("30").<xdata>)
        Assert.Null(h.Node("31"))
        Assert.Null(h.Node("32"))
        h.Run("C3DelArea", "24")
        Assert.Empty(h.Node("24").<xdata>)
        Assert.Empty(h.Node("33").<xdata>)
        Assert.Null(h.Node("34"))
        Assert.Null(h.Node("35"))
    End Sub

    ''' <summary>Picks the size at that path of SUBSTPV's tree (part list, family, size) and presses OK.</summary>
    Private Shared Sub ChooseSize(family As Integer, size As Integer)
        Host.OnDialogs(Sub(f)
                           Dim tv As TreeView = Ctl(f, "TREELISTA")
                           tv.SelectedNode = tv.Nodes(0).Nodes(family).Nodes(size)
                           f.AcceptButton.PerformClick()
                       End Sub)
    End Sub

    <Fact>
    Public Sub C3DSubstTb_and_C3DSubstPV_put_the_chosen_size_in_place_keeping_names_and_connections()
        Dim h As New Host
        ' The fourth size of the first family, which the assertions show as DN 600.
        ChooseSize(0, 3)
        h.Run("C3DSubstTb", "25 26")
        For Each p In {h.Node("25"), h.Node("26")}
            Assert.Equal("DN 600", p.Elements("f").Single(Function(f) f.@n = "PrtSN").@v)
            Assert.Equal("600", p.Elements("f").Single(Function(f) f.@n = "PID").@v)
        Next
        Assert.Equal({"T-1", "20", "21", "T-2", "21", "22"}, {"25", "26"}.SelectMany(Function(x) {h.Node(x).@name, h.Node(x).@start, h.Node(x).@end}).ToArray())
        ' A selection of two families asks whether to filter by a sample's family first.
        ChooseSize(0, 1)
        ' The answers are the selection, the Filtrar choice and 61 as the sample, so only parts of
        ' 61's family are replaced and 62 keeps PV 1000.
        Dim o = h.Run("C3DSubstPV", "61 62", "Filtrar", "61")
        Assert.Contains("Foram selecionados elementos de tipos diferentes <Filtrar Todos>", o)
        Assert.Equal("PV 1200", h.Node("61").Elements("f").Single(Function(f) f.@n = "PrtSN").@v)
        Assert.Equal("PV 1000", h.Node("62").Elements("f").Single(Function(f) f.@n = "PrtSN").@v)
        Assert.Equal("BL-1", h.Node("61").@name)
    End Sub

    <Fact>
    Public Sub C3DNum_numbers_the_network_from_the_start_number_and_offers_it_next_time()
        Dim h As New Host
        ' The first run offers 1 as the default start number.
        Dim o = h.Run("C3DNum", "25", "10")
        Assert.Contains("Número inicial <1>", o)
        Assert.Equal("11 12 13 14 10", Names(h.Node("1D"), "structure"))
        Assert.Equal(".11 .12 .13 .10", Names(h.Node("1D"), "pipe"))
        Assert.Equal("Poçodevisita", h.Node("20").@description)
        ' The start number is kept in the network's C3DRENESG_NUM xdata and offered as the default
        ' next time; the empty answer accepts it and gives the same names.
        Assert.Equal("10", h.Node("1D").<xdata>.Single(Function(x) x.@app = "C3DRENESG_NUM").<v>.Value)
        Assert.Contains("Número inicial <10>", h.Run("C3DNum", "25", ""))
        Assert.Equal("11 12 13 14 10", Names(h.Node("1D"), "structure"))
    End Sub

    <Fact>
    Public Sub C3DNum_refuses_a_network_with_an_open_pipe_or_two_outlets()
        Dim h As New Host
        Assert.Equal("O tubo T-6 não tem estrutura final", h.RunToMessage("C3DNum", "63"))
        ' Removing pipe 26 splits Rede 1, leaving two outlets.
        h.Node("26").Remove()
        Assert.Equal("A rede tem mais de uma saída: PV-D e PV-B", h.RunToMessage("C3DNum", "25"))
        ' A refused numbering leaves the names unchanged.
        Assert.Equal("PV-A", h.Node("20").@name)
    End Sub

    <Fact>
    Public Sub C3DMoveToNetWork_moves_the_parts_into_the_named_network_creating_it_with_the_only_part_list()
        Dim h As New Host
        h.Run("C3DMoveToNetWork", "61 62 63", "Rede 3")
        Dim rede3 = Drawing.Current.Root.Elements("network").Single(Function(n) n.@name = "Rede 3")
        Assert.Equal("Padrão", rede3.@partlist)
        Assert.Equal("BL-1 PV-F T-5", Names(rede3, "structure") & " " & Names(rede3, "pipe"))
        Assert.Equal("T-6", Names(h.Node("60"), "pipe") & Names(h.Node("60"), "structure"))
        ' Parts moved into an existing network are appended after those already in it.
        h.Run("C3DMoveToNetWork", "20 25", "Rede 3")
        Assert.Equal("BL-1 PV-F PV-A T-5 T-1", Names(rede3, "structure") & " " & Names(rede3, "pipe"))
    End Sub

    <Fact>
    Public Sub C3DSETSURF_gives_the_parts_the_named_surface_and_refuses_an_unknown_name()
        Dim h As New Host
        ' Surfaces are removed first, so the asserted values can only come from the command.
        h.Node("20").@surface = Nothing
        h.Node("25").@surface = Nothing
        h.Run("C3DSETSURF", "20 25 1B", "TN")
        Assert.Equal({"TN", "TN"}, {h.Node("20").@surface, h.Node("25").@surface})
        Assert.Contains("Ops!", h.Run("C3DSETSURF", "21", "XX"))
    End Sub

    <Fact>
    Public Sub Help_commands_ask_the_viewer_for_the_chm_and_C3DrenReg_for_its_support_page_as_the_licence_refuses()
        ' Runs the host script as its own process rather than through Host; closing stdin ends the
        ' scripted input, and ReadToEnd waits until the output closes.
        Dim p = Process.Start(New ProcessStartInfo("bash", "stubs/start " & Host.Build & " stubs/sample/drawing.xml") With {
            .WorkingDirectory = Host.Root, .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        p.StandardInput.Write("C3DrenRalrovoAjuda" & vbLf & "C3DrenReg" & vbLf & "QUIT" & vbLf)
        p.StandardInput.Close()
        Dim o = p.StandardOutput.ReadToEnd()
        Assert.Matches("HELP: \S+/c3drenesg\.chm\n", o)
        Assert.Matches("HELP: \S+/c3drenesg\.chm::/\./Suporte\.html\n", o)
    End Sub
End Class
