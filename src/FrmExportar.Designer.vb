<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmExportar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmExportar))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lb_DataEnc = New System.Windows.Forms.Label()
        Me.Dtp_Entrega = New System.Windows.Forms.DateTimePicker()
        Me.Tb_Data = New System.Windows.Forms.TextBox()
        Me.Tb_ValorLiq = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Bt_EMail = New System.Windows.Forms.Button()
        Me.Bt_Param = New System.Windows.Forms.Button()
        Me.Bt_Carga = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tb_NoDoc = New System.Windows.Forms.TextBox()
        Me.Tb_Ano = New System.Windows.Forms.TextBox()
        Me.Tb_Serie = New System.Windows.Forms.TextBox()
        Me.Tb_TpDoc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lb_Pasta = New System.Windows.Forms.Label()
        Me.Grid = New Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl()
        Me.BtConf = New System.Windows.Forms.Button()
        Me.btCancGerar = New System.Windows.Forms.Button()
        Me.Bt_sair = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lb_DataEnc)
        Me.GroupBox1.Controls.Add(Me.Dtp_Entrega)
        Me.GroupBox1.Controls.Add(Me.Tb_Data)
        Me.GroupBox1.Controls.Add(Me.Tb_ValorLiq)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Bt_EMail)
        Me.GroupBox1.Controls.Add(Me.Bt_Param)
        Me.GroupBox1.Controls.Add(Me.Bt_Carga)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Tb_NoDoc)
        Me.GroupBox1.Controls.Add(Me.Tb_Ano)
        Me.GroupBox1.Controls.Add(Me.Tb_Serie)
        Me.GroupBox1.Controls.Add(Me.Tb_TpDoc)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lb_Pasta)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1008, 112)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'lb_DataEnc
        '
        Me.lb_DataEnc.Location = New System.Drawing.Point(218, 72)
        Me.lb_DataEnc.Name = "lb_DataEnc"
        Me.lb_DataEnc.Size = New System.Drawing.Size(70, 20)
        Me.lb_DataEnc.TabIndex = 900
        Me.lb_DataEnc.Text = "Data Entrega"
        Me.lb_DataEnc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Dtp_Entrega
        '
        Me.Dtp_Entrega.Checked = False
        Me.Dtp_Entrega.CustomFormat = "dd-MM-yyyy"
        Me.Dtp_Entrega.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Dtp_Entrega.Location = New System.Drawing.Point(294, 75)
        Me.Dtp_Entrega.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.Dtp_Entrega.Name = "Dtp_Entrega"
        Me.Dtp_Entrega.Size = New System.Drawing.Size(100, 20)
        Me.Dtp_Entrega.TabIndex = 899
        '
        'Tb_Data
        '
        Me.Tb_Data.Enabled = False
        Me.Tb_Data.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tb_Data.Location = New System.Drawing.Point(777, 13)
        Me.Tb_Data.MaxLength = 3
        Me.Tb_Data.Name = "Tb_Data"
        Me.Tb_Data.Size = New System.Drawing.Size(101, 20)
        Me.Tb_Data.TabIndex = 898
        Me.Tb_Data.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Tb_ValorLiq
        '
        Me.Tb_ValorLiq.Enabled = False
        Me.Tb_ValorLiq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tb_ValorLiq.Location = New System.Drawing.Point(777, 46)
        Me.Tb_ValorLiq.MaxLength = 3
        Me.Tb_ValorLiq.Name = "Tb_ValorLiq"
        Me.Tb_ValorLiq.Size = New System.Drawing.Size(101, 20)
        Me.Tb_ValorLiq.TabIndex = 896
        Me.Tb_ValorLiq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(678, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 20)
        Me.Label5.TabIndex = 895
        Me.Label5.Text = "Valor Líquido"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(678, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 20)
        Me.Label4.TabIndex = 894
        Me.Label4.Text = "Data Doc."
        '
        'Bt_EMail
        '
        Me.Bt_EMail.Location = New System.Drawing.Point(920, 67)
        Me.Bt_EMail.Name = "Bt_EMail"
        Me.Bt_EMail.Size = New System.Drawing.Size(75, 23)
        Me.Bt_EMail.TabIndex = 893
        Me.Bt_EMail.Text = "&e-mail"
        Me.Bt_EMail.UseVisualStyleBackColor = True
        Me.Bt_EMail.Visible = False
        '
        'Bt_Param
        '
        Me.Bt_Param.Location = New System.Drawing.Point(920, 16)
        Me.Bt_Param.Name = "Bt_Param"
        Me.Bt_Param.Size = New System.Drawing.Size(75, 23)
        Me.Bt_Param.TabIndex = 892
        Me.Bt_Param.Text = "&Parâmetros"
        Me.Bt_Param.UseVisualStyleBackColor = True
        '
        'Bt_Carga
        '
        Me.Bt_Carga.Location = New System.Drawing.Point(487, 16)
        Me.Bt_Carga.Name = "Bt_Carga"
        Me.Bt_Carga.Size = New System.Drawing.Size(75, 23)
        Me.Bt_Carga.TabIndex = 847
        Me.Bt_Carga.Text = "&Carregar"
        Me.Bt_Carga.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(218, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 20)
        Me.Label3.TabIndex = 846
        Me.Label3.Text = "No.Doc."
        '
        'Tb_NoDoc
        '
        Me.Tb_NoDoc.Location = New System.Drawing.Point(294, 46)
        Me.Tb_NoDoc.MaxLength = 10
        Me.Tb_NoDoc.Name = "Tb_NoDoc"
        Me.Tb_NoDoc.Size = New System.Drawing.Size(114, 20)
        Me.Tb_NoDoc.TabIndex = 830
        '
        'Tb_Ano
        '
        Me.Tb_Ano.Location = New System.Drawing.Point(74, 16)
        Me.Tb_Ano.MaxLength = 4
        Me.Tb_Ano.Name = "Tb_Ano"
        Me.Tb_Ano.Size = New System.Drawing.Size(49, 20)
        Me.Tb_Ano.TabIndex = 800
        '
        'Tb_Serie
        '
        Me.Tb_Serie.Location = New System.Drawing.Point(74, 46)
        Me.Tb_Serie.MaxLength = 10
        Me.Tb_Serie.Name = "Tb_Serie"
        Me.Tb_Serie.Size = New System.Drawing.Size(88, 20)
        Me.Tb_Serie.TabIndex = 810
        '
        'Tb_TpDoc
        '
        Me.Tb_TpDoc.Location = New System.Drawing.Point(74, 76)
        Me.Tb_TpDoc.MaxLength = 3
        Me.Tb_TpDoc.Name = "Tb_TpDoc"
        Me.Tb_TpDoc.Size = New System.Drawing.Size(49, 20)
        Me.Tb_TpDoc.TabIndex = 820
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 20)
        Me.Label2.TabIndex = 804
        Me.Label2.Text = "Tipo Doc."
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 20)
        Me.Label1.TabIndex = 803
        Me.Label1.Text = "Série"
        '
        'lb_Pasta
        '
        Me.lb_Pasta.Location = New System.Drawing.Point(12, 16)
        Me.lb_Pasta.Name = "lb_Pasta"
        Me.lb_Pasta.Size = New System.Drawing.Size(44, 20)
        Me.lb_Pasta.TabIndex = 802
        Me.lb_Pasta.Text = "Ano"
        '
        'Grid
        '
        Me.Grid.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.Grid.BackColor = System.Drawing.SystemColors.Control
        Me.Grid.Location = New System.Drawing.Point(5, 129)
        Me.Grid.Name = "Grid"
        Me.Grid.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.Grid.Size = New System.Drawing.Size(1008, 383)
        Me.Grid.TabIndex = 2
        Me.Grid.Text = "GridGroupingControl1"
        Me.Grid.TopLevelGroupOptions.ShowAddNewRecordBeforeDetails = False
        Me.Grid.UseRightToLeftCompatibleTextBox = True
        Me.Grid.VersionInfo = "24.1460.41"
        '
        'BtConf
        '
        Me.BtConf.Location = New System.Drawing.Point(5, 527)
        Me.BtConf.Name = "BtConf"
        Me.BtConf.Size = New System.Drawing.Size(75, 23)
        Me.BtConf.TabIndex = 874
        Me.BtConf.Text = "&Confirmar"
        Me.BtConf.UseVisualStyleBackColor = True
        '
        'btCancGerar
        '
        Me.btCancGerar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btCancGerar.Location = New System.Drawing.Point(86, 527)
        Me.btCancGerar.Name = "btCancGerar"
        Me.btCancGerar.Size = New System.Drawing.Size(75, 23)
        Me.btCancGerar.TabIndex = 875
        Me.btCancGerar.Text = "Ca&ncelar"
        Me.btCancGerar.UseVisualStyleBackColor = True
        '
        'Bt_sair
        '
        Me.Bt_sair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bt_sair.CausesValidation = False
        Me.Bt_sair.Location = New System.Drawing.Point(938, 527)
        Me.Bt_sair.Name = "Bt_sair"
        Me.Bt_sair.Size = New System.Drawing.Size(75, 23)
        Me.Bt_sair.TabIndex = 876
        Me.Bt_sair.Text = "&Sair"
        Me.Bt_sair.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(489, 527)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(166, 20)
        Me.Label6.TabIndex = 901
        Me.Label6.Text = "Licenciado"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(268, 528)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(159, 20)
        Me.Label7.TabIndex = 902
        Me.Label7.Text = "Versão"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(678, 528)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(115, 20)
        Me.Label8.TabIndex = 903
        Me.Label8.Text = "Validade"
        '
        'FrmExportar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 557)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Bt_sair)
        Me.Controls.Add(Me.btCancGerar)
        Me.Controls.Add(Me.BtConf)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmExportar"
        Me.Text = "Exportar"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lb_Pasta As System.Windows.Forms.Label
    Friend WithEvents Tb_Ano As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Serie As System.Windows.Forms.TextBox
    Friend WithEvents Tb_TpDoc As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Tb_NoDoc As System.Windows.Forms.TextBox
    Friend WithEvents Grid As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl
    Friend WithEvents Bt_Carga As System.Windows.Forms.Button
    Friend WithEvents Bt_Param As System.Windows.Forms.Button
    Friend WithEvents BtConf As System.Windows.Forms.Button
    Friend WithEvents btCancGerar As System.Windows.Forms.Button
    Friend WithEvents Bt_sair As Button
    Friend WithEvents Bt_EMail As Button
    Friend WithEvents Tb_ValorLiq As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Tb_Data As TextBox
    Friend WithEvents lb_DataEnc As Label
    Friend WithEvents Dtp_Entrega As DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As Label
End Class
