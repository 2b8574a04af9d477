Imports Autodesk.AutoCAD.ApplicationServices
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Interop
Imports Autodesk.AutoCAD.Windows
Imports Autodesk.AECC.Interop.Pipe
Imports Autodesk.AECC.Interop.Land
Imports Autodesk.AECC.Interop.UiLand
Imports Autodesk.AECC.Interop.UiPipe
Imports System.Windows
Imports System.Runtime.InteropServices.Marshal

Public Class LABEL_CONDICIONAL


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' The active document's pipe-network label styles feed all four combo boxes: structure
        ' label styles go to cb_struc, and pipe label styles go to the other three.
        Dim estilos As AeccPipeNetworkLabelStyles = CType(PipeApp.ActiveDocument, Object).PipeNetworkLabelStyles
        For Each estilo As IAeccLabelStyle In estilos.StructureLabelStyles

            cb_struc.Items.Add(estilo.Name)

        Next
        ' Each pipe label style is added to three lists, so cb_tubos, cb_degrau and cb_tq hold the
        ' same names in the same order.
        For Each estilo As IAeccLabelStyle In estilos.PipeLabelStyles

            cb_tubos.Items.Add(estilo.Name)
            cb_degrau.Items.Add(estilo.Name)
            cb_tq.Items.Add(estilo.Name)

        Next

        ' Setting index 0 throws when a list is empty, so the drawing needs at least one structure
        ' label style and one pipe label style.
        cb_tubos.SelectedIndex = 0
        cb_degrau.SelectedIndex = 0
        cb_tq.SelectedIndex = 0
        cb_struc.SelectedIndex = 0

        ' Only each network's name is stored in the list, not the network object.
        For Each eRede As AeccPipeNetwork In PipeApp.ActiveDocument.PipeNetworks

            lst_strucs.Items.Add(eRede.Name)

        Next

        ' Assigning the returned value to Checked relies on VB's implicit string-to-Boolean
        ' conversion. The CheckedChanged handlers below run only when a loaded value differs from
        ' the checkbox's designer state.
        chk_struc.Checked = GPPS(INIFILE, "LABELS", "ESTRUTURAS", "TRUE")
        chk_tubos.Checked = GPPS(INIFILE, "LABELS", "TUBOS", "TRUE")
        chk_degrau.Checked = GPPS(INIFILE, "LABELS", "DEGRAU", "TRUE")
        chk_tq.Checked = GPPS(INIFILE, "LABELS", "TUBOQUEDA", "TRUE")



    End Sub

    ''' <summary>
    ''' Both buttons only close the form.
    ''' </summary>
    Private Sub bt_ok_Click(sender As Object, e As EventArgs) Handles bt_ok.Click
        Me.Close()
    End Sub

    Private Sub bt_cancel_Click(sender As Object, e As EventArgs) Handles bt_cancel.Click
        Me.Close()
    End Sub

    Private Sub chk_struc_CheckedChanged(sender As Object, e As EventArgs) Handles chk_struc.CheckedChanged
        cb_struc.Enabled = chk_struc.Checked
    End Sub

    Private Sub chk_tubos_CheckedChanged(sender As Object, e As EventArgs) Handles chk_tubos.CheckedChanged
        cb_tubos.Enabled = chk_tubos.Checked
    End Sub

    ''' <summary>
    ''' cb_tq and tb_hmin are enabled only when chk_degrau and chk_tq are both checked, while chk_tq
    ''' follows chk_degrau alone.
    ''' </summary>
    Private Sub chk_degrau_CheckedChanged(sender As Object, e As EventArgs) Handles chk_degrau.CheckedChanged
        cb_degrau.Enabled = chk_degrau.Checked
        cb_tq.Enabled = chk_degrau.Checked
        chk_tq.Enabled = chk_degrau.Checked
        cb_tq.Enabled = chk_degrau.Checked And chk_tq.Checked
        tb_hmin.Enabled = chk_degrau.Checked And chk_tq.Checked
    End Sub

    ''' <summary>
    ''' Uses the same combined condition as chk_degrau's handler, so toggling either box gives the
    ''' same enabled state.
    ''' </summary>
    Private Sub chk_tq_CheckedChanged(sender As Object, e As EventArgs) Handles chk_tq.CheckedChanged
        cb_tq.Enabled = chk_degrau.Checked And chk_tq.Checked
        tb_hmin.Enabled = chk_degrau.Checked And chk_tq.Checked
    End Sub
End Class
