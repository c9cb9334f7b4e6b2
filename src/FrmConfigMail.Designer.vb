<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfigMail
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Tb_Servidor = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Tb_Porta = New System.Windows.Forms.TextBox()
        Me.Ck_SSL = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tb_Emissor = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Tb_Password = New System.Windows.Forms.TextBox()
        Me.BtConf = New System.Windows.Forms.Button()
        Me.Bt_sair = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Tb_Servidor)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Tb_Porta)
        Me.GroupBox1.Controls.Add(Me.Ck_SSL)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Tb_Emissor)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Tb_Password)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(472, 165)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SMTP"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 20)
        Me.Label1.Text = "Servidor"
        '
        'Tb_Servidor
        '
        Me.Tb_Servidor.Location = New System.Drawing.Point(98, 25)
        Me.Tb_Servidor.Name = "Tb_Servidor"
        Me.Tb_Servidor.Size = New System.Drawing.Size(355, 20)
        Me.Tb_Servidor.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(7, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 20)
        Me.Label2.Text = "Porta"
        '
        'Tb_Porta
        '
        Me.Tb_Porta.Location = New System.Drawing.Point(98, 55)
        Me.Tb_Porta.MaxLength = 5
        Me.Tb_Porta.Name = "Tb_Porta"
        Me.Tb_Porta.Size = New System.Drawing.Size(74, 20)
        Me.Tb_Porta.TabIndex = 20
        '
        'Ck_SSL
        '
        Me.Ck_SSL.Location = New System.Drawing.Point(200, 55)
        Me.Ck_SSL.Name = "Ck_SSL"
        Me.Ck_SSL.Size = New System.Drawing.Size(74, 20)
        Me.Ck_SSL.TabIndex = 30
        Me.Ck_SSL.Text = "SSL"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(7, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 20)
        Me.Label3.Text = "eMail Emissor"
        '
        'Tb_Emissor
        '
        Me.Tb_Emissor.Location = New System.Drawing.Point(98, 85)
        Me.Tb_Emissor.Name = "Tb_Emissor"
        Me.Tb_Emissor.Size = New System.Drawing.Size(355, 20)
        Me.Tb_Emissor.TabIndex = 40
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(7, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 20)
        Me.Label4.Text = "Password"
        '
        'Tb_Password
        '
        Me.Tb_Password.Location = New System.Drawing.Point(98, 115)
        Me.Tb_Password.Name = "Tb_Password"
        Me.Tb_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Tb_Password.Size = New System.Drawing.Size(355, 20)
        Me.Tb_Password.TabIndex = 50
        '
        'BtConf
        '
        Me.BtConf.Location = New System.Drawing.Point(5, 176)
        Me.BtConf.Name = "BtConf"
        Me.BtConf.Size = New System.Drawing.Size(75, 23)
        Me.BtConf.TabIndex = 60
        Me.BtConf.Text = "&Confirmar"
        Me.BtConf.UseVisualStyleBackColor = True
        '
        'Bt_sair
        '
        Me.Bt_sair.CausesValidation = False
        Me.Bt_sair.Location = New System.Drawing.Point(402, 176)
        Me.Bt_sair.Name = "Bt_sair"
        Me.Bt_sair.Size = New System.Drawing.Size(75, 23)
        Me.Bt_sair.TabIndex = 70
        Me.Bt_sair.Text = "&Sair"
        Me.Bt_sair.UseVisualStyleBackColor = True
        '
        'FrmConfigMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 206)
        Me.Controls.Add(Me.Bt_sair)
        Me.Controls.Add(Me.BtConf)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmConfigMail"
        Me.Text = "Configuração eMail"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Tb_Servidor As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Tb_Porta As System.Windows.Forms.TextBox
    Friend WithEvents Ck_SSL As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Tb_Emissor As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Tb_Password As System.Windows.Forms.TextBox
    Friend WithEvents BtConf As System.Windows.Forms.Button
    Friend WithEvents Bt_sair As System.Windows.Forms.Button
End Class
