Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Principal))
        Me.sta_Menu = New System.Windows.Forms.StatusStrip
        Me.st_Status = New System.Windows.Forms.ToolStripStatusLabel
        Me.st_Empresa = New System.Windows.Forms.ToolStripStatusLabel
        Me.st_Usuario = New System.Windows.Forms.ToolStripStatusLabel
        Me.st_Logoff = New System.Windows.Forms.ToolStripStatusLabel
        Me.st_Versao = New System.Windows.Forms.ToolStripStatusLabel
        Me.st_Periodo = New System.Windows.Forms.ToolStripStatusLabel
        Me.st_UF = New System.Windows.Forms.ToolStripStatusLabel
        Me.menu = New System.Windows.Forms.MenuStrip
        Me.mnu_Cadastros = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_Areas = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_Classes = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_Cliente = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_Culturas = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_Contratos = New System.Windows.Forms.ToolStripMenuItem
        Me.ContratoRCVPendenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConfiguracoesContratoRCV = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Descontos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_Lavouras = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_Lotes = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_Marcas = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_Operacoes = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_Silos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_Safras = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_TabelaDeDescontos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_TabelaDeMelhoriasDePH = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_Variedades = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Cadastros_Variacao_Precos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Ticket_Pesagem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Ticket_Pendentes_Pesagem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Ticket_Manutencao = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Transferencia_Produtor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmManutencaoTicket = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmImportacaoDescontoS21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmManutencaoDescontos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Pesagem_Relatorios = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Layout1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Layout2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Descontos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Produtividade = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Data = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Produto = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Produto_Classe = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Area = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Silo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Variedade = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Transportador = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Motorista = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Operacao = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Lavoura = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Deposito = New System.Windows.Forms.ToolStripMenuItem
        Me.DevoluçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Pesagem_Relatorios_Saldos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Saldos_Entidade = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Saldos_Produto = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu_Pesagem_Relatorios_Saldos_Contratos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Movimentacao_Produtos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorios_Movimentacao_Produtos_Entidade = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorio_Reporte_Mensal = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesagem_Relatorio_Reporte_Mensal_Produtor = New System.Windows.Forms.ToolStripMenuItem
        Me.ContratosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmContratos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Administracao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Administracao_Programas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Administracao_Configuracao_Balanca = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Cadastros = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Cadastros_Aeronaves = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Cadastros_Tipo_Servico = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Cadastros_Culturas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Cadastros_Equipes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aplicacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Aeronve = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Cidade = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Inscricao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Sem_Valor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Socio = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Cultura = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Data = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Empresa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Equipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Executor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Piloto = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Produto = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Safra = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Aviacao_Relatorios_Aviacao_Tipo_Servico = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Ajuda = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Ajuda_SuporteOnLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.img_Menus = New System.Windows.Forms.ImageList(Me.components)
        Me.menu_Suspenso = New System.Windows.Forms.ToolStrip()
        Me.btnEmpresas = New System.Windows.Forms.ToolStripButton()
        Me.btnClientes = New System.Windows.Forms.ToolStripButton()
        Me.btn_Ticket_Pesagem = New System.Windows.Forms.ToolStripButton()
        Me.btnContrato = New System.Windows.Forms.ToolStripButton()
        Me.btnAssistenteIA = New System.Windows.Forms.ToolStripButton()
        Me.Loading = New MRG.Controls.UI.LoadingCircleToolStripMenuItem()
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.sta_Menu.SuspendLayout()
        Me.menu.SuspendLayout()
        Me.menu_Suspenso.SuspendLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sta_Menu
        '
        Me.sta_Menu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.sta_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.st_Status, Me.st_Empresa, Me.st_Usuario, Me.st_Logoff, Me.st_Versao, Me.st_Periodo, Me.st_UF})
        Me.sta_Menu.Location = New System.Drawing.Point(0, 829)
        Me.sta_Menu.Name = "sta_Menu"
        Me.sta_Menu.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.sta_Menu.Size = New System.Drawing.Size(1747, 26)
        Me.sta_Menu.TabIndex = 7
        Me.sta_Menu.Text = "StatusStrip"
        '
        'st_Status
        '
        Me.st_Status.AutoSize = False
        Me.st_Status.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.st_Status.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.st_Status.Name = "st_Status"
        Me.st_Status.Size = New System.Drawing.Size(350, 20)
        Me.st_Status.Text = "Status"
        Me.st_Status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'st_Empresa
        '
        Me.st_Empresa.AutoSize = False
        Me.st_Empresa.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.st_Empresa.Name = "st_Empresa"
        Me.st_Empresa.Size = New System.Drawing.Size(350, 20)
        Me.st_Empresa.Text = "Empresa"
        '
        'st_Usuario
        '
        Me.st_Usuario.AutoSize = False
        Me.st_Usuario.Name = "st_Usuario"
        Me.st_Usuario.Size = New System.Drawing.Size(150, 20)
        Me.st_Usuario.Text = "Usuário"
        '
        'st_Logoff
        '
        Me.st_Logoff.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.st_Logoff.Image = CType(resources.GetObject("st_Logoff.Image"), System.Drawing.Image)
        Me.st_Logoff.Name = "st_Logoff"
        Me.st_Logoff.Size = New System.Drawing.Size(77, 20)
        Me.st_Logoff.Text = "Logoff "
        '
        'st_Versao
        '
        Me.st_Versao.AutoSize = False
        Me.st_Versao.Name = "st_Versao"
        Me.st_Versao.Size = New System.Drawing.Size(150, 20)
        Me.st_Versao.Text = "Versão"
        '
        'st_Periodo
        '
        Me.st_Periodo.AutoSize = False
        Me.st_Periodo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.st_Periodo.Name = "st_Periodo"
        Me.st_Periodo.Size = New System.Drawing.Size(150, 20)
        Me.st_Periodo.Text = "Periodo"
        '
        'st_UF
        '
        Me.st_UF.Name = "st_UF"
        Me.st_UF.Size = New System.Drawing.Size(26, 20)
        Me.st_UF.Text = "UF"
        '
        'menu
        '
        Me.menu.BackColor = System.Drawing.SystemColors.Control
        Me.menu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.menu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.menu.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Cadastros, Me.mnu_Pesagem, Me.mnu_Administracao, Me.mnu_Aviacao, Me.mnu_Ajuda})
        Me.menu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.menu.Location = New System.Drawing.Point(0, 0)
        Me.menu.Name = "menu"
        Me.menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.menu.Size = New System.Drawing.Size(1747, 30)
        Me.menu.TabIndex = 9
        '
        'mnu_Cadastros
        '
        Me.mnu_Cadastros.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Cadastros_Areas, Me.mnu_Cadastros_Classes, Me.mnu_Cadastros_Cliente, Me.mnu_Cadastros_Culturas, Me.mnu_Cadastros_Contratos, Me.ContratoRCVPendenteToolStripMenuItem, Me.mnuConfiguracoesContratoRCV, Me.mnu_Descontos, Me.mnu_Cadastros_Lavouras, Me.mnu_Cadastros_Lotes, Me.mnu_Cadastros_Marcas, Me.mnu_Cadastros_Operacoes, Me.mnu_Cadastros_Silos, Me.mnu_Cadastros_Safras, Me.mnu_Cadastros_TabelaDeDescontos, Me.mnu_Cadastros_TabelaDeMelhoriasDePH, Me.mnu_Cadastros_Variedades, Me.mnu_Cadastros_Variacao_Precos})
        Me.mnu_Cadastros.Name = "mnu_Cadastros"
        Me.mnu_Cadastros.Size = New System.Drawing.Size(88, 26)
        Me.mnu_Cadastros.Text = "&Cadastros"
        '
        'mnu_Cadastros_Areas
        '
        Me.mnu_Cadastros_Areas.Name = "mnu_Cadastros_Areas"
        Me.mnu_Cadastros_Areas.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_Areas.Tag = "frm_Cereais_Areas"
        Me.mnu_Cadastros_Areas.Text = "Areas"
        '
        'mnu_Cadastros_Classes
        '
        Me.mnu_Cadastros_Classes.Name = "mnu_Cadastros_Classes"
        Me.mnu_Cadastros_Classes.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_Classes.Tag = "frm_Cereais_Classes"
        Me.mnu_Cadastros_Classes.Text = "Classes"
        '
        'mnu_Cadastros_Cliente
        '
        Me.mnu_Cadastros_Cliente.Name = "mnu_Cadastros_Cliente"
        Me.mnu_Cadastros_Cliente.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_Cliente.Tag = "frm_Clientes"
        Me.mnu_Cadastros_Cliente.Text = "Clientes"
        '
        'mnu_Cadastros_Culturas
        '
        Me.mnu_Cadastros_Culturas.Name = "mnu_Cadastros_Culturas"
        Me.mnu_Cadastros_Culturas.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_Culturas.Tag = "frm_Cereais_Culturas"
        Me.mnu_Cadastros_Culturas.Text = "Culturas"
        '
        'mnu_Cadastros_Contratos
        '
        Me.mnu_Cadastros_Contratos.Name = "mnu_Cadastros_Contratos"
        Me.mnu_Cadastros_Contratos.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_Contratos.Tag = "frm_Contratos"
        Me.mnu_Cadastros_Contratos.Text = "Contratos - RCV"
        '
        'ContratoRCVPendenteToolStripMenuItem
        '
        Me.ContratoRCVPendenteToolStripMenuItem.Name = "ContratoRCVPendenteToolStripMenuItem"
        Me.ContratoRCVPendenteToolStripMenuItem.Size = New System.Drawing.Size(269, 26)
        Me.ContratoRCVPendenteToolStripMenuItem.Tag = "FrmContratoRcvPendente"
        Me.ContratoRCVPendenteToolStripMenuItem.Text = "Consulta Contrato RCV"
        '
        'mnuConfiguracoesContratoRCV
        '
        Me.mnuConfiguracoesContratoRCV.Name = "mnuConfiguracoesContratoRCV"
        Me.mnuConfiguracoesContratoRCV.Size = New System.Drawing.Size(269, 26)
        Me.mnuConfiguracoesContratoRCV.Tag = "frmConfiguracoesContratoRCV"
        Me.mnuConfiguracoesContratoRCV.Text = "Configurações"
        '
        'mnu_Descontos
        '
        Me.mnu_Descontos.Name = "mnu_Descontos"
        Me.mnu_Descontos.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Descontos.Tag = "frmDescontos"
        Me.mnu_Descontos.Text = "Descontos"
        '
        'mnu_Cadastros_Lavouras
        '
        Me.mnu_Cadastros_Lavouras.Name = "mnu_Cadastros_Lavouras"
        Me.mnu_Cadastros_Lavouras.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_Lavouras.Tag = "frm_Cereais_Lavouras"
        Me.mnu_Cadastros_Lavouras.Text = "Lavouras"
        '
        'mnu_Cadastros_Lotes
        '
        Me.mnu_Cadastros_Lotes.Name = "mnu_Cadastros_Lotes"
        Me.mnu_Cadastros_Lotes.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_Lotes.Tag = "frm_Lotes"
        Me.mnu_Cadastros_Lotes.Text = "Lotes"
        '
        'mnu_Cadastros_Marcas
        '
        Me.mnu_Cadastros_Marcas.Name = "mnu_Cadastros_Marcas"
        Me.mnu_Cadastros_Marcas.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_Marcas.Tag = "frm_Materiais_Marca"
        Me.mnu_Cadastros_Marcas.Text = "Marcas"
        '
        'mnu_Cadastros_Operacoes
        '
        Me.mnu_Cadastros_Operacoes.Name = "mnu_Cadastros_Operacoes"
        Me.mnu_Cadastros_Operacoes.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_Operacoes.Tag = "frm_Cereais_Operacoes"
        Me.mnu_Cadastros_Operacoes.Text = "Operações"
        '
        'mnu_Cadastros_Silos
        '
        Me.mnu_Cadastros_Silos.Name = "mnu_Cadastros_Silos"
        Me.mnu_Cadastros_Silos.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_Silos.Tag = "frm_Cereais_Silos"
        Me.mnu_Cadastros_Silos.Text = "Silos"
        '
        'mnu_Cadastros_Safras
        '
        Me.mnu_Cadastros_Safras.Name = "mnu_Cadastros_Safras"
        Me.mnu_Cadastros_Safras.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_Safras.Tag = "frm_Cereais_Safras"
        Me.mnu_Cadastros_Safras.Text = "Safras"
        '
        'mnu_Cadastros_TabelaDeDescontos
        '
        Me.mnu_Cadastros_TabelaDeDescontos.Name = "mnu_Cadastros_TabelaDeDescontos"
        Me.mnu_Cadastros_TabelaDeDescontos.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_TabelaDeDescontos.Tag = "frm_Cereais_Tabela_Descontos"
        Me.mnu_Cadastros_TabelaDeDescontos.Text = "Tabela de Descontos"
        '
        'mnu_Cadastros_TabelaDeMelhoriasDePH
        '
        Me.mnu_Cadastros_TabelaDeMelhoriasDePH.Name = "mnu_Cadastros_TabelaDeMelhoriasDePH"
        Me.mnu_Cadastros_TabelaDeMelhoriasDePH.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_TabelaDeMelhoriasDePH.Tag = "frm_Melhoria_PH"
        Me.mnu_Cadastros_TabelaDeMelhoriasDePH.Text = "Tabela de Melhorias de PH"
        '
        'mnu_Cadastros_Variedades
        '
        Me.mnu_Cadastros_Variedades.Name = "mnu_Cadastros_Variedades"
        Me.mnu_Cadastros_Variedades.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_Variedades.Tag = "frm_Cereais_Variedades"
        Me.mnu_Cadastros_Variedades.Text = "Variedades"
        '
        'mnu_Cadastros_Variacao_Precos
        '
        Me.mnu_Cadastros_Variacao_Precos.Name = "mnu_Cadastros_Variacao_Precos"
        Me.mnu_Cadastros_Variacao_Precos.Size = New System.Drawing.Size(269, 26)
        Me.mnu_Cadastros_Variacao_Precos.Tag = "frm_Cereais_Variacao_Precos"
        Me.mnu_Cadastros_Variacao_Precos.Text = "Variação de Preços"
        '
        'mnu_Pesagem
        '
        Me.mnu_Pesagem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Pesagem_Ticket_Pesagem, Me.mnu_Pesagem_Ticket_Pendentes_Pesagem, Me.mnu_Pesagem_Ticket_Manutencao, Me.mnu_Pesagem_Transferencia_Produtor, Me.tsmManutencaoTicket, Me.mnu_Pesagem_Relatorios})
        Me.mnu_Pesagem.Name = "mnu_Pesagem"
        Me.mnu_Pesagem.Size = New System.Drawing.Size(82, 26)
        Me.mnu_Pesagem.Text = "&Pesagem"
        '
        'mnu_Pesagem_Ticket_Pesagem
        '
        Me.mnu_Pesagem_Ticket_Pesagem.Name = "mnu_Pesagem_Ticket_Pesagem"
        Me.mnu_Pesagem_Ticket_Pesagem.Size = New System.Drawing.Size(338, 26)
        Me.mnu_Pesagem_Ticket_Pesagem.Tag = "frm_Cereais_Movimento_Entrada_Saida"
        Me.mnu_Pesagem_Ticket_Pesagem.Text = "Ticket Pesagem"
        '
        'mnu_Pesagem_Ticket_Pendentes_Pesagem
        '
        Me.mnu_Pesagem_Ticket_Pendentes_Pesagem.Name = "mnu_Pesagem_Ticket_Pendentes_Pesagem"
        Me.mnu_Pesagem_Ticket_Pendentes_Pesagem.Size = New System.Drawing.Size(338, 26)
        Me.mnu_Pesagem_Ticket_Pendentes_Pesagem.Tag = "frm_Busca_Tickets_Pesagem_Pendentes"
        Me.mnu_Pesagem_Ticket_Pendentes_Pesagem.Text = "Ticket Pesagem - Pendentes Pesagem"
        '
        'mnu_Pesagem_Ticket_Manutencao
        '
        Me.mnu_Pesagem_Ticket_Manutencao.Name = "mnu_Pesagem_Ticket_Manutencao"
        Me.mnu_Pesagem_Ticket_Manutencao.Size = New System.Drawing.Size(338, 26)
        Me.mnu_Pesagem_Ticket_Manutencao.Tag = "frm_Cereais_Manutencao_Movimento_Entrada_Saida"
        Me.mnu_Pesagem_Ticket_Manutencao.Text = "Ticket Pesagem - Manutenção"
        '
        'mnu_Pesagem_Transferencia_Produtor
        '
        Me.mnu_Pesagem_Transferencia_Produtor.Name = "mnu_Pesagem_Transferencia_Produtor"
        Me.mnu_Pesagem_Transferencia_Produtor.Size = New System.Drawing.Size(338, 26)
        Me.mnu_Pesagem_Transferencia_Produtor.Tag = "frm_Cereais_Transferencia_Produtor"
        Me.mnu_Pesagem_Transferencia_Produtor.Text = "Transferência Produtor"
        '
        'tsmManutencaoTicket
        '
        Me.tsmManutencaoTicket.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmImportacaoDescontoS21, Me.tsmManutencaoDescontos})
        Me.tsmManutencaoTicket.Name = "tsmManutencaoTicket"
        Me.tsmManutencaoTicket.Size = New System.Drawing.Size(338, 26)
        Me.tsmManutencaoTicket.Tag = ""
        Me.tsmManutencaoTicket.Text = "Manutenção de Ticket"
        '
        'tsmImportacaoDescontoS21
        '
        Me.tsmImportacaoDescontoS21.Name = "tsmImportacaoDescontoS21"
        Me.tsmImportacaoDescontoS21.Size = New System.Drawing.Size(268, 26)
        Me.tsmImportacaoDescontoS21.Tag = "frmImportacaoDescontoS21"
        Me.tsmImportacaoDescontoS21.Text = "Importação de Descontos"
        '
        'tsmManutencaoDescontos
        '
        Me.tsmManutencaoDescontos.Name = "tsmManutencaoDescontos"
        Me.tsmManutencaoDescontos.Size = New System.Drawing.Size(268, 26)
        Me.tsmManutencaoDescontos.Tag = "frmManutencaoDescontos"
        Me.tsmManutencaoDescontos.Text = "Manutenção de Descontos"
        '
        'mnu_Pesagem_Relatorios
        '
        Me.mnu_Pesagem_Relatorios.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Pesagem_Relatorios_Extrato_Produtor, Me.mnu_Pesagem_Relatorios_Diario_Pesagem, Me.mnu_Pesagem_Relatorios_Saldos, Me.mnu_Pesagem_Relatorios_Movimentacao_Produtos, Me.mnu_Pesagem_Relatorio_Reporte_Mensal, Me.ContratosToolStripMenuItem})
        Me.mnu_Pesagem_Relatorios.Name = "mnu_Pesagem_Relatorios"
        Me.mnu_Pesagem_Relatorios.Size = New System.Drawing.Size(338, 26)
        Me.mnu_Pesagem_Relatorios.Text = "Relatórios"
        '
        'mnu_Pesagem_Relatorios_Extrato_Produtor
        '
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Layout1, Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Layout2, Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Descontos, Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Produtividade})
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor.Name = "mnu_Pesagem_Relatorios_Extrato_Produtor"
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor.Size = New System.Drawing.Size(254, 26)
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor.Text = "Extrato Produtor"
        '
        'mnu_Pesagem_Relatorios_Extrato_Produtor_Layout1
        '
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Layout1.Name = "mnu_Pesagem_Relatorios_Extrato_Produtor_Layout1"
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Layout1.Size = New System.Drawing.Size(185, 26)
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Layout1.Tag = "frm_Rel_Agricola_Extrato_Produtor_Layout_1"
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Layout1.Text = "Layout 1"
        '
        'mnu_Pesagem_Relatorios_Extrato_Produtor_Layout2
        '
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Layout2.Name = "mnu_Pesagem_Relatorios_Extrato_Produtor_Layout2"
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Layout2.Size = New System.Drawing.Size(185, 26)
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Layout2.Tag = "frm_Rel_Agricola_Extrato_Produtor_Layout_2"
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Layout2.Text = "Layout 2"
        '
        'mnu_Pesagem_Relatorios_Extrato_Produtor_Descontos
        '
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Descontos.Name = "mnu_Pesagem_Relatorios_Extrato_Produtor_Descontos"
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Descontos.Size = New System.Drawing.Size(185, 26)
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Descontos.Tag = "frm_Rel_Agricola_Extrato_Produtor_Descontos"
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Descontos.Text = "Descontos"
        '
        'mnu_Pesagem_Relatorios_Extrato_Produtor_Produtividade
        '
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Produtividade.Name = "mnu_Pesagem_Relatorios_Extrato_Produtor_Produtividade"
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Produtividade.Size = New System.Drawing.Size(185, 26)
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Produtividade.Tag = "frm_Rel_Agricola_Extrato_Produtor_Produtividade"
        Me.mnu_Pesagem_Relatorios_Extrato_Produtor_Produtividade.Text = "Produtividade"
        '
        'mnu_Pesagem_Relatorios_Diario_Pesagem
        '
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Data, Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Produto, Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Produto_Classe, Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Area, Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Silo, Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Variedade, Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Transportador, Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Motorista, Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Operacao, Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Lavoura, Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Deposito, Me.DevoluçãoToolStripMenuItem})
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem.Name = "mnu_Pesagem_Relatorios_Diario_Pesagem"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem.Size = New System.Drawing.Size(254, 26)
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem.Text = "Diário Pesagem"
        '
        'mnu_Pesagem_Relatorios_Diario_Pesagem_Data
        '
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Data.Name = "mnu_Pesagem_Relatorios_Diario_Pesagem_Data"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Data.Size = New System.Drawing.Size(200, 26)
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Data.Tag = "frm_Rel_Agricola_Diario_Pesagem_Data"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Data.Text = "Data"
        '
        'mnu_Pesagem_Relatorios_Diario_Pesagem_Produto
        '
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Produto.Name = "mnu_Pesagem_Relatorios_Diario_Pesagem_Produto"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Produto.Size = New System.Drawing.Size(200, 26)
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Produto.Tag = "frm_Rel_Agricola_Diario_Pesagem_Produto"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Produto.Text = "Produto"
        '
        'mnu_Pesagem_Relatorios_Diario_Pesagem_Produto_Classe
        '
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Produto_Classe.Name = "mnu_Pesagem_Relatorios_Diario_Pesagem_Produto_Classe"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Produto_Classe.Size = New System.Drawing.Size(200, 26)
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Produto_Classe.Tag = "frm_Rel_Agricola_Diario_Pesagem_Produto_Classe"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Produto_Classe.Text = "Produto - Classe"
        '
        'mnu_Pesagem_Relatorios_Diario_Pesagem_Area
        '
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Area.Name = "mnu_Pesagem_Relatorios_Diario_Pesagem_Area"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Area.Size = New System.Drawing.Size(200, 26)
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Area.Tag = "frm_Rel_Agricola_Diario_Pesagem_Area"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Area.Text = "Área"
        '
        'mnu_Pesagem_Relatorios_Diario_Pesagem_Silo
        '
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Silo.Name = "mnu_Pesagem_Relatorios_Diario_Pesagem_Silo"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Silo.Size = New System.Drawing.Size(200, 26)
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Silo.Tag = "frm_Rel_Agricola_Diario_Pesagem_Silo"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Silo.Text = "Silo"
        '
        'mnu_Pesagem_Relatorios_Diario_Pesagem_Variedade
        '
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Variedade.Name = "mnu_Pesagem_Relatorios_Diario_Pesagem_Variedade"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Variedade.Size = New System.Drawing.Size(200, 26)
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Variedade.Tag = "frm_Rel_Agricola_Diario_Pesagem_Silo"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Variedade.Text = "Variedade"
        '
        'mnu_Pesagem_Relatorios_Diario_Pesagem_Transportador
        '
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Transportador.Name = "mnu_Pesagem_Relatorios_Diario_Pesagem_Transportador"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Transportador.Size = New System.Drawing.Size(200, 26)
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Transportador.Tag = "frm_Rel_Agricola_Diario_Pesagem_Transportador"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Transportador.Text = "Transportador"
        '
        'mnu_Pesagem_Relatorios_Diario_Pesagem_Motorista
        '
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Motorista.Name = "mnu_Pesagem_Relatorios_Diario_Pesagem_Motorista"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Motorista.Size = New System.Drawing.Size(200, 26)
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Motorista.Tag = "frm_Rel_Agricola_Diario_Pesagem_Motorista"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Motorista.Text = "Motorista"
        '
        'mnu_Pesagem_Relatorios_Diario_Pesagem_Operacao
        '
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Operacao.Name = "mnu_Pesagem_Relatorios_Diario_Pesagem_Operacao"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Operacao.Size = New System.Drawing.Size(200, 26)
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Operacao.Tag = "frm_Rel_Agricola_Diario_Pesagem_Operacao"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Operacao.Text = "Operação"
        '
        'mnu_Pesagem_Relatorios_Diario_Pesagem_Lavoura
        '
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Lavoura.Name = "mnu_Pesagem_Relatorios_Diario_Pesagem_Lavoura"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Lavoura.Size = New System.Drawing.Size(200, 26)
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Lavoura.Tag = "frm_Rel_Agricola_Diario_Pesagem_Lavoura"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Lavoura.Text = "Lavoura"
        '
        'mnu_Pesagem_Relatorios_Diario_Pesagem_Deposito
        '
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Deposito.Name = "mnu_Pesagem_Relatorios_Diario_Pesagem_Deposito"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Deposito.Size = New System.Drawing.Size(200, 26)
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Deposito.Tag = "frmRelatoriosDiarioPesagem"
        Me.mnu_Pesagem_Relatorios_Diario_Pesagem_Deposito.Text = "Depósito"
        '
        'DevoluçãoToolStripMenuItem
        '
        Me.DevoluçãoToolStripMenuItem.Name = "DevoluçãoToolStripMenuItem"
        Me.DevoluçãoToolStripMenuItem.Size = New System.Drawing.Size(200, 26)
        Me.DevoluçãoToolStripMenuItem.Tag = "frmRelatoriosDiarioPesagem"
        Me.DevoluçãoToolStripMenuItem.Text = "Devolução"
        '
        'mnu_Pesagem_Relatorios_Saldos
        '
        Me.mnu_Pesagem_Relatorios_Saldos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Pesagem_Relatorios_Saldos_Entidade, Me.mnu_Pesagem_Relatorios_Saldos_Produto, Me.ToolStripMenuItem1, Me.mnu_Pesagem_Relatorios_Saldos_Contratos})
        Me.mnu_Pesagem_Relatorios_Saldos.Name = "mnu_Pesagem_Relatorios_Saldos"
        Me.mnu_Pesagem_Relatorios_Saldos.Size = New System.Drawing.Size(254, 26)
        Me.mnu_Pesagem_Relatorios_Saldos.Text = "Saldos"
        '
        'mnu_Pesagem_Relatorios_Saldos_Entidade
        '
        Me.mnu_Pesagem_Relatorios_Saldos_Entidade.Name = "mnu_Pesagem_Relatorios_Saldos_Entidade"
        Me.mnu_Pesagem_Relatorios_Saldos_Entidade.Size = New System.Drawing.Size(156, 26)
        Me.mnu_Pesagem_Relatorios_Saldos_Entidade.Tag = "frm_Rel_Agricola_Saldos_Entidade"
        Me.mnu_Pesagem_Relatorios_Saldos_Entidade.Text = "Entidade"
        '
        'mnu_Pesagem_Relatorios_Saldos_Produto
        '
        Me.mnu_Pesagem_Relatorios_Saldos_Produto.Name = "mnu_Pesagem_Relatorios_Saldos_Produto"
        Me.mnu_Pesagem_Relatorios_Saldos_Produto.Size = New System.Drawing.Size(156, 26)
        Me.mnu_Pesagem_Relatorios_Saldos_Produto.Tag = "frm_Rel_Agricola_Saldos_Produto"
        Me.mnu_Pesagem_Relatorios_Saldos_Produto.Text = "Produto"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(153, 6)
        '
        'mnu_Pesagem_Relatorios_Saldos_Contratos
        '
        Me.mnu_Pesagem_Relatorios_Saldos_Contratos.Name = "mnu_Pesagem_Relatorios_Saldos_Contratos"
        Me.mnu_Pesagem_Relatorios_Saldos_Contratos.Size = New System.Drawing.Size(156, 26)
        Me.mnu_Pesagem_Relatorios_Saldos_Contratos.Tag = "frm_Rel_Agricola_Saldos_Contratos"
        Me.mnu_Pesagem_Relatorios_Saldos_Contratos.Text = "Contratos"
        '
        'mnu_Pesagem_Relatorios_Movimentacao_Produtos
        '
        Me.mnu_Pesagem_Relatorios_Movimentacao_Produtos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Pesagem_Relatorios_Movimentacao_Produtos_Entidade})
        Me.mnu_Pesagem_Relatorios_Movimentacao_Produtos.Name = "mnu_Pesagem_Relatorios_Movimentacao_Produtos"
        Me.mnu_Pesagem_Relatorios_Movimentacao_Produtos.Size = New System.Drawing.Size(254, 26)
        Me.mnu_Pesagem_Relatorios_Movimentacao_Produtos.Text = "Movimentação Produtos"
        '
        'mnu_Pesagem_Relatorios_Movimentacao_Produtos_Entidade
        '
        Me.mnu_Pesagem_Relatorios_Movimentacao_Produtos_Entidade.Name = "mnu_Pesagem_Relatorios_Movimentacao_Produtos_Entidade"
        Me.mnu_Pesagem_Relatorios_Movimentacao_Produtos_Entidade.Size = New System.Drawing.Size(151, 26)
        Me.mnu_Pesagem_Relatorios_Movimentacao_Produtos_Entidade.Tag = "frm_Rel_Agricola_Movimentacao_Produto_Entidade"
        Me.mnu_Pesagem_Relatorios_Movimentacao_Produtos_Entidade.Text = "Entidade"
        '
        'mnu_Pesagem_Relatorio_Reporte_Mensal
        '
        Me.mnu_Pesagem_Relatorio_Reporte_Mensal.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Pesagem_Relatorio_Reporte_Mensal_Produtor})
        Me.mnu_Pesagem_Relatorio_Reporte_Mensal.Name = "mnu_Pesagem_Relatorio_Reporte_Mensal"
        Me.mnu_Pesagem_Relatorio_Reporte_Mensal.Size = New System.Drawing.Size(254, 26)
        Me.mnu_Pesagem_Relatorio_Reporte_Mensal.Text = "Reporte Mensal"
        '
        'mnu_Pesagem_Relatorio_Reporte_Mensal_Produtor
        '
        Me.mnu_Pesagem_Relatorio_Reporte_Mensal_Produtor.Name = "mnu_Pesagem_Relatorio_Reporte_Mensal_Produtor"
        Me.mnu_Pesagem_Relatorio_Reporte_Mensal_Produtor.Size = New System.Drawing.Size(150, 26)
        Me.mnu_Pesagem_Relatorio_Reporte_Mensal_Produtor.Tag = "frm_Rel_Agricola_Reporte_Mensal_Produtor"
        Me.mnu_Pesagem_Relatorio_Reporte_Mensal_Produtor.Text = "Produtor"
        '
        'ContratosToolStripMenuItem
        '
        Me.ContratosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmContratos})
        Me.ContratosToolStripMenuItem.Name = "ContratosToolStripMenuItem"
        Me.ContratosToolStripMenuItem.Size = New System.Drawing.Size(254, 26)
        Me.ContratosToolStripMenuItem.Text = "Contratos"
        '
        'tsmContratos
        '
        Me.tsmContratos.Name = "tsmContratos"
        Me.tsmContratos.Size = New System.Drawing.Size(156, 26)
        Me.tsmContratos.Tag = "frmRelatorioContrato"
        Me.tsmContratos.Text = "Contratos"
        '
        'mnu_Administracao
        '
        Me.mnu_Administracao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Administracao_Programas, Me.mnu_Administracao_Configuracao_Balanca})
        Me.mnu_Administracao.Name = "mnu_Administracao"
        Me.mnu_Administracao.Size = New System.Drawing.Size(119, 26)
        Me.mnu_Administracao.Text = "&Administração"
        '
        'mnu_Administracao_Programas
        '
        Me.mnu_Administracao_Programas.Name = "mnu_Administracao_Programas"
        Me.mnu_Administracao_Programas.Size = New System.Drawing.Size(237, 26)
        Me.mnu_Administracao_Programas.Tag = "frm_Formularios"
        Me.mnu_Administracao_Programas.Text = "Programas"
        '
        'mnu_Administracao_Configuracao_Balanca
        '
        Me.mnu_Administracao_Configuracao_Balanca.Name = "mnu_Administracao_Configuracao_Balanca"
        Me.mnu_Administracao_Configuracao_Balanca.Size = New System.Drawing.Size(237, 26)
        Me.mnu_Administracao_Configuracao_Balanca.Tag = "frm_Configuracao_Balanca"
        Me.mnu_Administracao_Configuracao_Balanca.Text = "Configuração Balança"
        '
        'mnu_Aviacao
        '
        Me.mnu_Aviacao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Aviacao_Cadastros, Me.mnu_Aviacao_Relatorios_Aplicacao, Me.mnu_Aviacao_Relatorios})
        Me.mnu_Aviacao.Name = "mnu_Aviacao"
        Me.mnu_Aviacao.Size = New System.Drawing.Size(76, 26)
        Me.mnu_Aviacao.Text = "Aviação"
        '
        'mnu_Aviacao_Cadastros
        '
        Me.mnu_Aviacao_Cadastros.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Aviacao_Cadastros_Aeronaves, Me.mnu_Aviacao_Cadastros_Tipo_Servico, Me.mnu_Aviacao_Cadastros_Culturas, Me.mnu_Aviacao_Cadastros_Equipes})
        Me.mnu_Aviacao_Cadastros.Name = "mnu_Aviacao_Cadastros"
        Me.mnu_Aviacao_Cadastros.Size = New System.Drawing.Size(201, 26)
        Me.mnu_Aviacao_Cadastros.Text = "Cadastros"
        '
        'mnu_Aviacao_Cadastros_Aeronaves
        '
        Me.mnu_Aviacao_Cadastros_Aeronaves.Name = "mnu_Aviacao_Cadastros_Aeronaves"
        Me.mnu_Aviacao_Cadastros_Aeronaves.Size = New System.Drawing.Size(201, 26)
        Me.mnu_Aviacao_Cadastros_Aeronaves.Tag = "frm_Aviacao_Aeronave"
        Me.mnu_Aviacao_Cadastros_Aeronaves.Text = "Aeronaves"
        '
        'mnu_Aviacao_Cadastros_Tipo_Servico
        '
        Me.mnu_Aviacao_Cadastros_Tipo_Servico.Name = "mnu_Aviacao_Cadastros_Tipo_Servico"
        Me.mnu_Aviacao_Cadastros_Tipo_Servico.Size = New System.Drawing.Size(201, 26)
        Me.mnu_Aviacao_Cadastros_Tipo_Servico.Tag = "frm_Aviacao_Tipo_Servico"
        Me.mnu_Aviacao_Cadastros_Tipo_Servico.Text = "Tipos de Serviço"
        '
        'mnu_Aviacao_Cadastros_Culturas
        '
        Me.mnu_Aviacao_Cadastros_Culturas.Name = "mnu_Aviacao_Cadastros_Culturas"
        Me.mnu_Aviacao_Cadastros_Culturas.Size = New System.Drawing.Size(201, 26)
        Me.mnu_Aviacao_Cadastros_Culturas.Tag = "frm_Aviacao_Cultura"
        Me.mnu_Aviacao_Cadastros_Culturas.Text = "Culturas"
        '
        'mnu_Aviacao_Cadastros_Equipes
        '
        Me.mnu_Aviacao_Cadastros_Equipes.Name = "mnu_Aviacao_Cadastros_Equipes"
        Me.mnu_Aviacao_Cadastros_Equipes.Size = New System.Drawing.Size(201, 26)
        Me.mnu_Aviacao_Cadastros_Equipes.Tag = "frm_Aviacao_Equipes"
        Me.mnu_Aviacao_Cadastros_Equipes.Text = "Equipes"
        '
        'mnu_Aviacao_Relatorios_Aplicacao
        '
        Me.mnu_Aviacao_Relatorios_Aplicacao.Name = "mnu_Aviacao_Relatorios_Aplicacao"
        Me.mnu_Aviacao_Relatorios_Aplicacao.Size = New System.Drawing.Size(201, 26)
        Me.mnu_Aviacao_Relatorios_Aplicacao.Tag = "frm_Aviacao_Relatorio_Aplicacao"
        Me.mnu_Aviacao_Relatorios_Aplicacao.Text = "Aplicação Aérea"
        '
        'mnu_Aviacao_Relatorios
        '
        Me.mnu_Aviacao_Relatorios.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Aviacao_Relatorios_Aviacao})
        Me.mnu_Aviacao_Relatorios.Name = "mnu_Aviacao_Relatorios"
        Me.mnu_Aviacao_Relatorios.Size = New System.Drawing.Size(201, 26)
        Me.mnu_Aviacao_Relatorios.Text = "Relatórios"
        '
        'mnu_Aviacao_Relatorios_Aviacao
        '
        Me.mnu_Aviacao_Relatorios_Aviacao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Aviacao_Relatorios_Aviacao_Aeronve, Me.mnu_Aviacao_Relatorios_Aviacao_Cidade, Me.mnu_Aviacao_Relatorios_Aviacao_Cliente, Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Inscricao, Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Sem_Valor, Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Socio, Me.mnu_Aviacao_Relatorios_Aviacao_Cultura, Me.mnu_Aviacao_Relatorios_Aviacao_Data, Me.mnu_Aviacao_Relatorios_Aviacao_Empresa, Me.mnu_Aviacao_Relatorios_Aviacao_Equipe, Me.mnu_Aviacao_Relatorios_Aviacao_Executor, Me.mnu_Aviacao_Relatorios_Aviacao_Piloto, Me.mnu_Aviacao_Relatorios_Aviacao_Produto, Me.mnu_Aviacao_Relatorios_Aviacao_Safra, Me.mnu_Aviacao_Relatorios_Aviacao_Tipo_Servico})
        Me.mnu_Aviacao_Relatorios_Aviacao.Name = "mnu_Aviacao_Relatorios_Aviacao"
        Me.mnu_Aviacao_Relatorios_Aviacao.Size = New System.Drawing.Size(145, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao.Text = "Aviação"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Aeronve
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Aeronve.Name = "mnu_Aviacao_Relatorios_Aviacao_Aeronve"
        Me.mnu_Aviacao_Relatorios_Aviacao_Aeronve.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Aeronve.Tag = "frm_Rel_Aplicacao_Aerea_Aeronave"
        Me.mnu_Aviacao_Relatorios_Aviacao_Aeronve.Text = "Aeronave"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Cidade
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Cidade.Name = "mnu_Aviacao_Relatorios_Aviacao_Cidade"
        Me.mnu_Aviacao_Relatorios_Aviacao_Cidade.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Cidade.Tag = "frm_Rel_Aplicacao_Aerea_Cidade"
        Me.mnu_Aviacao_Relatorios_Aviacao_Cidade.Text = "Cidade"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Cliente
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente.Name = "mnu_Aviacao_Relatorios_Aviacao_Cliente"
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente.Tag = "frm_Rel_Aplicacao_Aerea_Cliente"
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente.Text = "Cliente"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Cliente_Inscricao
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Inscricao.Name = "mnu_Aviacao_Relatorios_Aviacao_Cliente_Inscricao"
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Inscricao.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Inscricao.Tag = "frm_Rel_Aplicacao_Aerea_Cliente_Inscricao"
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Inscricao.Text = "Cliente - Inscrição"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Cliente_Sem_Valor
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Sem_Valor.Name = "mnu_Aviacao_Relatorios_Aviacao_Cliente_Sem_Valor"
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Sem_Valor.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Sem_Valor.Tag = "frm_Rel_Aplicacao_Aerea_Cliente_Sem_Valor"
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Sem_Valor.Text = "Cliente - Sem Valor"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Cliente_Socio
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Socio.Name = "mnu_Aviacao_Relatorios_Aviacao_Cliente_Socio"
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Socio.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Socio.Tag = "frm_Rel_Aplicacao_Aerea_Cliente_Socio"
        Me.mnu_Aviacao_Relatorios_Aviacao_Cliente_Socio.Text = "Cliente - Sócio"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Cultura
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Cultura.Name = "mnu_Aviacao_Relatorios_Aviacao_Cultura"
        Me.mnu_Aviacao_Relatorios_Aviacao_Cultura.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Cultura.Tag = "frm_Rel_Aplicacao_Aerea_Cultura"
        Me.mnu_Aviacao_Relatorios_Aviacao_Cultura.Text = "Cultura"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Data
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Data.Name = "mnu_Aviacao_Relatorios_Aviacao_Data"
        Me.mnu_Aviacao_Relatorios_Aviacao_Data.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Data.Tag = "frm_Rel_Aplicacao_Aerea_Data"
        Me.mnu_Aviacao_Relatorios_Aviacao_Data.Text = "Data"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Empresa
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Empresa.Name = "mnu_Aviacao_Relatorios_Aviacao_Empresa"
        Me.mnu_Aviacao_Relatorios_Aviacao_Empresa.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Empresa.Tag = "frm_Rel_Aplicacao_Aerea_Empresa"
        Me.mnu_Aviacao_Relatorios_Aviacao_Empresa.Text = "Empresa"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Equipe
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Equipe.Name = "mnu_Aviacao_Relatorios_Aviacao_Equipe"
        Me.mnu_Aviacao_Relatorios_Aviacao_Equipe.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Equipe.Tag = "frm_Rel_Aplicacao_Aerea_Equipe"
        Me.mnu_Aviacao_Relatorios_Aviacao_Equipe.Text = "Equipe"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Executor
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Executor.Name = "mnu_Aviacao_Relatorios_Aviacao_Executor"
        Me.mnu_Aviacao_Relatorios_Aviacao_Executor.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Executor.Tag = "frm_Rel_Aplicacao_Aerea_Executor"
        Me.mnu_Aviacao_Relatorios_Aviacao_Executor.Text = "Executor"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Piloto
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Piloto.Name = "mnu_Aviacao_Relatorios_Aviacao_Piloto"
        Me.mnu_Aviacao_Relatorios_Aviacao_Piloto.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Piloto.Tag = "frm_Rel_Aplicacao_Aerea_Piloto"
        Me.mnu_Aviacao_Relatorios_Aviacao_Piloto.Text = "Piloto"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Produto
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Produto.Name = "mnu_Aviacao_Relatorios_Aviacao_Produto"
        Me.mnu_Aviacao_Relatorios_Aviacao_Produto.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Produto.Tag = "frm_Rel_Aplicacao_Aerea_Produto"
        Me.mnu_Aviacao_Relatorios_Aviacao_Produto.Text = "Produto"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Safra
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Safra.Name = "mnu_Aviacao_Relatorios_Aviacao_Safra"
        Me.mnu_Aviacao_Relatorios_Aviacao_Safra.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Safra.Tag = "frm_Rel_Aplicacao_Aerea_Safra"
        Me.mnu_Aviacao_Relatorios_Aviacao_Safra.Text = "Safra"
        '
        'mnu_Aviacao_Relatorios_Aviacao_Tipo_Servico
        '
        Me.mnu_Aviacao_Relatorios_Aviacao_Tipo_Servico.Name = "mnu_Aviacao_Relatorios_Aviacao_Tipo_Servico"
        Me.mnu_Aviacao_Relatorios_Aviacao_Tipo_Servico.Size = New System.Drawing.Size(219, 26)
        Me.mnu_Aviacao_Relatorios_Aviacao_Tipo_Servico.Tag = "frm_Rel_Aplicacao_Aerea_Tipo_Servico"
        Me.mnu_Aviacao_Relatorios_Aviacao_Tipo_Servico.Text = "Tipo Serviço"
        '
        'mnu_Ajuda
        '
        Me.mnu_Ajuda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Ajuda_SuporteOnLine})
        Me.mnu_Ajuda.Name = "mnu_Ajuda"
        Me.mnu_Ajuda.Size = New System.Drawing.Size(62, 26)
        Me.mnu_Ajuda.Text = "Ajuda"
        '
        'mnu_Ajuda_SuporteOnLine
        '
        Me.mnu_Ajuda_SuporteOnLine.Name = "mnu_Ajuda_SuporteOnLine"
        Me.mnu_Ajuda_SuporteOnLine.Size = New System.Drawing.Size(200, 26)
        Me.mnu_Ajuda_SuporteOnLine.Text = "Suporte On-Line"
        '
        'img_Menus
        '
        Me.img_Menus.ImageStream = CType(resources.GetObject("img_Menus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img_Menus.TransparentColor = System.Drawing.Color.Transparent
        Me.img_Menus.Images.SetKeyName(0, "Novo.ico")
        Me.img_Menus.Images.SetKeyName(1, "Editar.ico")
        Me.img_Menus.Images.SetKeyName(2, "excluir.ICO")
        Me.img_Menus.Images.SetKeyName(3, "pesquisar.ico")
        Me.img_Menus.Images.SetKeyName(4, "imprimir.ico")
        Me.img_Menus.Images.SetKeyName(5, "salvar.ico")
        Me.img_Menus.Images.SetKeyName(6, "undo.ico")
        Me.img_Menus.Images.SetKeyName(7, "help.ico")
        Me.img_Menus.Images.SetKeyName(8, "infotabela.ico")
        Me.img_Menus.Images.SetKeyName(9, "exit.ico")
        Me.img_Menus.Images.SetKeyName(10, "telasobretela.ico")
        Me.img_Menus.Images.SetKeyName(11, "geraparcelas.ico")
        Me.img_Menus.Images.SetKeyName(12, "Clientes.ico")
        Me.img_Menus.Images.SetKeyName(13, "planodecontas.ico")
        Me.img_Menus.Images.SetKeyName(14, "contatos.ico")
        Me.img_Menus.Images.SetKeyName(15, "historicofinanceiro.ico")
        Me.img_Menus.Images.SetKeyName(16, "titulos.ico")
        Me.img_Menus.Images.SetKeyName(17, "orcamento.ico")
        Me.img_Menus.Images.SetKeyName(18, "nota.ico")
        Me.img_Menus.Images.SetKeyName(19, "pedidos.ico")
        Me.img_Menus.Images.SetKeyName(20, "executar.ico")
        Me.img_Menus.Images.SetKeyName(21, "Nota.ico")
        Me.img_Menus.Images.SetKeyName(22, "CancelaNF.ico")
        Me.img_Menus.Images.SetKeyName(23, "Limpar.ico")
        Me.img_Menus.Images.SetKeyName(24, "NFe.jpg")
        Me.img_Menus.Images.SetKeyName(25, "Avancar.ico")
        Me.img_Menus.Images.SetKeyName(26, "Voltar.ico")
        Me.img_Menus.Images.SetKeyName(27, "web.ico")
        Me.img_Menus.Images.SetKeyName(28, "Duplicata.ico")
        Me.img_Menus.Images.SetKeyName(29, "Permissoes.ico")
        Me.img_Menus.Images.SetKeyName(30, "nf-e.jpg")
        Me.img_Menus.Images.SetKeyName(31, "Copiar.ico")
        Me.img_Menus.Images.SetKeyName(32, "Mensagens.ico")
        Me.img_Menus.Images.SetKeyName(33, "Contabilizacao.ico")
        Me.img_Menus.Images.SetKeyName(34, "CT-e.gif")
        Me.img_Menus.Images.SetKeyName(35, "CTe.jpg")
        Me.img_Menus.Images.SetKeyName(36, "Importar.ico")
        Me.img_Menus.Images.SetKeyName(37, "Manutencao.ico")
        Me.img_Menus.Images.SetKeyName(38, "BaixaColetiva.ico")
        Me.img_Menus.Images.SetKeyName(39, "Cheques.ico")
        Me.img_Menus.Images.SetKeyName(40, "Finalizar.ico")
        Me.img_Menus.Images.SetKeyName(41, "print.gif")
        Me.img_Menus.Images.SetKeyName(42, "Importar.ico")
        Me.img_Menus.Images.SetKeyName(43, "refresh.ico")
        Me.img_Menus.Images.SetKeyName(44, "Keyboard.gif")
        Me.img_Menus.Images.SetKeyName(45, "Primeiro.png")
        Me.img_Menus.Images.SetKeyName(46, "Anterior.png")
        Me.img_Menus.Images.SetKeyName(47, "Proximo.png")
        Me.img_Menus.Images.SetKeyName(48, "Ultimo.png")
        Me.img_Menus.Images.SetKeyName(49, "TreeView.png")
        Me.img_Menus.Images.SetKeyName(50, "Page_Go.png")
        Me.img_Menus.Images.SetKeyName(51, "Refresh.png")
        Me.img_Menus.Images.SetKeyName(52, "Zoom.gif")
        Me.img_Menus.Images.SetKeyName(53, "Save.gif")
        Me.img_Menus.Images.SetKeyName(54, "Abrir.ico")
        Me.img_Menus.Images.SetKeyName(55, "Mascara IE.ico")
        Me.img_Menus.Images.SetKeyName(56, "log.ico")
        Me.img_Menus.Images.SetKeyName(57, "programa.png")
        '
        'menu_Suspenso
        '
        Me.menu_Suspenso.BackColor = System.Drawing.SystemColors.Control
        Me.menu_Suspenso.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.menu_Suspenso.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEmpresas, Me.btnClientes, Me.btn_Ticket_Pesagem, Me.btnContrato, Me.btnAssistenteIA, Me.Loading})
        Me.menu_Suspenso.Location = New System.Drawing.Point(0, 30)
        Me.menu_Suspenso.Name = "menu_Suspenso"
        Me.menu_Suspenso.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.menu_Suspenso.Size = New System.Drawing.Size(1747, 47)
        Me.menu_Suspenso.TabIndex = 10
        Me.menu_Suspenso.Text = "ToolStrip1"
        '
        'btnEmpresas
        '
        Me.btnEmpresas.Image = CType(resources.GetObject("btnEmpresas.Image"), System.Drawing.Image)
        Me.btnEmpresas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEmpresas.Name = "btnEmpresas"
        Me.btnEmpresas.Size = New System.Drawing.Size(76, 44)
        Me.btnEmpresas.Tag = "frm_Empresa_Selecao"
        Me.btnEmpresas.Text = "Empresas"
        Me.btnEmpresas.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.btnEmpresas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnEmpresas.ToolTipText = "Empresas"
        '
        'btnClientes
        '
        Me.btnClientes.Image = CType(resources.GetObject("btnClientes.Image"), System.Drawing.Image)
        Me.btnClientes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClientes.Name = "btnClientes"
        Me.btnClientes.Size = New System.Drawing.Size(65, 44)
        Me.btnClientes.Tag = "frm_Clientes"
        Me.btnClientes.Text = "Clientes"
        Me.btnClientes.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.btnClientes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btn_Ticket_Pesagem
        '
        Me.btn_Ticket_Pesagem.Image = CType(resources.GetObject("btn_Ticket_Pesagem.Image"), System.Drawing.Image)
        Me.btn_Ticket_Pesagem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Ticket_Pesagem.Name = "btn_Ticket_Pesagem"
        Me.btn_Ticket_Pesagem.Size = New System.Drawing.Size(72, 44)
        Me.btn_Ticket_Pesagem.Tag = "frm_Cereais_Movimento_Entrada_Saida"
        Me.btn_Ticket_Pesagem.Text = "Pesagem"
        Me.btn_Ticket_Pesagem.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.btn_Ticket_Pesagem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btn_Ticket_Pesagem.ToolTipText = "Ticket de Pesagem"
        '
        'btnContrato
        '
        Me.btnContrato.Image = CType(resources.GetObject("btnContrato.Image"), System.Drawing.Image)
        Me.btnContrato.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnContrato.Name = "btnContrato"
        Me.btnContrato.Size = New System.Drawing.Size(112, 44)
        Me.btnContrato.Tag = "frm_Contratos"
        Me.btnContrato.Text = "Contrato - RCV"
        Me.btnContrato.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnAssistenteIA
        '
        Me.btnAssistenteIA.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnAssistenteIA.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnAssistenteIA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.btnAssistenteIA.Image = CType(resources.GetObject("btnAssistenteIA.Image"), System.Drawing.Image)
        Me.btnAssistenteIA.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAssistenteIA.Name = "btnAssistenteIA"
        Me.btnAssistenteIA.Size = New System.Drawing.Size(126, 44)
        Me.btnAssistenteIA.Tag = ""
        Me.btnAssistenteIA.Text = "Assistente IA"
        Me.btnAssistenteIA.ToolTipText = "Assistente IA"
        '
        'Loading
        '
        Me.Loading.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Loading.LoadingCircleControl.AccessibleName = "Loading"
        Me.Loading.LoadingCircleControl.Active = False
        Me.Loading.LoadingCircleControl.Color = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Loading.LoadingCircleControl.InnerCircleRadius = 8
        Me.Loading.LoadingCircleControl.Location = New System.Drawing.Point(1594, 1)
        Me.Loading.LoadingCircleControl.Name = "Loading"
        Me.Loading.LoadingCircleControl.NumberSpoke = 24
        Me.Loading.LoadingCircleControl.OuterCircleRadius = 9
        Me.Loading.LoadingCircleControl.RotationSpeed = 100
        Me.Loading.LoadingCircleControl.Size = New System.Drawing.Size(26, 44)
        Me.Loading.LoadingCircleControl.SpokeThickness = 4
        Me.Loading.LoadingCircleControl.StylePreset = MRG.Controls.UI.LoadingCircle.StylePresets.IE7
        Me.Loading.LoadingCircleControl.TabIndex = 1
        Me.Loading.Name = "Loading"
        Me.Loading.Size = New System.Drawing.Size(26, 44)
        Me.Loading.Visible = False
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'frm_Principal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1747, 855)
        Me.Controls.Add(Me.menu_Suspenso)
        Me.Controls.Add(Me.sta_Menu)
        Me.Controls.Add(Me.menu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.menu
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frm_Principal"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.sta_Menu.ResumeLayout(False)
        Me.sta_Menu.PerformLayout()
        Me.menu.ResumeLayout(False)
        Me.menu.PerformLayout()
        Me.menu_Suspenso.ResumeLayout(False)
        Me.menu_Suspenso.PerformLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
