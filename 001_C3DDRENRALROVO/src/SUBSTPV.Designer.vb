<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SUBSTPV
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SUBSTPV))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BTCANCL = New System.Windows.Forms.Button()
        Me.BTOK = New System.Windows.Forms.Button()
        Me.TREELISTA = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 240)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(284, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BTCANCL)
        Me.Panel1.Controls.Add(Me.BTOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 205)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(284, 35)
        Me.Panel1.TabIndex = 1
        '
        'BTCANCL
        '
        Me.BTCANCL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTCANCL.Location = New System.Drawing.Point(116, 6)
        Me.BTCANCL.Name = "BTCANCL"
        Me.BTCANCL.Size = New System.Drawing.Size(75, 23)
        Me.BTCANCL.TabIndex = 1
        Me.BTCANCL.Text = "Cancel"
        Me.BTCANCL.UseVisualStyleBackColor = True
        '
        'BTOK
        '
        Me.BTOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BTOK.Enabled = False
        Me.BTOK.Location = New System.Drawing.Point(197, 6)
        Me.BTOK.Name = "BTOK"
        Me.BTOK.Size = New System.Drawing.Size(75, 23)
        Me.BTOK.TabIndex = 0
        Me.BTOK.Text = "OK"
        Me.BTOK.UseVisualStyleBackColor = True
        '
        'TREELISTA
        '
        Me.TREELISTA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TREELISTA.ImageIndex = 0
        Me.TREELISTA.ImageList = Me.ImageList1
        Me.TREELISTA.Location = New System.Drawing.Point(0, 0)
        Me.TREELISTA.Name = "TREELISTA"
        Me.TREELISTA.SelectedImageIndex = 0
        Me.TREELISTA.Size = New System.Drawing.Size(284, 205)
        Me.TREELISTA.TabIndex = 2
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "PF.png")
        Me.ImageList1.Images.SetKeyName(1, "PL.png")
        Me.ImageList1.Images.SetKeyName(2, "PV.png")
        Me.ImageList1.Images.SetKeyName(3, "TB.png")
        Me.ImageList1.Images.SetKeyName(4, "prop.png")
        '
        'SUBSTPV
        '
        Me.AcceptButton = Me.BTOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BTCANCL
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Controls.Add(Me.TREELISTA)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "SUBSTPV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Substituir Estruturas"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TREELISTA As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents BTOK As System.Windows.Forms.Button
    Friend WithEvents BTCANCL As System.Windows.Forms.Button
End Class
