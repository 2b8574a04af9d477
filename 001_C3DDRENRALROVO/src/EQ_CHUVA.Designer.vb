<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EQ_CHUVA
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
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.DTGV_EQ = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CCIDADE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CESTADO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CEQ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BT_OK = New System.Windows.Forms.Button()
        Me.BT_CANCEL = New System.Windows.Forms.Button()
        CType(Me.DTGV_EQ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 241)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(659, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'DTGV_EQ
        '
        Me.DTGV_EQ.AllowUserToAddRows = False
        Me.DTGV_EQ.AllowUserToDeleteRows = False
        Me.DTGV_EQ.AllowUserToOrderColumns = True
        Me.DTGV_EQ.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DTGV_EQ.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DTGV_EQ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DTGV_EQ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.CCIDADE, Me.CESTADO, Me.CEQ})
        Me.DTGV_EQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DTGV_EQ.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DTGV_EQ.Location = New System.Drawing.Point(0, 0)
        Me.DTGV_EQ.Name = "DTGV_EQ"
        Me.DTGV_EQ.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DTGV_EQ.Size = New System.Drawing.Size(659, 241)
        Me.DTGV_EQ.TabIndex = 1
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Width = 43
        '
        'CCIDADE
        '
        Me.CCIDADE.DataPropertyName = "CIDADE"
        Me.CCIDADE.HeaderText = "Cidade"
        Me.CCIDADE.Name = "CCIDADE"
        Me.CCIDADE.ReadOnly = True
        Me.CCIDADE.Width = 65
        '
        'CESTADO
        '
        Me.CESTADO.DataPropertyName = "ESTADO"
        Me.CESTADO.HeaderText = "Estado"
        Me.CESTADO.Name = "CESTADO"
        Me.CESTADO.ReadOnly = True
        Me.CESTADO.Width = 65
        '
        'CEQ
        '
        Me.CEQ.DataPropertyName = "EQ"
        Me.CEQ.HeaderText = "Equação"
        Me.CEQ.Name = "CEQ"
        Me.CEQ.ReadOnly = True
        Me.CEQ.Width = 75
        '
        'BT_OK
        '
        Me.BT_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BT_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BT_OK.Location = New System.Drawing.Point(429, 241)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.Size = New System.Drawing.Size(75, 23)
        Me.BT_OK.TabIndex = 2
        Me.BT_OK.Text = "OK"
        Me.BT_OK.UseVisualStyleBackColor = True
        '
        'BT_CANCEL
        '
        Me.BT_CANCEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BT_CANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BT_CANCEL.Location = New System.Drawing.Point(510, 241)
        Me.BT_CANCEL.Name = "BT_CANCEL"
        Me.BT_CANCEL.Size = New System.Drawing.Size(75, 23)
        Me.BT_CANCEL.TabIndex = 3
        Me.BT_CANCEL.Text = "Cancela"
        Me.BT_CANCEL.UseVisualStyleBackColor = True
        '
        'EQ_CHUVA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(659, 263)
        Me.Controls.Add(Me.BT_CANCEL)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.DTGV_EQ)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "EQ_CHUVA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EQ_CHUVA"
        Me.TopMost = True
        CType(Me.DTGV_EQ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents DTGV_EQ As System.Windows.Forms.DataGridView
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CCIDADE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CESTADO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CEQ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_CANCEL As System.Windows.Forms.Button
End Class
