' The calc sheet's buttons and menus: each is clicked on the sheet that C3DCalc shows.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.Host
Imports Xunit

Public Class SheetHandlerTests
    ''' <summary>Opens C3DCalc in drainage mode on the sample network, runs the actions on the sheet and then on each dialog it opens, then closes the sheet.</summary>
    Private Shared Function OnSheet(act As Action(Of Form), ParamArray dialogs As Action(Of Form)()) As Host
        Dim h As New Host
        Dim sheet As Action(Of Form) = Sub(f)
                                           act(f)
                                           f.Close()
                                       End Sub
        Host.OnDialogs({sheet}.Concat(dialogs).ToArray())
        h.Run("C3DCalc", "25", "Drenagem")
        Return h
    End Function

    Private Shared Function Ctl(f As Form, name As String) As Object
        Return f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Function Var(f As Form, name As String) As Object
        Return f.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static).GetValue(f)
    End Function

    Private Shared Function Grid(f As Form) As DataGridView
        Return Ctl(f, "DataGridView1")
    End Function

    ''' <summary>Runs the action and puts the INI file back as it was.</summary>
    Private Shared Sub KeepingIni(act As Action)
        Dim ini = Path.Combine(Path.GetDirectoryName(Host.Root & "/"), If(Host.Build = "2010", "002", "001") & "_C3DDRENRALROVO/src/bin/Debug/net48/C3D_DREN_RALROVO.INI")
        Dim kept = File.ReadAllBytes(ini)
        Try
            act()
        Finally
            File.WriteAllBytes(ini, kept)
        End Try
    End Sub

    <Fact>
    Public Sub Undo_and_redo_swap_an_edit_and_numbering_is_one_more_undo_point()
        OnSheet(Sub(f)
                    Dim g = Grid(f)
                    Dim before = g.Item("DCFM", 0).Value
                    g.Item("DPRFM", 0).Value = 2.5
                    Dim edited = g.Item("DCFM", 0).Value
                    Assert.NotEqual(before, edited)
                    Ctl(f, "BOTAO_DESFAZER").PerformClick()
                    Assert.Equal(before, g.Item("DCFM", 0).Value)
                    Assert.False(Ctl(f, "BOTAO_DESFAZER").Enabled)
                    Ctl(f, "BOTAO_REFAZER").PerformClick()
                    Assert.Equal(edited, g.Item("DCFM", 0).Value)
                    Assert.False(Ctl(f, "BOTAO_REFAZER").Enabled)
                    Dim name = g.Rows(0).HeaderCell.Value
                    Ctl(f, "BT_NUMERA").PerformClick()
                    Assert.True(Var(f, "RENUM"))
                    Assert.Equal("2", Ctl(f, "ul").Text)
                    Assert.StartsWith("PoçodevisitaRede 1-PV-E->", name)
                    Assert.StartsWith("PoçodevisitaRede 1-1->", g.Rows(0).HeaderCell.Value)
                End Sub)
    End Sub
    Private Shared Function Setting(f As Form, name As String) As Object
        Return f.GetType().Assembly.GetType("C3D_DREN_RALROVO.C3DRENESG").GetField(name).GetValue(Nothing)
    End Function

    Private Shared Function Ini() As String
        Return File.ReadAllText(Path.Combine(Host.Root, If(Host.Build = "2010", "002", "001") & "_C3DDRENRALROVO/src/bin/Debug/net48/C3D_DREN_RALROVO.INI"))
    End Function

    <Fact>
    Public Sub Column_menus_show_hide_choose_and_save_the_visible_columns()
        KeepingIni(Sub()
                       OnSheet(Sub(f)
                                   Dim g = Grid(f)
                                   Ctl(f, "DesmarcarTodasToolStripMenuItem").PerformClick()
                                   Assert.False(g.Columns("DEXT").Visible)
                                   Ctl(f, "VerTodasToolStripMenuItem").PerformClick()
                                   Assert.True(g.Columns("DEXT").Visible)
                                   Assert.False(g.Columns("DTT").Visible)
                                   Ctl(f, "EscolherToolStripMenuItem1").PerformClick()
                                   Assert.False(g.Columns("DEXT").Visible)
                                   Ctl(f, "SalvarEstadoToolStripMenuItem").PerformClick()
                               End Sub,
                               Sub(c)
                                   Dim d As DataGridView = Ctl(c, "DataGridView3")
                                   d.Rows.Cast(Of DataGridViewRow).First(Function(r) r.HeaderCell.Value = "DEXT").Cells("VISIVEL").Value = False
                                   c.Close()
                               End Sub)
                       Console.WriteLine("INI>>" & Ini())
                       Dim cols = Text.RegularExpressions.Regex.Match(Ini(), "DREN_COLS=(.*)").Groups(1).Value.Trim().Split({", "}, StringSplitOptions.None)
                       Assert.Contains("CFM", cols)
                       Assert.DoesNotContain("EXT", cols)
                   End Sub)
    End Sub

    <Fact>
    Public Sub Options_toggles_and_the_rain_equation_change_the_sheet_and_the_options_are_saved()
        KeepingIni(Sub()
                       OnSheet(Sub(f)
                                   For Each t In {"OP_AUTOCORRIGE:AUTOCORRIGEDECL", "OP_AUTODN:CORRIGEDPROF", "OP_GERATRIZ:ALINHAGERATRIZ"}
                                       Dim label = Ctl(f, t.Split(":")(0)), before = Setting(f, t.Split(":")(1)), text = label.Text
                                       label.PerformClick()
                                       Assert.NotEqual(before, Setting(f, t.Split(":")(1)))
                                       Assert.NotEqual(text, label.Text)
                                   Next
                                   Ctl(f, "MN_OPCOES").PerformClick()
                                   Assert.Contains("AUTOCORRIGEDECL=" & Setting(f, "AUTOCORRIGEDECL").ToString(), Ini())
                                   Dim eq = Var(f, "N_EQ")
                                   Ctl(f, "EscolherEquaçãoDeChuvaToolStripMenuItem").PerformClick()
                                   Assert.NotEqual(eq, Var(f, "N_EQ"))
                                   Assert.Equal("1", Ctl(f, "ul").Text)
                               End Sub,
                               Sub(o)
                                   Ctl(o, "CHK_AUTO").Checked = Not Ctl(o, "CHK_AUTO").Checked
                                   o.Close()
                               End Sub,
                               Sub(q)
                                   Dim d As DataGridView = Ctl(q, "DTGV_EQ")
                                   d.ClearSelection()
                                   d.Rows.Cast(Of DataGridViewRow).Last().Selected = True
                                   Ctl(q, "BT_OK").PerformClick()
                               End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub Inversions_are_removed_and_head_rows_hidden_and_shown()
        OnSheet(Sub(f)
                    Dim g = Grid(f)
                    g.Item("DINCTB", 0).Value = -0.01
                    Assert.True(g.Item("DINCTB", 0).Value < 0)
                    Ctl(f, "EliminarInversõesToolStripMenuItem").PerformClick()
                    Assert.True(g.Item("DINCTB", 0).Value > 0)
                    Ctl(f, "EsconderIníciosDeTrechoToolStripMenuItem").PerformClick()
                    Assert.Equal({False, False, True, True, True}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Visible).ToArray())
                    Ctl(f, "MostrarTudoToolStripMenuItem").PerformClick()
                    Assert.True(g.Rows.Cast(Of DataGridViewRow).All(Function(r) r.Visible))
                End Sub)
    End Sub

    <Fact>
    Public Sub Drawing_buttons_reload_save_zoom_and_minimize()
        Dim h = OnSheet(Sub(f)
                            Drawing.Current.Find("24").@sump = "95.5"
                            Ctl(f, "botao_recarregar").PerformClick()
                            Assert.Equal(95.5, CDbl(Grid(f).Item("DCFM", 0).Value))
                            Ctl(f, "SalvarDwgToolStripMenuItem").PerformClick()
                            Ctl(f, "botao_zoom").PerformClick()
                            Ctl(f, "botao_zoomais").PerformClick()
                            Ctl(f, "botao_zoommenos").PerformClick()
                            Ctl(f, "botao_minimiza").PerformClick()
                            Assert.Equal(FormWindowState.Minimized, f.WindowState)
                        End Sub)
        Assert.Contains("sump=""95.5""", File.ReadAllText(h.DrawingFile))
        Assert.Matches("Zoom: \(.*\)[\s\S]*Zoom: 2X[\s\S]*Zoom: 0.5X", h.Printed)
    End Sub
End Class
