<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RESUMO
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.DTRESUMO = New System.Windows.Forms.DataGridView()
        Me.ITEM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QTD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UND = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DTRESUMO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 396)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(352, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'DTRESUMO
        '
        Me.DTRESUMO.AllowUserToAddRows = False
        Me.DTRESUMO.AllowUserToDeleteRows = False
        Me.DTRESUMO.AllowUserToOrderColumns = True
        Me.DTRESUMO.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DTRESUMO.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DTRESUMO.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DTRESUMO.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ITEM, Me.QTD, Me.UND})
        Me.DTRESUMO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DTRESUMO.Location = New System.Drawing.Point(0, 0)
        Me.DTRESUMO.Name = "DTRESUMO"
        Me.DTRESUMO.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        Me.DTRESUMO.Size = New System.Drawing.Size(352, 396)
        Me.DTRESUMO.TabIndex = 2
        '
        'ITEM
        '
        Me.ITEM.HeaderText = "Item"
        Me.ITEM.Name = "ITEM"
        Me.ITEM.ReadOnly = True
        Me.ITEM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ITEM.Width = 33
        '
        'QTD
        '
        DataGridViewCellStyle1.Format = "N2"
        Me.QTD.DefaultCellStyle = DataGridViewCellStyle1
        Me.QTD.HeaderText = "Qtd"
        Me.QTD.Name = "QTD"
        Me.QTD.ReadOnly = True
        Me.QTD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.QTD.Width = 30
        '
        'UND
        '
        Me.UND.HeaderText = "Und"
        Me.UND.Name = "UND"
        Me.UND.ReadOnly = True
        Me.UND.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.UND.Width = 33
        '
        'RESUMO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(352, 418)
        Me.Controls.Add(Me.DTRESUMO)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "RESUMO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RESUMO"
        Me.TopMost = True
        CType(Me.DTRESUMO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents DTRESUMO As System.Windows.Forms.DataGridView
    Friend WithEvents ITEM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QTD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UND As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
