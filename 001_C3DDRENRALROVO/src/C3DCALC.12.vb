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

#Region " Windows Form Designer generated code "




#End Region


    Public Structure exportline
        Public dn As Integer
        Public gid As String
        Public ext As Double
        Public tipo As String
    End Structure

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
            Me.recalc_planilha()
        End If
        Me.DOSCROLL = Not (Me.DOSCROLL)


    End Sub

    Private Sub BOX_EXAGERO_TextChanged(sender As System.Object, e As System.EventArgs) Handles BOX_EXAGERO.TextChanged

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

    Private Sub EscolherToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EscolherToolStripMenuItem.Click

        Dim NCOR As New CORES
        NCOR.ShowDialog()
        Me.desenha_perfil()
    End Sub

    Private Sub BT_RESUMO_Click(sender As System.Object, e As System.EventArgs) Handles BT_RESUMO.Click
        Dim PTUBO As Collection = C3DRENESG.get_lista(C3DRENESG.LPIPE_TYPE, LTUBO)
        Dim PSTRUT As Collection = C3DRENESG.get_lista(C3DRENESG.LSTRUCTURE_TYPE, Nothing)


        ' Passes True unless ClipboardCopyMode is Disable (0).
        Dim NRESUMO As New RESUMO(PSTRUT, PTUBO, Me.semec, Me.seman, Me.srmec, Me.srmean, 0 <> Me.DataGridView1.ClipboardCopyMode, Me.Text)

        NRESUMO.ShowDialog()


    End Sub

End Class
