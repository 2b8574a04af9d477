''' <summary>
''' Lists the active document's part lists by name; plindex is the index of the chosen one.
''' </summary>
Public Class CHOOSEPARTLIST
    Inherits System.Windows.Forms.Form
    Friend WithEvents LB_PARTLIST As New ListBox With {.Dock = DockStyle.Top, .Height = 150}
    Friend WithEvents BT_OK As New Button With {.DialogResult = DialogResult.OK, .Enabled = False, .Location = New Point(110, 160)}
    Friend WithEvents BT_CANCEL As New Button With {.DialogResult = DialogResult.Cancel, .Location = New Point(195, 160)}
    ''' <summary>
    ''' Stays -1 until a row is picked; after that it is the list box position, which follows the
    ''' order in which the PartLists collection is enumerated, since the names are added in that
    ''' order.
    ''' </summary>
    Public plindex As Integer = -1

    Public Sub New()
        Text = "Lista de peças"
        ClientSize = New Size(280, 190)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Controls.AddRange({LB_PARTLIST, BT_OK, BT_CANCEL})
        AcceptButton = BT_OK
        CancelButton = BT_CANCEL
        For Each PL As Autodesk.AECC.Interop.Pipe.AeccPartList In C3DRENESG.PipeApp.ActiveDocument.Settings.PartLists
            LB_PARTLIST.Items.Add(PL.Name)
        Next
        BT_OK.Text = H(205)
        BT_CANCEL.Text = H(204)
    End Sub

    Private Sub LB_PARTLIST_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LB_PARTLIST.SelectedIndexChanged
        plindex = LB_PARTLIST.SelectedIndex
        ' OK is enabled only for a real selection, so the dialog cannot close with DialogResult.OK
        ' while plindex is still -1.
        BT_OK.Enabled = (plindex <> -1)
    End Sub
End Class
