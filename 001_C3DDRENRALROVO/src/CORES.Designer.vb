<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CORES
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.P_LAMINA = New System.Windows.Forms.PictureBox()
        Me.P_PROFMAX = New System.Windows.Forms.PictureBox()
        Me.P_COBRIMENTO = New System.Windows.Forms.PictureBox()
        Me.P_TUBO2 = New System.Windows.Forms.PictureBox()
        Me.P_TUBOERR = New System.Windows.Forms.PictureBox()
        Me.P_TUBO = New System.Windows.Forms.PictureBox()
        Me.P_PV = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.P_BACKGROUND = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.P_TERRENO = New System.Windows.Forms.PictureBox()
        CType(Me.P_LAMINA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_PROFMAX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_COBRIMENTO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_TUBO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_TUBOERR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_TUBO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_PV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_BACKGROUND, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_TERRENO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Estruturas"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Tubos"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Tubos Invertidos"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Outros Tubos"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Cobrimento"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Profundidade"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 123)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Lâmina d'água"
        '
        'P_LAMINA
        '
        Me.P_LAMINA.Location = New System.Drawing.Point(104, 123)
        Me.P_LAMINA.Name = "P_LAMINA"
        Me.P_LAMINA.Size = New System.Drawing.Size(40, 13)
        Me.P_LAMINA.TabIndex = 12
        Me.P_LAMINA.TabStop = False
        '
        'P_PROFMAX
        '
        Me.P_PROFMAX.Location = New System.Drawing.Point(104, 104)
        Me.P_PROFMAX.Name = "P_PROFMAX"
        Me.P_PROFMAX.Size = New System.Drawing.Size(40, 13)
        Me.P_PROFMAX.TabIndex = 10
        Me.P_PROFMAX.TabStop = False
        '
        'P_COBRIMENTO
        '
        Me.P_COBRIMENTO.Location = New System.Drawing.Point(104, 85)
        Me.P_COBRIMENTO.Name = "P_COBRIMENTO"
        Me.P_COBRIMENTO.Size = New System.Drawing.Size(40, 13)
        Me.P_COBRIMENTO.TabIndex = 8
        Me.P_COBRIMENTO.TabStop = False
        '
        'P_TUBO2
        '
        Me.P_TUBO2.Location = New System.Drawing.Point(104, 66)
        Me.P_TUBO2.Name = "P_TUBO2"
        Me.P_TUBO2.Size = New System.Drawing.Size(40, 13)
        Me.P_TUBO2.TabIndex = 6
        Me.P_TUBO2.TabStop = False
        '
        'P_TUBOERR
        '
        Me.P_TUBOERR.Location = New System.Drawing.Point(104, 47)
        Me.P_TUBOERR.Name = "P_TUBOERR"
        Me.P_TUBOERR.Size = New System.Drawing.Size(40, 13)
        Me.P_TUBOERR.TabIndex = 4
        Me.P_TUBOERR.TabStop = False
        '
        'P_TUBO
        '
        Me.P_TUBO.Location = New System.Drawing.Point(104, 28)
        Me.P_TUBO.Name = "P_TUBO"
        Me.P_TUBO.Size = New System.Drawing.Size(40, 13)
        Me.P_TUBO.TabIndex = 2
        Me.P_TUBO.TabStop = False
        '
        'P_PV
        '
        Me.P_PV.Location = New System.Drawing.Point(104, 9)
        Me.P_PV.Name = "P_PV"
        Me.P_PV.Size = New System.Drawing.Size(40, 13)
        Me.P_PV.TabIndex = 0
        Me.P_PV.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 142)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Fundo"
        '
        'P_BACKGROUND
        '
        Me.P_BACKGROUND.Location = New System.Drawing.Point(104, 142)
        Me.P_BACKGROUND.Name = "P_BACKGROUND"
        Me.P_BACKGROUND.Size = New System.Drawing.Size(40, 13)
        Me.P_BACKGROUND.TabIndex = 14
        Me.P_BACKGROUND.TabStop = False
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.Location = New System.Drawing.Point(10, 180)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(134, 23)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 161)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Terreno"
        '
        'P_TERRENO
        '
        Me.P_TERRENO.Location = New System.Drawing.Point(104, 161)
        Me.P_TERRENO.Name = "P_TERRENO"
        Me.P_TERRENO.Size = New System.Drawing.Size(40, 13)
        Me.P_TERRENO.TabIndex = 17
        Me.P_TERRENO.TabStop = False
        '
        'CORES
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(160, 211)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.P_TERRENO)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.P_BACKGROUND)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.P_LAMINA)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.P_PROFMAX)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.P_COBRIMENTO)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.P_TUBO2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.P_TUBOERR)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.P_TUBO)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.P_PV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CORES"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CORES"
        Me.TopMost = True
        CType(Me.P_LAMINA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_PROFMAX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_COBRIMENTO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_TUBO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_TUBOERR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_TUBO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_PV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_BACKGROUND, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_TERRENO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents P_PV As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents P_TUBO As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents P_TUBOERR As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents P_TUBO2 As PictureBox
    Friend WithEvents Label5 As Label
    Friend WithEvents P_COBRIMENTO As PictureBox
    Friend WithEvents Label6 As Label
    Friend WithEvents P_PROFMAX As PictureBox
    Friend WithEvents Label7 As Label
    Friend WithEvents P_LAMINA As PictureBox
    Friend WithEvents Label8 As Label
    Friend WithEvents P_BACKGROUND As PictureBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents P_TERRENO As PictureBox
End Class
