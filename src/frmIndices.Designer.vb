<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIndices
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
        Me.components = New System.ComponentModel.Container()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIndices))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtCtr = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkCtr = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtIndice = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.btnReceber = New System.Windows.Forms.Button()
        Me.btnEnviar = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.txtSMS = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnLimpar = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.lvwTelefones = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.ckPulso = New System.Windows.Forms.CheckBox()
        Me.ckRetentiva = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPulso = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtContaE4 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtContaE3 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtContaE2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtContaE1 = New System.Windows.Forms.TextBox()
        Me.chkSD4 = New System.Windows.Forms.CheckBox()
        Me.chkSD3 = New System.Windows.Forms.CheckBox()
        Me.chkSD2 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkSD1 = New System.Windows.Forms.CheckBox()
        Me.chkSL4 = New System.Windows.Forms.CheckBox()
        Me.chkSL3 = New System.Windows.Forms.CheckBox()
        Me.chkSL2 = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkSL1 = New System.Windows.Forms.CheckBox()
        Me.chkED4 = New System.Windows.Forms.CheckBox()
        Me.chkED3 = New System.Windows.Forms.CheckBox()
        Me.chkED2 = New System.Windows.Forms.CheckBox()
        Me.chkED1 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkEL4 = New System.Windows.Forms.CheckBox()
        Me.chkEL3 = New System.Windows.Forms.CheckBox()
        Me.chkEL2 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkEL1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkIoDestino = New System.Windows.Forms.CheckBox()
        Me.chkCelDestino = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkIoOrigem = New System.Windows.Forms.CheckBox()
        Me.chkCelOrigem = New System.Windows.Forms.CheckBox()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtCtr)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.chkCtr)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtIndice)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.GroupBox10)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.btnOK)
        Me.GroupBox1.Controls.Add(Me.btnLimpar)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(677, 580)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(614, 370)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 13)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "x100 ms"
        '
        'txtCtr
        '
        Me.txtCtr.Location = New System.Drawing.Point(543, 367)
        Me.txtCtr.Name = "txtCtr"
        Me.txtCtr.Size = New System.Drawing.Size(68, 20)
        Me.txtCtr.TabIndex = 16
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(475, 370)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 13)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Tempo (ms)"
        '
        'chkCtr
        '
        Me.chkCtr.AutoSize = True
        Me.chkCtr.Location = New System.Drawing.Point(478, 339)
        Me.chkCtr.Name = "chkCtr"
        Me.chkCtr.Size = New System.Drawing.Size(166, 17)
        Me.chkCtr.TabIndex = 14
        Me.chkCtr.Text = "Habilita Contador Rapido (E1)"
        Me.chkCtr.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Indice:"
        '
        'txtIndice
        '
        Me.txtIndice.Location = New System.Drawing.Point(76, 16)
        Me.txtIndice.Name = "txtIndice"
        Me.txtIndice.Size = New System.Drawing.Size(68, 20)
        Me.txtIndice.TabIndex = 12
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.btnReceber)
        Me.GroupBox7.Controls.Add(Me.btnEnviar)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 458)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(660, 54)
        Me.GroupBox7.TabIndex = 11
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Testes"
        '
        'btnReceber
        '
        Me.btnReceber.Location = New System.Drawing.Point(316, 19)
        Me.btnReceber.Name = "btnReceber"
        Me.btnReceber.Size = New System.Drawing.Size(75, 23)
        Me.btnReceber.TabIndex = 6
        Me.btnReceber.Text = "Receber SMS"
        Me.btnReceber.UseVisualStyleBackColor = True
        '
        'btnEnviar
        '
        Me.btnEnviar.Location = New System.Drawing.Point(230, 19)
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(75, 23)
        Me.btnEnviar.TabIndex = 5
        Me.btnEnviar.Text = "Enviar SMS"
        Me.btnEnviar.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.txtSMS)
        Me.GroupBox10.Controls.Add(Me.Label13)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 389)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(660, 63)
        Me.GroupBox10.TabIndex = 10
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Mensagem Celular"
        '
        'txtSMS
        '
        Me.txtSMS.Location = New System.Drawing.Point(42, 25)
        Me.txtSMS.Name = "txtSMS"
        Me.txtSMS.Size = New System.Drawing.Size(612, 20)
        Me.txtSMS.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(30, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "SMS"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(591, 529)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(510, 529)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnLimpar
        '
        Me.btnLimpar.Location = New System.Drawing.Point(10, 529)
        Me.btnLimpar.Name = "btnLimpar"
        Me.btnLimpar.Size = New System.Drawing.Size(75, 23)
        Me.btnLimpar.TabIndex = 4
        Me.btnLimpar.Text = "Limpar"
        Me.btnLimpar.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lvwTelefones)
        Me.GroupBox8.Location = New System.Drawing.Point(466, 46)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(200, 273)
        Me.GroupBox8.TabIndex = 3
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Telefones Habilitados"
        '
        'lvwTelefones
        '
        Me.lvwTelefones.CheckBoxes = True
        Me.lvwTelefones.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwTelefones.GridLines = True
        ListViewItem1.StateImageIndex = 0
        ListViewItem2.StateImageIndex = 0
        ListViewItem3.StateImageIndex = 0
        ListViewItem4.StateImageIndex = 0
        ListViewItem5.StateImageIndex = 0
        ListViewItem6.StateImageIndex = 0
        ListViewItem7.StateImageIndex = 0
        ListViewItem8.StateImageIndex = 0
        ListViewItem9.StateImageIndex = 0
        Me.lvwTelefones.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9})
        Me.lvwTelefones.Location = New System.Drawing.Point(12, 20)
        Me.lvwTelefones.Name = "lvwTelefones"
        Me.lvwTelefones.Size = New System.Drawing.Size(182, 192)
        Me.lvwTelefones.TabIndex = 1
        Me.lvwTelefones.UseCompatibleStateImageBehavior = False
        Me.lvwTelefones.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Indice"
        Me.ColumnHeader1.Width = 50
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Numero"
        Me.ColumnHeader2.Width = 120
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.chkSD4)
        Me.GroupBox4.Controls.Add(Me.chkSD3)
        Me.GroupBox4.Controls.Add(Me.chkSD2)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.chkSD1)
        Me.GroupBox4.Controls.Add(Me.chkSL4)
        Me.GroupBox4.Controls.Add(Me.chkSL3)
        Me.GroupBox4.Controls.Add(Me.chkSL2)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.chkSL1)
        Me.GroupBox4.Controls.Add(Me.chkED4)
        Me.GroupBox4.Controls.Add(Me.chkED3)
        Me.GroupBox4.Controls.Add(Me.chkED2)
        Me.GroupBox4.Controls.Add(Me.chkED1)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.chkEL4)
        Me.GroupBox4.Controls.Add(Me.chkEL3)
        Me.GroupBox4.Controls.Add(Me.chkEL2)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.chkEL1)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 110)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(454, 273)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Entradas e Saídas (IO)"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GroupBox9)
        Me.GroupBox5.Controls.Add(Me.GroupBox6)
        Me.GroupBox5.Location = New System.Drawing.Point(9, 91)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(439, 168)
        Me.GroupBox5.TabIndex = 21
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Conta Pulsos"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.ckPulso)
        Me.GroupBox9.Controls.Add(Me.ckRetentiva)
        Me.GroupBox9.Controls.Add(Me.Label10)
        Me.GroupBox9.Controls.Add(Me.txtPulso)
        Me.GroupBox9.Controls.Add(Me.Label12)
        Me.GroupBox9.Location = New System.Drawing.Point(16, 92)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(417, 67)
        Me.GroupBox9.TabIndex = 2
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Saídas"
        '
        'ckPulso
        '
        Me.ckPulso.AutoSize = True
        Me.ckPulso.Location = New System.Drawing.Point(85, 31)
        Me.ckPulso.Name = "ckPulso"
        Me.ckPulso.Size = New System.Drawing.Size(52, 17)
        Me.ckPulso.TabIndex = 11
        Me.ckPulso.Text = "Pulso"
        Me.ckPulso.UseVisualStyleBackColor = True
        '
        'ckRetentiva
        '
        Me.ckRetentiva.AutoSize = True
        Me.ckRetentiva.Location = New System.Drawing.Point(6, 31)
        Me.ckRetentiva.Name = "ckRetentiva"
        Me.ckRetentiva.Size = New System.Drawing.Size(72, 17)
        Me.ckRetentiva.TabIndex = 10
        Me.ckRetentiva.Text = "Retentivo"
        Me.ckRetentiva.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(318, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "x100 ms"
        '
        'txtPulso
        '
        Me.txtPulso.Location = New System.Drawing.Point(245, 29)
        Me.txtPulso.Name = "txtPulso"
        Me.txtPulso.Size = New System.Drawing.Size(68, 20)
        Me.txtPulso.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(172, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Tempo (ms)"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.txtContaE4)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.txtContaE3)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.txtContaE2)
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.txtContaE1)
        Me.GroupBox6.Location = New System.Drawing.Point(16, 19)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(417, 67)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Número de pulsos"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(244, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "E4"
        '
        'txtContaE4
        '
        Me.txtContaE4.Location = New System.Drawing.Point(245, 32)
        Me.txtContaE4.Name = "txtContaE4"
        Me.txtContaE4.Size = New System.Drawing.Size(68, 20)
        Me.txtContaE4.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(170, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "E3"
        '
        'txtContaE3
        '
        Me.txtContaE3.Location = New System.Drawing.Point(171, 32)
        Me.txtContaE3.Name = "txtContaE3"
        Me.txtContaE3.Size = New System.Drawing.Size(68, 20)
        Me.txtContaE3.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(96, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "E2"
        '
        'txtContaE2
        '
        Me.txtContaE2.Location = New System.Drawing.Point(97, 32)
        Me.txtContaE2.Name = "txtContaE2"
        Me.txtContaE2.Size = New System.Drawing.Size(68, 20)
        Me.txtContaE2.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(22, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "E1"
        '
        'txtContaE1
        '
        Me.txtContaE1.Location = New System.Drawing.Point(23, 32)
        Me.txtContaE1.Name = "txtContaE1"
        Me.txtContaE1.Size = New System.Drawing.Size(68, 20)
        Me.txtContaE1.TabIndex = 0
        '
        'chkSD4
        '
        Me.chkSD4.AutoSize = True
        Me.chkSD4.Location = New System.Drawing.Point(365, 68)
        Me.chkSD4.Name = "chkSD4"
        Me.chkSD4.Size = New System.Drawing.Size(39, 17)
        Me.chkSD4.TabIndex = 20
        Me.chkSD4.Text = "S4"
        Me.chkSD4.UseVisualStyleBackColor = True
        '
        'chkSD3
        '
        Me.chkSD3.AutoSize = True
        Me.chkSD3.Location = New System.Drawing.Point(320, 68)
        Me.chkSD3.Name = "chkSD3"
        Me.chkSD3.Size = New System.Drawing.Size(39, 17)
        Me.chkSD3.TabIndex = 19
        Me.chkSD3.Text = "S3"
        Me.chkSD3.UseVisualStyleBackColor = True
        '
        'chkSD2
        '
        Me.chkSD2.AutoSize = True
        Me.chkSD2.Location = New System.Drawing.Point(275, 68)
        Me.chkSD2.Name = "chkSD2"
        Me.chkSD2.Size = New System.Drawing.Size(39, 17)
        Me.chkSD2.TabIndex = 18
        Me.chkSD2.Text = "S2"
        Me.chkSD2.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(227, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Desliga Saídas"
        '
        'chkSD1
        '
        Me.chkSD1.AutoSize = True
        Me.chkSD1.Location = New System.Drawing.Point(230, 68)
        Me.chkSD1.Name = "chkSD1"
        Me.chkSD1.Size = New System.Drawing.Size(39, 17)
        Me.chkSD1.TabIndex = 16
        Me.chkSD1.Text = "S1"
        Me.chkSD1.UseVisualStyleBackColor = True
        '
        'chkSL4
        '
        Me.chkSL4.AutoSize = True
        Me.chkSL4.Location = New System.Drawing.Point(365, 32)
        Me.chkSL4.Name = "chkSL4"
        Me.chkSL4.Size = New System.Drawing.Size(39, 17)
        Me.chkSL4.TabIndex = 15
        Me.chkSL4.Text = "S4"
        Me.chkSL4.UseVisualStyleBackColor = True
        '
        'chkSL3
        '
        Me.chkSL3.AutoSize = True
        Me.chkSL3.Location = New System.Drawing.Point(320, 32)
        Me.chkSL3.Name = "chkSL3"
        Me.chkSL3.Size = New System.Drawing.Size(39, 17)
        Me.chkSL3.TabIndex = 14
        Me.chkSL3.Text = "S3"
        Me.chkSL3.UseVisualStyleBackColor = True
        '
        'chkSL2
        '
        Me.chkSL2.AutoSize = True
        Me.chkSL2.Location = New System.Drawing.Point(275, 32)
        Me.chkSL2.Name = "chkSL2"
        Me.chkSL2.Size = New System.Drawing.Size(39, 17)
        Me.chkSL2.TabIndex = 13
        Me.chkSL2.Text = "S2"
        Me.chkSL2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(227, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Liga Saídas"
        '
        'chkSL1
        '
        Me.chkSL1.AutoSize = True
        Me.chkSL1.Location = New System.Drawing.Point(230, 32)
        Me.chkSL1.Name = "chkSL1"
        Me.chkSL1.Size = New System.Drawing.Size(39, 17)
        Me.chkSL1.TabIndex = 11
        Me.chkSL1.Text = "S1"
        Me.chkSL1.UseVisualStyleBackColor = True
        '
        'chkED4
        '
        Me.chkED4.AutoSize = True
        Me.chkED4.Location = New System.Drawing.Point(144, 68)
        Me.chkED4.Name = "chkED4"
        Me.chkED4.Size = New System.Drawing.Size(39, 17)
        Me.chkED4.TabIndex = 10
        Me.chkED4.Text = "E4"
        Me.chkED4.UseVisualStyleBackColor = True
        '
        'chkED3
        '
        Me.chkED3.AutoSize = True
        Me.chkED3.Location = New System.Drawing.Point(99, 68)
        Me.chkED3.Name = "chkED3"
        Me.chkED3.Size = New System.Drawing.Size(39, 17)
        Me.chkED3.TabIndex = 9
        Me.chkED3.Text = "E3"
        Me.chkED3.UseVisualStyleBackColor = True
        '
        'chkED2
        '
        Me.chkED2.AutoSize = True
        Me.chkED2.Location = New System.Drawing.Point(54, 68)
        Me.chkED2.Name = "chkED2"
        Me.chkED2.Size = New System.Drawing.Size(39, 17)
        Me.chkED2.TabIndex = 8
        Me.chkED2.Text = "E2"
        Me.chkED2.UseVisualStyleBackColor = True
        '
        'chkED1
        '
        Me.chkED1.AutoSize = True
        Me.chkED1.Location = New System.Drawing.Point(9, 68)
        Me.chkED1.Name = "chkED1"
        Me.chkED1.Size = New System.Drawing.Size(39, 17)
        Me.chkED1.TabIndex = 7
        Me.chkED1.Text = "E1"
        Me.chkED1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Leitura na Borda de Descida"
        '
        'chkEL4
        '
        Me.chkEL4.AutoSize = True
        Me.chkEL4.Location = New System.Drawing.Point(144, 32)
        Me.chkEL4.Name = "chkEL4"
        Me.chkEL4.Size = New System.Drawing.Size(39, 17)
        Me.chkEL4.TabIndex = 5
        Me.chkEL4.Text = "E4"
        Me.chkEL4.UseVisualStyleBackColor = True
        '
        'chkEL3
        '
        Me.chkEL3.AutoSize = True
        Me.chkEL3.Location = New System.Drawing.Point(99, 32)
        Me.chkEL3.Name = "chkEL3"
        Me.chkEL3.Size = New System.Drawing.Size(39, 17)
        Me.chkEL3.TabIndex = 4
        Me.chkEL3.Text = "E3"
        Me.chkEL3.UseVisualStyleBackColor = True
        '
        'chkEL2
        '
        Me.chkEL2.AutoSize = True
        Me.chkEL2.Location = New System.Drawing.Point(54, 32)
        Me.chkEL2.Name = "chkEL2"
        Me.chkEL2.Size = New System.Drawing.Size(39, 17)
        Me.chkEL2.TabIndex = 3
        Me.chkEL2.Text = "E2"
        Me.chkEL2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Leitura na Borda de Subida"
        '
        'chkEL1
        '
        Me.chkEL1.AutoSize = True
        Me.chkEL1.Location = New System.Drawing.Point(9, 32)
        Me.chkEL1.Name = "chkEL1"
        Me.chkEL1.Size = New System.Drawing.Size(39, 17)
        Me.chkEL1.TabIndex = 1
        Me.chkEL1.Text = "E1"
        Me.chkEL1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkIoDestino)
        Me.GroupBox3.Controls.Add(Me.chkCelDestino)
        Me.GroupBox3.Location = New System.Drawing.Point(236, 46)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(224, 58)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Destino"
        '
        'chkIoDestino
        '
        Me.chkIoDestino.AutoSize = True
        Me.chkIoDestino.Location = New System.Drawing.Point(101, 23)
        Me.chkIoDestino.Name = "chkIoDestino"
        Me.chkIoDestino.Size = New System.Drawing.Size(80, 17)
        Me.chkIoDestino.TabIndex = 1
        Me.chkIoDestino.Text = "Saídas (IO)"
        Me.chkIoDestino.UseVisualStyleBackColor = True
        '
        'chkCelDestino
        '
        Me.chkCelDestino.AutoSize = True
        Me.chkCelDestino.Location = New System.Drawing.Point(25, 23)
        Me.chkCelDestino.Name = "chkCelDestino"
        Me.chkCelDestino.Size = New System.Drawing.Size(58, 17)
        Me.chkCelDestino.TabIndex = 0
        Me.chkCelDestino.Text = "Celular"
        Me.chkCelDestino.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkIoOrigem)
        Me.GroupBox2.Controls.Add(Me.chkCelOrigem)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 46)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(224, 58)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Origem"
        '
        'chkIoOrigem
        '
        Me.chkIoOrigem.AutoSize = True
        Me.chkIoOrigem.Location = New System.Drawing.Point(101, 23)
        Me.chkIoOrigem.Name = "chkIoOrigem"
        Me.chkIoOrigem.Size = New System.Drawing.Size(88, 17)
        Me.chkIoOrigem.TabIndex = 1
        Me.chkIoOrigem.Text = "Entradas (IO)"
        Me.chkIoOrigem.UseVisualStyleBackColor = True
        '
        'chkCelOrigem
        '
        Me.chkCelOrigem.AutoSize = True
        Me.chkCelOrigem.Location = New System.Drawing.Point(25, 23)
        Me.chkCelOrigem.Name = "chkCelOrigem"
        Me.chkCelOrigem.Size = New System.Drawing.Size(58, 17)
        Me.chkCelOrigem.TabIndex = 0
        Me.chkCelOrigem.Text = "Celular"
        Me.chkCelOrigem.UseVisualStyleBackColor = True
        '
        'frmIndices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 612)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIndices"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Indice"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtContaE4 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtContaE3 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtContaE2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtContaE1 As System.Windows.Forms.TextBox
    Friend WithEvents chkSD4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSD3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSD2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkSD1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSL4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSL3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSL2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkSL1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkED4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkED3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkED2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkED1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkEL4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkEL3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkEL2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkEL1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkIoDestino As System.Windows.Forms.CheckBox
    Friend WithEvents chkCelDestino As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkIoOrigem As System.Windows.Forms.CheckBox
    Friend WithEvents chkCelOrigem As System.Windows.Forms.CheckBox
    Friend WithEvents lvwTelefones As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnLimpar As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents btnReceber As System.Windows.Forms.Button
    Friend WithEvents btnEnviar As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSMS As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents ckPulso As System.Windows.Forms.CheckBox
    Friend WithEvents ckRetentiva As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPulso As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtIndice As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtCtr As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkCtr As System.Windows.Forms.CheckBox
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
