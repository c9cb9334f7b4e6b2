<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmParametros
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
        Me.Tb_Pasta = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tb_Ano = New System.Windows.Forms.TextBox()
        Me.Tb_Serie = New System.Windows.Forms.TextBox()
        Me.Tb_Doc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Bt_sair = New System.Windows.Forms.Button()
        Me.BtConf = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Bt_EMail = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Tb_Assunto = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Tb_BCC = New System.Windows.Forms.TextBox()
        Me.Tb_CC = New System.Windows.Forms.TextBox()
        Me.Tb_Para = New System.Windows.Forms.TextBox()
        Me.Tb_Remete = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Tb_Pasta)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Tb_Ano)
        Me.GroupBox1.Controls.Add(Me.Tb_Serie)
        Me.GroupBox1.Controls.Add(Me.Tb_Doc)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(472, 231)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Tb_Pasta
        '
        Me.Tb_Pasta.Location = New System.Drawing.Point(98, 137)
        Me.Tb_Pasta.MaxLength = 0
        Me.Tb_Pasta.Name = "Tb_Pasta"
        Me.Tb_Pasta.Size = New System.Drawing.Size(355, 20)
        Me.Tb_Pasta.TabIndex = 870
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(7, 137)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 20)
        Me.Label3.TabIndex = 869
        Me.Label3.Text = "Pasta"
        '
        'Tb_Ano
        '
        Me.Tb_Ano.Location = New System.Drawing.Point(98, 90)
        Me.Tb_Ano.MaxLength = 6
        Me.Tb_Ano.Name = "Tb_Ano"
        Me.Tb_Ano.Size = New System.Drawing.Size(74, 20)
        Me.Tb_Ano.TabIndex = 868
        '
        'Tb_Serie
        '
        Me.Tb_Serie.Location = New System.Drawing.Point(98, 60)
        Me.Tb_Serie.MaxLength = 10
        Me.Tb_Serie.Name = "Tb_Serie"
        Me.Tb_Serie.Size = New System.Drawing.Size(74, 20)
        Me.Tb_Serie.TabIndex = 867
        '
        'Tb_Doc
        '
        Me.Tb_Doc.Location = New System.Drawing.Point(98, 30)
        Me.Tb_Doc.MaxLength = 6
        Me.Tb_Doc.Name = "Tb_Doc"
        Me.Tb_Doc.Size = New System.Drawing.Size(74, 20)
        Me.Tb_Doc.TabIndex = 866
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(7, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 20)
        Me.Label2.TabIndex = 856
        Me.Label2.Text = "Ano  ENF"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 20)
        Me.Label1.TabIndex = 855
        Me.Label1.Text = "Série  ENF"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(7, 30)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 20)
        Me.Label11.TabIndex = 854
        Me.Label11.Text = "Doc ENF"
        '
        'Bt_sair
        '
        Me.Bt_sair.CausesValidation = False
        Me.Bt_sair.Location = New System.Drawing.Point(934, 242)
        Me.Bt_sair.Name = "Bt_sair"
        Me.Bt_sair.Size = New System.Drawing.Size(75, 23)
        Me.Bt_sair.TabIndex = 874
        Me.Bt_sair.Text = "&Sair"
        Me.Bt_sair.UseVisualStyleBackColor = True
        '
        'BtConf
        '
        Me.BtConf.Location = New System.Drawing.Point(5, 242)
        Me.BtConf.Name = "BtConf"
        Me.BtConf.Size = New System.Drawing.Size(75, 23)
        Me.BtConf.TabIndex = 873
        Me.BtConf.Text = "&Confirmar"
        Me.BtConf.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Tb_Assunto)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Bt_EMail)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Tb_BCC)
        Me.GroupBox2.Controls.Add(Me.Tb_CC)
        Me.GroupBox2.Controls.Add(Me.Tb_Para)
        Me.GroupBox2.Controls.Add(Me.Tb_Remete)
        Me.GroupBox2.Location = New System.Drawing.Point(491, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(518, 224)
        Me.GroupBox2.TabIndex = 875
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Fornecedor"
        '
        'Bt_EMail
        '
        Me.Bt_EMail.Location = New System.Drawing.Point(9, 185)
        Me.Bt_EMail.Name = "Bt_EMail"
        Me.Bt_EMail.Size = New System.Drawing.Size(75, 23)
        Me.Bt_EMail.TabIndex = 719
        Me.Bt_EMail.Text = "&e-mail"
        Me.Bt_EMail.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 79)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 20)
        Me.Label9.TabIndex = 718
        Me.Label9.Text = "Assunto"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Tb_Assunto
        '
        Me.Tb_Assunto.Location = New System.Drawing.Point(109, 79)
        Me.Tb_Assunto.MaxLength = 0
        Me.Tb_Assunto.Name = "Tb_Assunto"
        Me.Tb_Assunto.Size = New System.Drawing.Size(382, 20)
        Me.Tb_Assunto.TabIndex = 717
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 139)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 20)
        Me.Label10.TabIndex = 716
        Me.Label10.Text = "BCC"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 20)
        Me.Label4.TabIndex = 715
        Me.Label4.Text = "CC"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 49)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(78, 20)
        Me.Label17.TabIndex = 712
        Me.Label17.Text = "Para"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(6, 19)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(78, 20)
        Me.Label18.TabIndex = 711
        Me.Label18.Text = "Remetente"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Tb_BCC
        '
        Me.Tb_BCC.Location = New System.Drawing.Point(109, 139)
        Me.Tb_BCC.MaxLength = 0
        Me.Tb_BCC.Name = "Tb_BCC"
        Me.Tb_BCC.Size = New System.Drawing.Size(382, 20)
        Me.Tb_BCC.TabIndex = 710
        '
        'Tb_CC
        '
        Me.Tb_CC.Location = New System.Drawing.Point(109, 109)
        Me.Tb_CC.MaxLength = 0
        Me.Tb_CC.Name = "Tb_CC"
        Me.Tb_CC.Size = New System.Drawing.Size(382, 20)
        Me.Tb_CC.TabIndex = 709
        '
        'Tb_Para
        '
        Me.Tb_Para.Location = New System.Drawing.Point(109, 49)
        Me.Tb_Para.MaxLength = 0
        Me.Tb_Para.Name = "Tb_Para"
        Me.Tb_Para.Size = New System.Drawing.Size(382, 20)
        Me.Tb_Para.TabIndex = 706
        '
        'Tb_Remete
        '
        Me.Tb_Remete.Location = New System.Drawing.Point(109, 19)
        Me.Tb_Remete.MaxLength = 0
        Me.Tb_Remete.Name = "Tb_Remete"
        Me.Tb_Remete.Size = New System.Drawing.Size(382, 20)
        Me.Tb_Remete.TabIndex = 705
        '
        'FrmParametros
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 272)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Bt_sair)
        Me.Controls.Add(Me.BtConf)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmParametros"
        Me.Text = "Parâmetros"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Tb_Pasta As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Tb_Ano As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Serie As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Doc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Bt_sair As System.Windows.Forms.Button
    Friend WithEvents BtConf As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Tb_Assunto As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Bt_EMail As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Tb_BCC As System.Windows.Forms.TextBox
    Friend WithEvents Tb_CC As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Para As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Remete As System.Windows.Forms.TextBox
End Class
