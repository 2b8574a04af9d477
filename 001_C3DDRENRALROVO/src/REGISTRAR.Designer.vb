<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class REGISTRAR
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
        Me.TB_SERIAL = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TB_ACCESS = New System.Windows.Forms.TextBox()
        Me.BTOK = New System.Windows.Forms.Button()
        Me.BTCANCEL = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TB_SERIAL)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.Size = New System.Drawing.Size(277, 46)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Serial"
        '
        'TB_SERIAL
        '
        Me.TB_SERIAL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TB_SERIAL.Location = New System.Drawing.Point(5, 18)
        Me.TB_SERIAL.Name = "TB_SERIAL"
        Me.TB_SERIAL.ReadOnly = True
        Me.TB_SERIAL.Size = New System.Drawing.Size(267, 20)
        Me.TB_SERIAL.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.TB_ACCESS)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Location = New System.Drawing.Point(0, 46)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox2.Size = New System.Drawing.Size(277, 62)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Access Code"
        '
        'TB_ACCESS
        '
        Me.TB_ACCESS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TB_ACCESS.Location = New System.Drawing.Point(5, 18)
        Me.TB_ACCESS.Name = "TB_ACCESS"
        Me.TB_ACCESS.Size = New System.Drawing.Size(267, 20)
        Me.TB_ACCESS.TabIndex = 0
        '
        'BTOK
        '
        Me.BTOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BTOK.Location = New System.Drawing.Point(114, 127)
        Me.BTOK.Name = "BTOK"
        Me.BTOK.Size = New System.Drawing.Size(75, 23)
        Me.BTOK.TabIndex = 2
        Me.BTOK.Text = "OK"
        Me.BTOK.UseVisualStyleBackColor = True
        '
        'BTCANCEL
        '
        Me.BTCANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTCANCEL.Location = New System.Drawing.Point(195, 127)
        Me.BTCANCEL.Name = "BTCANCEL"
        Me.BTCANCEL.Size = New System.Drawing.Size(75, 23)
        Me.BTCANCEL.TabIndex = 3
        Me.BTCANCEL.Text = "Cancel"
        Me.BTCANCEL.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(5, 127)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(103, 23)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Get Acces Code"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(252, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Press ""Get Access Code"" button to obtain this code"
        '
        'REGISTRAR
        '
        Me.AcceptButton = Me.BTOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BTCANCEL
        Me.ClientSize = New System.Drawing.Size(277, 160)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.BTCANCEL)
        Me.Controls.Add(Me.BTOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "REGISTRAR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "REGISTRAR"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TB_SERIAL As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TB_ACCESS As System.Windows.Forms.TextBox
    Friend WithEvents BTOK As System.Windows.Forms.Button
    Friend WithEvents BTCANCEL As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
