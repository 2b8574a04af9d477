<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OPCOES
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
        Me.GB_IDIOMA = New System.Windows.Forms.GroupBox()
        Me.CMB_IDIOMA = New System.Windows.Forms.ComboBox()
        Me.GB_LIMITE = New System.Windows.Forms.GroupBox()
        Me.BOX_ERROS = New System.Windows.Forms.TextBox()
        Me.GB_DN = New System.Windows.Forms.GroupBox()
        Me.CHK_ALINHA = New System.Windows.Forms.CheckBox()
        Me.CHK_CORRIGE = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CHK_AUTO = New System.Windows.Forms.CheckBox()
        Me.GB_IDIOMA.SuspendLayout()
        Me.GB_LIMITE.SuspendLayout()
        Me.GB_DN.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GB_IDIOMA
        '
        Me.GB_IDIOMA.Controls.Add(Me.CMB_IDIOMA)
        Me.GB_IDIOMA.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GB_IDIOMA.Location = New System.Drawing.Point(0, 204)
        Me.GB_IDIOMA.Name = "GB_IDIOMA"
        Me.GB_IDIOMA.Size = New System.Drawing.Size(284, 54)
        Me.GB_IDIOMA.TabIndex = 79
        Me.GB_IDIOMA.TabStop = False
        Me.GB_IDIOMA.Text = "Idioma"
        '
        'CMB_IDIOMA
        '
        Me.CMB_IDIOMA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CMB_IDIOMA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IDIOMA.FormattingEnabled = True
        Me.CMB_IDIOMA.Location = New System.Drawing.Point(3, 16)
        Me.CMB_IDIOMA.Name = "CMB_IDIOMA"
        Me.CMB_IDIOMA.Size = New System.Drawing.Size(278, 21)
        Me.CMB_IDIOMA.TabIndex = 0
        '
        'GB_LIMITE
        '
        Me.GB_LIMITE.Controls.Add(Me.BOX_ERROS)
        Me.GB_LIMITE.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GB_LIMITE.Location = New System.Drawing.Point(0, 140)
        Me.GB_LIMITE.Name = "GB_LIMITE"
        Me.GB_LIMITE.Size = New System.Drawing.Size(284, 64)
        Me.GB_LIMITE.TabIndex = 80
        Me.GB_LIMITE.TabStop = False
        Me.GB_LIMITE.Text = "Limite de erros"
        '
        'BOX_ERROS
        '
        Me.BOX_ERROS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BOX_ERROS.Location = New System.Drawing.Point(3, 16)
        Me.BOX_ERROS.Name = "BOX_ERROS"
        Me.BOX_ERROS.Size = New System.Drawing.Size(278, 20)
        Me.BOX_ERROS.TabIndex = 78
        '
        'GB_DN
        '
        Me.GB_DN.Controls.Add(Me.CHK_ALINHA)
        Me.GB_DN.Controls.Add(Me.CHK_CORRIGE)
        Me.GB_DN.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GB_DN.Location = New System.Drawing.Point(0, 73)
        Me.GB_DN.Name = "GB_DN"
        Me.GB_DN.Size = New System.Drawing.Size(284, 67)
        Me.GB_DN.TabIndex = 81
        Me.GB_DN.TabStop = False
        Me.GB_DN.Text = "Ao alterar o diâmetro ou cotas"
        '
        'CHK_ALINHA
        '
        Me.CHK_ALINHA.AutoSize = True
        Me.CHK_ALINHA.Location = New System.Drawing.Point(6, 42)
        Me.CHK_ALINHA.Name = "CHK_ALINHA"
        Me.CHK_ALINHA.Size = New System.Drawing.Size(135, 17)
        Me.CHK_ALINHA.TabIndex = 78
        Me.CHK_ALINHA.Text = "Alinhar geratriz superior"
        Me.CHK_ALINHA.UseVisualStyleBackColor = True
        '
        'CHK_CORRIGE
        '
        Me.CHK_CORRIGE.AutoSize = True
        Me.CHK_CORRIGE.Location = New System.Drawing.Point(6, 19)
        Me.CHK_CORRIGE.Name = "CHK_CORRIGE"
        Me.CHK_CORRIGE.Size = New System.Drawing.Size(124, 17)
        Me.CHK_CORRIGE.TabIndex = 77
        Me.CHK_CORRIGE.Text = "Corrigir Profundidade"
        Me.CHK_CORRIGE.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CHK_AUTO)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(284, 54)
        Me.GroupBox1.TabIndex = 82
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ao alterar profundidade"
        '
        'CHK_AUTO
        '
        Me.CHK_AUTO.AutoSize = True
        Me.CHK_AUTO.Location = New System.Drawing.Point(6, 19)
        Me.CHK_AUTO.Name = "CHK_AUTO"
        Me.CHK_AUTO.Size = New System.Drawing.Size(139, 17)
        Me.CHK_AUTO.TabIndex = 0
        Me.CHK_AUTO.Text = "Auto corrigir declividade"
        Me.CHK_AUTO.UseVisualStyleBackColor = True
        '
        'OPCOES
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 258)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GB_DN)
        Me.Controls.Add(Me.GB_LIMITE)
        Me.Controls.Add(Me.GB_IDIOMA)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OPCOES"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opções"
        Me.TopMost = True
        Me.GB_IDIOMA.ResumeLayout(False)
        Me.GB_LIMITE.ResumeLayout(False)
        Me.GB_LIMITE.PerformLayout()
        Me.GB_DN.ResumeLayout(False)
        Me.GB_DN.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GB_IDIOMA As System.Windows.Forms.GroupBox
    Friend WithEvents CMB_IDIOMA As System.Windows.Forms.ComboBox
    Friend WithEvents GB_LIMITE As System.Windows.Forms.GroupBox
    Friend WithEvents BOX_ERROS As System.Windows.Forms.TextBox
    Friend WithEvents GB_DN As System.Windows.Forms.GroupBox
    Friend WithEvents CHK_CORRIGE As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_ALINHA As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CHK_AUTO As System.Windows.Forms.CheckBox
End Class
