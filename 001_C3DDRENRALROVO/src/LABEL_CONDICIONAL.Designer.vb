<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LABEL_CONDICIONAL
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cb_struc = New System.Windows.Forms.ComboBox()
        Me.chk_struc = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cb_tubos = New System.Windows.Forms.ComboBox()
        Me.chk_tubos = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.tb_hmin = New System.Windows.Forms.TextBox()
        Me.chk_tq = New System.Windows.Forms.CheckBox()
        Me.cb_tq = New System.Windows.Forms.ComboBox()
        Me.cb_degrau = New System.Windows.Forms.ComboBox()
        Me.chk_degrau = New System.Windows.Forms.CheckBox()
        Me.bt_cancel = New System.Windows.Forms.Button()
        Me.bt_ok = New System.Windows.Forms.Button()
        Me.bt_ajuda = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lst_strucs = New System.Windows.Forms.ListBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cb_struc)
        Me.GroupBox1.Controls.Add(Me.chk_struc)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(243, 81)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ESTRUTURAS"
        '
        'cb_struc
        '
        Me.cb_struc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_struc.FormattingEnabled = True
        Me.cb_struc.Location = New System.Drawing.Point(6, 46)
        Me.cb_struc.Name = "cb_struc"
        Me.cb_struc.Size = New System.Drawing.Size(231, 21)
        Me.cb_struc.TabIndex = 1
        '
        'chk_struc
        '
        Me.chk_struc.AutoSize = True
        Me.chk_struc.Location = New System.Drawing.Point(6, 23)
        Me.chk_struc.Name = "chk_struc"
        Me.chk_struc.Size = New System.Drawing.Size(122, 17)
        Me.chk_struc.TabIndex = 0
        Me.chk_struc.Text = "Label nas Estruturas"
        Me.chk_struc.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cb_tubos)
        Me.GroupBox2.Controls.Add(Me.chk_tubos)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 99)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(243, 81)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "TUBOS"
        '
        'cb_tubos
        '
        Me.cb_tubos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_tubos.FormattingEnabled = True
        Me.cb_tubos.Location = New System.Drawing.Point(6, 46)
        Me.cb_tubos.Name = "cb_tubos"
        Me.cb_tubos.Size = New System.Drawing.Size(231, 21)
        Me.cb_tubos.TabIndex = 1
        '
        'chk_tubos
        '
        Me.chk_tubos.AutoSize = True
        Me.chk_tubos.Location = New System.Drawing.Point(6, 23)
        Me.chk_tubos.Name = "chk_tubos"
        Me.chk_tubos.Size = New System.Drawing.Size(105, 17)
        Me.chk_tubos.TabIndex = 0
        Me.chk_tubos.Text = "Label nos Tubos"
        Me.chk_tubos.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.tb_hmin)
        Me.GroupBox3.Controls.Add(Me.chk_tq)
        Me.GroupBox3.Controls.Add(Me.cb_tq)
        Me.GroupBox3.Controls.Add(Me.cb_degrau)
        Me.GroupBox3.Controls.Add(Me.chk_degrau)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 186)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(243, 147)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "DEGRAU"
        '
        'tb_hmin
        '
        Me.tb_hmin.Location = New System.Drawing.Point(137, 119)
        Me.tb_hmin.Name = "tb_hmin"
        Me.tb_hmin.Size = New System.Drawing.Size(100, 20)
        Me.tb_hmin.TabIndex = 17
        '
        'chk_tq
        '
        Me.chk_tq.AutoSize = True
        Me.chk_tq.Location = New System.Drawing.Point(6, 69)
        Me.chk_tq.Name = "chk_tq"
        Me.chk_tq.Size = New System.Drawing.Size(139, 17)
        Me.chk_tq.TabIndex = 16
        Me.chk_tq.Text = "Label de tubo de queda"
        Me.chk_tq.UseVisualStyleBackColor = True
        '
        'cb_tq
        '
        Me.cb_tq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_tq.FormattingEnabled = True
        Me.cb_tq.Location = New System.Drawing.Point(6, 92)
        Me.cb_tq.Name = "cb_tq"
        Me.cb_tq.Size = New System.Drawing.Size(231, 21)
        Me.cb_tq.TabIndex = 15
        '
        'cb_degrau
        '
        Me.cb_degrau.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_degrau.FormattingEnabled = True
        Me.cb_degrau.Location = New System.Drawing.Point(6, 42)
        Me.cb_degrau.Name = "cb_degrau"
        Me.cb_degrau.Size = New System.Drawing.Size(231, 21)
        Me.cb_degrau.TabIndex = 8
        '
        'chk_degrau
        '
        Me.chk_degrau.AutoSize = True
        Me.chk_degrau.Location = New System.Drawing.Point(6, 19)
        Me.chk_degrau.Name = "chk_degrau"
        Me.chk_degrau.Size = New System.Drawing.Size(103, 17)
        Me.chk_degrau.TabIndex = 7
        Me.chk_degrau.Text = "Label de degrau"
        Me.chk_degrau.UseVisualStyleBackColor = True
        '
        'bt_cancel
        '
        Me.bt_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bt_cancel.Location = New System.Drawing.Point(284, 363)
        Me.bt_cancel.Name = "bt_cancel"
        Me.bt_cancel.Size = New System.Drawing.Size(75, 23)
        Me.bt_cancel.TabIndex = 4
        Me.bt_cancel.Text = "Cancela"
        Me.bt_cancel.UseVisualStyleBackColor = True
        '
        'bt_ok
        '
        Me.bt_ok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bt_ok.Location = New System.Drawing.Point(446, 363)
        Me.bt_ok.Name = "bt_ok"
        Me.bt_ok.Size = New System.Drawing.Size(75, 23)
        Me.bt_ok.TabIndex = 5
        Me.bt_ok.Text = "OK"
        Me.bt_ok.UseVisualStyleBackColor = True
        '
        'bt_ajuda
        '
        Me.bt_ajuda.Location = New System.Drawing.Point(365, 363)
        Me.bt_ajuda.Name = "bt_ajuda"
        Me.bt_ajuda.Size = New System.Drawing.Size(75, 23)
        Me.bt_ajuda.TabIndex = 6
        Me.bt_ajuda.Text = "Ajuda"
        Me.bt_ajuda.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lst_strucs)
        Me.GroupBox4.Location = New System.Drawing.Point(261, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(260, 321)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "PipeNetworks"
        '
        'lst_strucs
        '
        Me.lst_strucs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_strucs.FormattingEnabled = True
        Me.lst_strucs.Location = New System.Drawing.Point(3, 16)
        Me.lst_strucs.Name = "lst_strucs"
        Me.lst_strucs.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst_strucs.Size = New System.Drawing.Size(254, 290)
        Me.lst_strucs.TabIndex = 0
        '
        'LABEL_CONDICIONAL
        '
        Me.AcceptButton = Me.bt_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bt_cancel
        Me.ClientSize = New System.Drawing.Size(533, 398)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.bt_ajuda)
        Me.Controls.Add(Me.bt_ok)
        Me.Controls.Add(Me.bt_cancel)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LABEL_CONDICIONAL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LABEL_CONDICIONAL"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_struc As System.Windows.Forms.ComboBox
    Friend WithEvents chk_struc As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_tubos As System.Windows.Forms.ComboBox
    Friend WithEvents chk_tubos As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_degrau As System.Windows.Forms.ComboBox
    Friend WithEvents chk_degrau As System.Windows.Forms.CheckBox
    Friend WithEvents tb_hmin As System.Windows.Forms.TextBox
    Friend WithEvents chk_tq As System.Windows.Forms.CheckBox
    Friend WithEvents cb_tq As System.Windows.Forms.ComboBox
    Friend WithEvents bt_cancel As System.Windows.Forms.Button
    Friend WithEvents bt_ok As System.Windows.Forms.Button
    Friend WithEvents bt_ajuda As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lst_strucs As System.Windows.Forms.ListBox
End Class
