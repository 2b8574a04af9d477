' Shows a dialog tree of pipe part catalogs for choosing a part size in one network domain. The
' constructor fills the tree from one given part list, or from every list in the active document's
' settings. retrieve_list nests that domain's families, their sizes and each size's data fields
' under each list. Selecting a size node enables OK and records it in ESCOLHIDO; either button
' only closes the form.
Imports Autodesk.AECC.Interop.Pipe
Imports Autodesk.AECC.Interop.UiPipe
Imports C3DRENESG


Public Class SUBSTPV
    ' The chosen size node, read after the dialog closes: the tree may drop its selection with its window.
    Public ESCOLHIDO As TreeNode
    Public Sub New(ByVal dom As AeccPipeNetworkDomain, ByVal PL As Autodesk.AECC.Interop.Pipe.AeccPartList)
        InitializeComponent()
        Dim Sett As Autodesk.AECC.Interop.Pipe.AeccPipeSettingsRoot
        Sett = C3DRENESG.PipeApp.ActiveDocument.Settings
        ' Without a given part list, each list in the document settings gets its own root node.
        If PL Is Nothing Then
            For Each PL In Sett.PartLists
                retrieve_list(PL, dom)
            Next
        Else
            retrieve_list(PL, dom)
        End If
        Me.Text = H(6)
        BTOK.Text = H(205)
        BTCANCL.Text = H(204)
    End Sub


    Public Sub retrieve_list(ByVal pl As Autodesk.AECC.Interop.Pipe.AeccPartList, ByVal dom As Autodesk.AECC.Interop.Pipe.AeccPipeNetworkDomain)
        Dim F As Autodesk.AECC.Interop.Pipe.AeccPartFamily
        Dim p As Autodesk.AECC.Interop.Pipe.AeccPartSizeFilter
        Dim LN As TreeNode
        LN = TREELISTA.Nodes.Add(pl.Name)
        LN.Tag = pl
        LN.ImageKey = "PL.PNG"
        LN.SelectedImageKey = "PL.PNG"
        Dim TG, TG2 As Integer
        TG = 0
        For Each F In pl
            If F.Domain = dom Then
                Dim NF As TreeNode
                NF = LN.Nodes.Add(F.Name)
                ' TG counts every family in the list, including those of other domains, so this
                ' tag is the family's position in the list rather than in the tree.
                NF.Tag = TG
                NF.ImageKey = "PF.PNG"
                TG2 = 0
                For Each p In F.SizeFilters
                    Dim NF2 As TreeNode = NF.Nodes.Add(p.Name)
                    ' The tag is the size's position within its family's size filters.
                    NF2.Tag = TG2
                    TG2 = TG2 + 1
                    If dom = AeccPipeNetworkDomain.aeccDomStructure Then
                        NF2.ImageKey = "PV.PNG"
                        NF2.SelectedImageKey = "PV.PNG"
                    Else
                        NF2.ImageKey = "TB.PNG"
                        NF2.SelectedImageKey = "TB.PNG"
                    End If
                    For i As Integer = 0 To p.PartDataRecord.Count - 1
                        ' A data field that throws while being read is left out; the remaining
                        ' fields of the size are still listed.
                        Try
                            Dim NF22 As TreeNode = NF2.Nodes.Add(p.PartDataRecord.Item(i).Name & " = " & p.PartDataRecord.Item(i).Tag & " " & p.PartDataRecord.Item(i).Units & " (" & p.PartDataRecord.Item(i).Description & ")")
                            NF22.ImageKey = "prop.png"
                            NF22.SelectedImageKey = "prop.png"
                        Catch ex As Exception
                        End Try
                    Next
                Next

            End If
            TG = TG + 1
        Next
    End Sub

    Private Sub BTCANCL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTCANCL.Click
        Me.Close()
    End Sub

    Private Sub BTOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTOK.Click
        Me.Close()
    End Sub

    Private Sub TREELISTA_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TREELISTA.AfterSelect
        ' Only size nodes carry these image keys, so OK stays disabled while a list, family or
        ' data field is selected.
        BTOK.Enabled = (e.Node.ImageKey = "PV.PNG") Or (e.Node.ImageKey = "TB.PNG")
        ESCOLHIDO = e.Node
    End Sub
End Class
