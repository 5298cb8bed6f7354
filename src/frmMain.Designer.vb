Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArquivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNovo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAbrir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSalvar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSalvarComo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmImprimir = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmSair = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesfazerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.RecortarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualizarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarraDeFerramentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarraDeEstadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HardwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SerialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmGravar = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmTelefones = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmAlteraSenha = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmVersao = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSinal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDebug = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.AjudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TópicosDeAjudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SobreQuareLixToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbNovo = New System.Windows.Forms.ToolStripButton()
        Me.tsbAbrir = New System.Windows.Forms.ToolStripButton()
        Me.tsbSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSerial = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbRecortar = New System.Windows.Forms.ToolStripButton()
        Me.tsbCopiar = New System.Windows.Forms.ToolStripButton()
        Me.tsbColar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbImprimir = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbGravar = New System.Windows.Forms.ToolStripButton()
        Me.tsbLer = New System.Windows.Forms.ToolStripButton()
        Me.tsbAtualizar = New System.Windows.Forms.ToolStripButton()
        Me.tsbRun = New System.Windows.Forms.ToolStripButton()
        Me.tsbStop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbTelefones = New System.Windows.Forms.ToolStripButton()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.MessageList = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArquivoToolStripMenuItem, Me.EditarToolStripMenuItem, Me.VisualizarToolStripMenuItem, Me.HardwareToolStripMenuItem, Me.AjudaToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(660, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArquivoToolStripMenuItem
        '
        Me.ArquivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmNovo, Me.tsmAbrir, Me.tsmSalvar, Me.tsmSalvarComo, Me.ToolStripMenuItem1, Me.tsmImprimir, Me.ToolStripMenuItem2, Me.tsmSair})
        Me.ArquivoToolStripMenuItem.Name = "ArquivoToolStripMenuItem"
        Me.ArquivoToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.ArquivoToolStripMenuItem.Text = "Arquivo"
        '
        'tsmNovo
        '
        Me.tsmNovo.Name = "tsmNovo"
        Me.tsmNovo.Size = New System.Drawing.Size(152, 22)
        Me.tsmNovo.Text = "Novo"
        '
        'tsmAbrir
        '
        Me.tsmAbrir.Name = "tsmAbrir"
        Me.tsmAbrir.Size = New System.Drawing.Size(152, 22)
        Me.tsmAbrir.Text = "Abrir"
        '
        'tsmSalvar
        '
        Me.tsmSalvar.Name = "tsmSalvar"
        Me.tsmSalvar.Size = New System.Drawing.Size(152, 22)
        Me.tsmSalvar.Text = "Salvar"
        '
        'tsmSalvarComo
        '
        Me.tsmSalvarComo.Name = "tsmSalvarComo"
        Me.tsmSalvarComo.Size = New System.Drawing.Size(152, 22)
        Me.tsmSalvarComo.Text = "Salvar como..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(149, 6)
        '
        'tsmImprimir
        '
        Me.tsmImprimir.Name = "tsmImprimir"
        Me.tsmImprimir.Size = New System.Drawing.Size(152, 22)
        Me.tsmImprimir.Text = "Imprimir"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(149, 6)
        '
        'tsmSair
        '
        Me.tsmSair.Name = "tsmSair"
        Me.tsmSair.Size = New System.Drawing.Size(152, 22)
        Me.tsmSair.Text = "Sair"
        '
        'EditarToolStripMenuItem
        '
        Me.EditarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DesfazerToolStripMenuItem, Me.ToolStripMenuItem3, Me.RecortarToolStripMenuItem, Me.ColarToolStripMenuItem, Me.CopiarToolStripMenuItem})
        Me.EditarToolStripMenuItem.Name = "EditarToolStripMenuItem"
        Me.EditarToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
        Me.EditarToolStripMenuItem.Text = "Editar"
        '
        'DesfazerToolStripMenuItem
        '
        Me.DesfazerToolStripMenuItem.Name = "DesfazerToolStripMenuItem"
        Me.DesfazerToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DesfazerToolStripMenuItem.Text = "Desfazer"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(149, 6)
        '
        'RecortarToolStripMenuItem
        '
        Me.RecortarToolStripMenuItem.Name = "RecortarToolStripMenuItem"
        Me.RecortarToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RecortarToolStripMenuItem.Text = "Recortar"
        '
        'ColarToolStripMenuItem
        '
        Me.ColarToolStripMenuItem.Name = "ColarToolStripMenuItem"
        Me.ColarToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ColarToolStripMenuItem.Text = "Colar"
        '
        'CopiarToolStripMenuItem
        '
        Me.CopiarToolStripMenuItem.Name = "CopiarToolStripMenuItem"
        Me.CopiarToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CopiarToolStripMenuItem.Text = "Copiar"
        '
        'VisualizarToolStripMenuItem
        '
        Me.VisualizarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BarraDeFerramentasToolStripMenuItem, Me.BarraDeEstadoToolStripMenuItem})
        Me.VisualizarToolStripMenuItem.Name = "VisualizarToolStripMenuItem"
        Me.VisualizarToolStripMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.VisualizarToolStripMenuItem.Text = "Visualizar"
        '
        'BarraDeFerramentasToolStripMenuItem
        '
        Me.BarraDeFerramentasToolStripMenuItem.Name = "BarraDeFerramentasToolStripMenuItem"
        Me.BarraDeFerramentasToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.BarraDeFerramentasToolStripMenuItem.Text = "Barra de Ferramentas"
        '
        'BarraDeEstadoToolStripMenuItem
        '
        Me.BarraDeEstadoToolStripMenuItem.Name = "BarraDeEstadoToolStripMenuItem"
        Me.BarraDeEstadoToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.BarraDeEstadoToolStripMenuItem.Text = "Barra de Estado"
        '
        'HardwareToolStripMenuItem
        '
        Me.HardwareToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SerialToolStripMenuItem, Me.ToolStripMenuItem4, Me.tsmGravar, Me.tsmLer, Me.ToolStripMenuItem5, Me.tsmRun, Me.tsmStop, Me.ToolStripMenuItem6, Me.tsmTelefones, Me.ToolStripMenuItem9, Me.tsmAlteraSenha, Me.tsmVersao, Me.tsmSinal, Me.tsmUpdate, Me.ToolStripMenuItem7, Me.tsmDebug, Me.tsmReset})
        Me.HardwareToolStripMenuItem.Name = "HardwareToolStripMenuItem"
        Me.HardwareToolStripMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.HardwareToolStripMenuItem.Text = "Hardware"
        '
        'SerialToolStripMenuItem
        '
        Me.SerialToolStripMenuItem.Name = "SerialToolStripMenuItem"
        Me.SerialToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.SerialToolStripMenuItem.Text = "Serial"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(200, 6)
        '
        'tsmGravar
        '
        Me.tsmGravar.Name = "tsmGravar"
        Me.tsmGravar.Size = New System.Drawing.Size(203, 22)
        Me.tsmGravar.Text = "Gravar"
        '
        'tsmLer
        '
        Me.tsmLer.Name = "tsmLer"
        Me.tsmLer.Size = New System.Drawing.Size(203, 22)
        Me.tsmLer.Text = "Ler"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(200, 6)
        '
        'tsmRun
        '
        Me.tsmRun.Name = "tsmRun"
        Me.tsmRun.Size = New System.Drawing.Size(203, 22)
        Me.tsmRun.Text = "Run"
        '
        'tsmStop
        '
        Me.tsmStop.Name = "tsmStop"
        Me.tsmStop.Size = New System.Drawing.Size(203, 22)
        Me.tsmStop.Text = "Stop"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(200, 6)
        '
        'tsmTelefones
        '
        Me.tsmTelefones.Name = "tsmTelefones"
        Me.tsmTelefones.Size = New System.Drawing.Size(203, 22)
        Me.tsmTelefones.Text = "Lista de Telefones"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(200, 6)
        '
        'tsmAlteraSenha
        '
        Me.tsmAlteraSenha.Name = "tsmAlteraSenha"
        Me.tsmAlteraSenha.Size = New System.Drawing.Size(203, 22)
        Me.tsmAlteraSenha.Text = "Altera Senha (PIN)"
        '
        'tsmVersao
        '
        Me.tsmVersao.Name = "tsmVersao"
        Me.tsmVersao.Size = New System.Drawing.Size(203, 22)
        Me.tsmVersao.Text = "Versão do Firmware"
        '
        'tsmSinal
        '
        Me.tsmSinal.Name = "tsmSinal"
        Me.tsmSinal.Size = New System.Drawing.Size(203, 22)
        Me.tsmSinal.Text = "Nível do Sinal da Antena"
        '
        'tsmUpdate
        '
        Me.tsmUpdate.Name = "tsmUpdate"
        Me.tsmUpdate.Size = New System.Drawing.Size(203, 22)
        Me.tsmUpdate.Text = "Update de Firmware"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(200, 6)
        '
        'tsmDebug
        '
        Me.tsmDebug.Name = "tsmDebug"
        Me.tsmDebug.Size = New System.Drawing.Size(203, 22)
        Me.tsmDebug.Text = "Debug"
        '
        'tsmReset
        '
        Me.tsmReset.Name = "tsmReset"
        Me.tsmReset.Size = New System.Drawing.Size(203, 22)
        Me.tsmReset.Text = "Reset da Senha"
        '
        'AjudaToolStripMenuItem
        '
        Me.AjudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TópicosDeAjudaToolStripMenuItem, Me.ToolStripMenuItem8, Me.SobreQuareLixToolStripMenuItem})
        Me.AjudaToolStripMenuItem.Name = "AjudaToolStripMenuItem"
        Me.AjudaToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.AjudaToolStripMenuItem.Text = "Ajuda"
        '
        'TópicosDeAjudaToolStripMenuItem
        '
        Me.TópicosDeAjudaToolStripMenuItem.Name = "TópicosDeAjudaToolStripMenuItem"
        Me.TópicosDeAjudaToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.TópicosDeAjudaToolStripMenuItem.Text = "Tópicos de Ajuda"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(185, 6)
        '
        'SobreQuareLixToolStripMenuItem
        '
        Me.SobreQuareLixToolStripMenuItem.Name = "SobreQuareLixToolStripMenuItem"
        Me.SobreQuareLixToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.SobreQuareLixToolStripMenuItem.Text = "Sobre QuareLix"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbNovo, Me.tsbAbrir, Me.tsbSalvar, Me.ToolStripSeparator1, Me.tsbSerial, Me.ToolStripSeparator2, Me.tsbRecortar, Me.tsbCopiar, Me.tsbColar, Me.ToolStripSeparator3, Me.tsbImprimir, Me.ToolStripSeparator4, Me.tsbGravar, Me.tsbLer, Me.tsbAtualizar, Me.tsbRun, Me.tsbStop, Me.ToolStripSeparator5, Me.tsbTelefones})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(660, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbNovo
        '
        Me.tsbNovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNovo.Image = CType(resources.GetObject("tsbNovo.Image"), System.Drawing.Image)
        Me.tsbNovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNovo.Name = "tsbNovo"
        Me.tsbNovo.Size = New System.Drawing.Size(23, 22)
        Me.tsbNovo.Text = "ToolStripButton1"
        Me.tsbNovo.ToolTipText = "Novo"
        '
        'tsbAbrir
        '
        Me.tsbAbrir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAbrir.Image = CType(resources.GetObject("tsbAbrir.Image"), System.Drawing.Image)
        Me.tsbAbrir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAbrir.Name = "tsbAbrir"
        Me.tsbAbrir.Size = New System.Drawing.Size(23, 22)
        Me.tsbAbrir.Text = "ToolStripButton2"
        Me.tsbAbrir.ToolTipText = "Abrir"
        '
        'tsbSalvar
        '
        Me.tsbSalvar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSalvar.Image = CType(resources.GetObject("tsbSalvar.Image"), System.Drawing.Image)
        Me.tsbSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSalvar.Name = "tsbSalvar"
        Me.tsbSalvar.Size = New System.Drawing.Size(23, 22)
        Me.tsbSalvar.Text = "ToolStripButton3"
        Me.tsbSalvar.ToolTipText = "Salvar"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbSerial
        '
        Me.tsbSerial.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSerial.Image = CType(resources.GetObject("tsbSerial.Image"), System.Drawing.Image)
        Me.tsbSerial.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSerial.Name = "tsbSerial"
        Me.tsbSerial.Size = New System.Drawing.Size(23, 22)
        Me.tsbSerial.Text = "ToolStripButton4"
        Me.tsbSerial.ToolTipText = "Configurar comunicação"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbRecortar
        '
        Me.tsbRecortar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRecortar.Image = CType(resources.GetObject("tsbRecortar.Image"), System.Drawing.Image)
        Me.tsbRecortar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRecortar.Name = "tsbRecortar"
        Me.tsbRecortar.Size = New System.Drawing.Size(23, 22)
        Me.tsbRecortar.Text = "ToolStripButton5"
        Me.tsbRecortar.ToolTipText = "Recortar"
        '
        'tsbCopiar
        '
        Me.tsbCopiar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCopiar.Image = CType(resources.GetObject("tsbCopiar.Image"), System.Drawing.Image)
        Me.tsbCopiar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCopiar.Name = "tsbCopiar"
        Me.tsbCopiar.Size = New System.Drawing.Size(23, 22)
        Me.tsbCopiar.Text = "ToolStripButton6"
        Me.tsbCopiar.ToolTipText = "Copiar"
        '
        'tsbColar
        '
        Me.tsbColar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbColar.Image = CType(resources.GetObject("tsbColar.Image"), System.Drawing.Image)
        Me.tsbColar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbColar.Name = "tsbColar"
        Me.tsbColar.Size = New System.Drawing.Size(23, 22)
        Me.tsbColar.Text = "ToolStripButton7"
        Me.tsbColar.ToolTipText = "Colar"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsbImprimir
        '
        Me.tsbImprimir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbImprimir.Image = CType(resources.GetObject("tsbImprimir.Image"), System.Drawing.Image)
        Me.tsbImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImprimir.Name = "tsbImprimir"
        Me.tsbImprimir.Size = New System.Drawing.Size(23, 22)
        Me.tsbImprimir.Text = "ToolStripButton8"
        Me.tsbImprimir.ToolTipText = "Imprimir"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsbGravar
        '
        Me.tsbGravar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGravar.Image = CType(resources.GetObject("tsbGravar.Image"), System.Drawing.Image)
        Me.tsbGravar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGravar.Name = "tsbGravar"
        Me.tsbGravar.Size = New System.Drawing.Size(23, 22)
        Me.tsbGravar.Text = "tsbGrava"
        Me.tsbGravar.ToolTipText = "Gravar equipamento"
        '
        'tsbLer
        '
        Me.tsbLer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLer.Image = CType(resources.GetObject("tsbLer.Image"), System.Drawing.Image)
        Me.tsbLer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLer.Name = "tsbLer"
        Me.tsbLer.Size = New System.Drawing.Size(23, 22)
        Me.tsbLer.Text = "ToolStripButton10"
        Me.tsbLer.ToolTipText = "Ler equipamento"
        '
        'tsbAtualizar
        '
        Me.tsbAtualizar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAtualizar.Image = CType(resources.GetObject("tsbAtualizar.Image"), System.Drawing.Image)
        Me.tsbAtualizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAtualizar.Name = "tsbAtualizar"
        Me.tsbAtualizar.Size = New System.Drawing.Size(23, 22)
        Me.tsbAtualizar.Text = "ToolStripButton11"
        Me.tsbAtualizar.ToolTipText = "Atualizar"
        '
        'tsbRun
        '
        Me.tsbRun.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRun.Image = CType(resources.GetObject("tsbRun.Image"), System.Drawing.Image)
        Me.tsbRun.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRun.Name = "tsbRun"
        Me.tsbRun.Size = New System.Drawing.Size(23, 22)
        Me.tsbRun.Text = "ToolStripButton12"
        Me.tsbRun.ToolTipText = "Run (rodar)"
        '
        'tsbStop
        '
        Me.tsbStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbStop.Image = CType(resources.GetObject("tsbStop.Image"), System.Drawing.Image)
        Me.tsbStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbStop.Name = "tsbStop"
        Me.tsbStop.Size = New System.Drawing.Size(23, 22)
        Me.tsbStop.Text = "ToolStripButton13"
        Me.tsbStop.ToolTipText = "Stop (parar)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tsbTelefones
        '
        Me.tsbTelefones.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTelefones.Image = CType(resources.GetObject("tsbTelefones.Image"), System.Drawing.Image)
        Me.tsbTelefones.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTelefones.Name = "tsbTelefones"
        Me.tsbTelefones.Size = New System.Drawing.Size(23, 22)
        Me.tsbTelefones.Text = "ToolStripButton14"
        Me.tsbTelefones.ToolTipText = "Lista de Telefones"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(377, 600)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(56, 23)
        Me.Button5.TabIndex = 9
        Me.Button5.Text = "Edita"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(315, 600)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(56, 23)
        Me.Button4.TabIndex = 8
        Me.Button4.Text = "Remove"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(251, 600)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(58, 23)
        Me.Button3.TabIndex = 7
        Me.Button3.Text = "Adiciona"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'MessageList
        '
        Me.MessageList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11})
        Me.MessageList.FullRowSelect = True
        Me.MessageList.GridLines = True
        Me.MessageList.Location = New System.Drawing.Point(12, 52)
        Me.MessageList.Name = "MessageList"
        Me.MessageList.Size = New System.Drawing.Size(636, 542)
        Me.MessageList.TabIndex = 10
        Me.MessageList.UseCompatibleStateImageBehavior = False
        Me.MessageList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Ind."
        Me.ColumnHeader1.Width = 40
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Origem"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Mensagem"
        Me.ColumnHeader3.Width = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "E1"
        Me.ColumnHeader4.Width = 40
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "E2"
        Me.ColumnHeader5.Width = 40
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "E3"
        Me.ColumnHeader6.Width = 40
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "E4"
        Me.ColumnHeader7.Width = 40
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "S1"
        Me.ColumnHeader8.Width = 40
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "S2"
        Me.ColumnHeader9.Width = 40
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "S3"
        Me.ColumnHeader10.Width = 40
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "S4"
        Me.ColumnHeader11.Width = 40
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(660, 640)
        Me.Controls.Add(Me.MessageList)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "QuareLix IO"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ArquivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNovo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAbrir As System.Windows.Forms.ToolStripMenuItem
End Class
