<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CALCTC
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
        Me.BOX_L = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.BOX_INI = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.BOX_FIM = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.BOX_TC = New System.Windows.Forms.TextBox
        Me.BTOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'BOX_L
        '
        Me.BOX_L.Location = New System.Drawing.Point(86, 6)
        Me.BOX_L.Name = "BOX_L"
        Me.BOX_L.Size = New System.Drawing.Size(100, 20)
        Me.BOX_L.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "L (m)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Cota início"
        '
        'BOX_INI
        '
        Me.BOX_INI.Location = New System.Drawing.Point(86, 32)
        Me.BOX_INI.Name = "BOX_INI"
        Me.BOX_INI.Size = New System.Drawing.Size(100, 20)
        Me.BOX_INI.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Cota fim"
        '
        'BOX_FIM
        '
        Me.BOX_FIM.Location = New System.Drawing.Point(86, 58)
        Me.BOX_FIM.Name = "BOX_FIM"
        Me.BOX_FIM.Size = New System.Drawing.Size(100, 20)
        Me.BOX_FIM.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "TC (min)"
        '
        'BOX_TC
        '
        Me.BOX_TC.Location = New System.Drawing.Point(86, 84)
        Me.BOX_TC.Name = "BOX_TC"
        Me.BOX_TC.ReadOnly = True
        Me.BOX_TC.Size = New System.Drawing.Size(100, 20)
        Me.BOX_TC.TabIndex = 8
        '
        'BTOK
        '
        Me.BTOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BTOK.Location = New System.Drawing.Point(15, 119)
        Me.BTOK.Name = "BTOK"
        Me.BTOK.Size = New System.Drawing.Size(171, 23)
        Me.BTOK.TabIndex = 10
        Me.BTOK.Text = "OK"
        Me.BTOK.UseVisualStyleBackColor = True
        '
        'CALCTC
        '
        Me.AcceptButton = Me.BTOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(206, 152)
        Me.Controls.Add(Me.BTOK)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.BOX_TC)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.BOX_FIM)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BOX_INI)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BOX_L)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CALCTC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calcular TC"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BOX_L As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BOX_INI As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BOX_FIM As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BOX_TC As System.Windows.Forms.TextBox
    Friend WithEvents BTOK As System.Windows.Forms.Button
End Class
