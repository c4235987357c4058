Partial Class frm_Contratos
    Inherits System.Windows.Forms.Form

    'OBSERVACAO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Contratos))
        Me.bar_Menu = New System.Windows.Forms.ToolStrip()
        Me.btn_Novo = New System.Windows.Forms.ToolStripButton()
        Me.btn_Editar = New System.Windows.Forms.ToolStripButton()
        Me.btn_Excluir = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Pesquisar = New System.Windows.Forms.ToolStripButton()
        Me.btn_Imprimir = New System.Windows.Forms.ToolStripButton()
        Me.separador2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Salvar = New System.Windows.Forms.ToolStripButton()
        Me.btn_Cancelar = New System.Windows.Forms.ToolStripButton()
        Me.separador3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCancelarFaturamento = New System.Windows.Forms.ToolStripButton()
        Me.btnVoltarStatus = New System.Windows.Forms.ToolStripButton()
        Me.btnAtualizarStatus = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Ajuda = New System.Windows.Forms.ToolStripButton()
        Me.btn_Informacao = New System.Windows.Forms.ToolStripButton()
        Me.btn_Historico_Alteracoes = New System.Windows.Forms.ToolStripButton()
        Me.separador4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Sair = New System.Windows.Forms.ToolStripButton()
        Me.btnDetalhamento = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnDetalhamentoDeParcelas = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_OBS = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_NrQuantidade = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_VlUnitario = New System.Windows.Forms.TextBox()
        Me.stb_Usuarios = New System.Windows.Forms.StatusStrip()
        Me.ed_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_Usuario_Cadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_Usuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_Usuario_Atualizou = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_UsuarioAt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_VlTotal = New System.Windows.Forms.TextBox()
        Me.lbl_Produto = New System.Windows.Forms.Label()
        Me.btn_Produto = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txt_Produto = New System.Windows.Forms.TextBox()
        Me.txt_Carteira = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btn_Carteira = New System.Windows.Forms.Button()
        Me.lbl_Carteira = New System.Windows.Forms.Label()
        Me.lbl_FrPagto = New System.Windows.Forms.Label()
        Me.btn_FrPagto = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txt_FrPagto = New System.Windows.Forms.TextBox()
        Me.txt_Entidade = New System.Windows.Forms.TextBox()
        Me.lbl_Entidade = New System.Windows.Forms.Label()
        Me.btn_Entidade = New System.Windows.Forms.Button()
        Me.LabelEntidade = New System.Windows.Forms.Label()
        Me.txt_DtEmissao = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmb_Tipo_Contrato = New System.Windows.Forms.ComboBox()
        Me.txtUnidadeProdutiva = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnUnidadeProdutiva = New System.Windows.Forms.Button()
        Me.lblUnidadeProdutiva = New System.Windows.Forms.Label()
        Me.pnlPrincipal = New System.Windows.Forms.Panel()
        Me.pnl_OutroRecebedor = New System.Windows.Forms.Panel()
        Me.lblOutroRecebedor = New System.Windows.Forms.Label()
        Me.txt_Cod_Outro_Recebedor = New System.Windows.Forms.TextBox()
        Me.btn_Entidade_Monsanto = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.pnl_ResultadoTestes = New System.Windows.Forms.Panel()
        Me.cmb_Resultado_Teste = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.pnl_SojaMontanto = New System.Windows.Forms.Panel()
        Me.cmb_Soja_Monsanto = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlLavoura = New System.Windows.Forms.Panel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtLavoura = New System.Windows.Forms.TextBox()
        Me.lblLavoura = New System.Windows.Forms.Label()
        Me.btnLavoura = New System.Windows.Forms.Button()
        Me.pnlSafra = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtSafra = New System.Windows.Forms.TextBox()
        Me.btnSafra = New System.Windows.Forms.Button()
        Me.lblSafra = New System.Windows.Forms.Label()
        Me.pnlValorUnitarioDevolucao = New System.Windows.Forms.Panel()
        Me.txtValorUnitarioDevolucao = New System.Windows.Forms.TextBox()
        Me.lbValorUnitarioDevolucao = New System.Windows.Forms.Label()
        Me.pnlOperacaoCompra = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtOperacaoCompra = New System.Windows.Forms.TextBox()
        Me.btnOperacaoCompra = New System.Windows.Forms.Button()
        Me.lblOperacaoCompra = New System.Windows.Forms.Label()
        Me.pnlOperacaoDevolucao = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtOperacaoDevolucao = New System.Windows.Forms.TextBox()
        Me.btnOperacaoDevolucao = New System.Windows.Forms.Button()
        Me.lblOperacaoDevolucao = New System.Windows.Forms.Label()
        Me.pnlValorFrete = New System.Windows.Forms.Panel()
        Me.txtValorFrete = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.pnlTipoFrete = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtFrete = New System.Windows.Forms.TextBox()
        Me.btnFrete = New System.Windows.Forms.Button()
        Me.lblFrete = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.pnlTotalRCV = New System.Windows.Forms.Panel()
        Me.txtTotalRCV = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.txtValorRoyalties = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.pnlAlRoyalties = New System.Windows.Forms.Panel()
        Me.txtAlRoyalties = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pnlValorSenar = New System.Windows.Forms.Panel()
        Me.chkGerarDescontoSenar = New System.Windows.Forms.CheckBox()
        Me.txtValorSenar = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pnlAlSenar = New System.Windows.Forms.Panel()
        Me.txtAlSenar = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnlValorFunrural = New System.Windows.Forms.Panel()
        Me.chkGerarDescontoFunrural = New System.Windows.Forms.CheckBox()
        Me.txtValorFunrural = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pnlAlFunrural = New System.Windows.Forms.Panel()
        Me.txtAlFunrural = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lblSaldos = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblDataBloqueio = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.pnlStatus = New System.Windows.Forms.Panel()
        Me.lblNotaContra = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ed_Status = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblNotaDevolucao = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.lblNotaProdutor = New System.Windows.Forms.Label()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.bar_Menu.SuspendLayout()
        Me.stb_Usuarios.SuspendLayout()
        Me.pnlPrincipal.SuspendLayout()
        Me.pnl_OutroRecebedor.SuspendLayout()
        Me.pnl_ResultadoTestes.SuspendLayout()
        Me.pnl_SojaMontanto.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlLavoura.SuspendLayout()
        Me.pnlSafra.SuspendLayout()
        Me.pnlValorUnitarioDevolucao.SuspendLayout()
        Me.pnlOperacaoCompra.SuspendLayout()
        Me.pnlOperacaoDevolucao.SuspendLayout()
        Me.pnlValorFrete.SuspendLayout()
        Me.pnlTipoFrete.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.pnlTotalRCV.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.pnlAlRoyalties.SuspendLayout()
        Me.pnlValorSenar.SuspendLayout()
        Me.pnlAlSenar.SuspendLayout()
        Me.pnlValorFunrural.SuspendLayout()
        Me.pnlAlFunrural.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.SuspendLayout()
        '
        'bar_Menu
        '
        Me.bar_Menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Novo, Me.btn_Editar, Me.btn_Excluir, Me.separador1, Me.btn_Pesquisar, Me.btn_Imprimir, Me.separador2, Me.btn_Salvar, Me.btn_Cancelar, Me.separador3, Me.btnCancelarFaturamento, Me.btnVoltarStatus, Me.btnAtualizarStatus, Me.ToolStripSeparator1, Me.btn_Ajuda, Me.btn_Informacao, Me.btn_Historico_Alteracoes, Me.separador4, Me.btn_Sair, Me.btnDetalhamento})
        Me.bar_Menu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.bar_Menu.Location = New System.Drawing.Point(0, 0)
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.bar_Menu.Size = New System.Drawing.Size(840, 25)
        Me.bar_Menu.TabIndex = 0
        '
        'btn_Novo
        '
        Me.btn_Novo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Novo.Image = CType(resources.GetObject("btn_Novo.Image"), System.Drawing.Image)
        Me.btn_Novo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Novo.Name = "btn_Novo"
        Me.btn_Novo.Size = New System.Drawing.Size(23, 22)
        '
        'btn_Editar
        '
        Me.btn_Editar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Editar.Image = CType(resources.GetObject("btn_Editar.Image"), System.Drawing.Image)
        Me.btn_Editar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Editar.Name = "btn_Editar"
        Me.btn_Editar.Size = New System.Drawing.Size(23, 22)
        '
        'btn_Excluir
        '
        Me.btn_Excluir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Excluir.Image = CType(resources.GetObject("btn_Excluir.Image"), System.Drawing.Image)
        Me.btn_Excluir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Excluir.Name = "btn_Excluir"
        Me.btn_Excluir.Size = New System.Drawing.Size(23, 22)
        '
        'separador1
        '
        Me.separador1.Name = "separador1"
        Me.separador1.Size = New System.Drawing.Size(6, 25)
        '
        'btn_Pesquisar
        '
        Me.btn_Pesquisar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Pesquisar.Image = CType(resources.GetObject("btn_Pesquisar.Image"), System.Drawing.Image)
        Me.btn_Pesquisar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Pesquisar.Name = "btn_Pesquisar"
        Me.btn_Pesquisar.Size = New System.Drawing.Size(23, 22)
        '
        'btn_Imprimir
        '
        Me.btn_Imprimir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Imprimir.Image = CType(resources.GetObject("btn_Imprimir.Image"), System.Drawing.Image)
        Me.btn_Imprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Imprimir.Name = "btn_Imprimir"
        Me.btn_Imprimir.Size = New System.Drawing.Size(23, 22)
        '
        'separador2
        '
        Me.separador2.Name = "separador2"
        Me.separador2.Size = New System.Drawing.Size(6, 25)
        '
        'btn_Salvar
        '
        Me.btn_Salvar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Salvar.Image = CType(resources.GetObject("btn_Salvar.Image"), System.Drawing.Image)
        Me.btn_Salvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Salvar.Name = "btn_Salvar"
        Me.btn_Salvar.Size = New System.Drawing.Size(23, 22)
        '
        'btn_Cancelar
        '
        Me.btn_Cancelar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Cancelar.Image = CType(resources.GetObject("btn_Cancelar.Image"), System.Drawing.Image)
        Me.btn_Cancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Cancelar.Name = "btn_Cancelar"
        Me.btn_Cancelar.Size = New System.Drawing.Size(23, 22)
        '
        'separador3
        '
        Me.separador3.Name = "separador3"
        Me.separador3.Size = New System.Drawing.Size(6, 25)
        '
        'btnCancelarFaturamento
        '
        Me.btnCancelarFaturamento.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCancelarFaturamento.Image = CType(resources.GetObject("btnCancelarFaturamento.Image"), System.Drawing.Image)
        Me.btnCancelarFaturamento.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancelarFaturamento.Name = "btnCancelarFaturamento"
        Me.btnCancelarFaturamento.Size = New System.Drawing.Size(23, 22)
        Me.btnCancelarFaturamento.Text = "Cancelar Contrato RCV"
        '
        'btnVoltarStatus
        '
        Me.btnVoltarStatus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnVoltarStatus.Image = CType(resources.GetObject("btnVoltarStatus.Image"), System.Drawing.Image)
        Me.btnVoltarStatus.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVoltarStatus.Name = "btnVoltarStatus"
        Me.btnVoltarStatus.Size = New System.Drawing.Size(23, 22)
        Me.btnVoltarStatus.Text = "Voltar Etapa Status Contrato RCV"
        '
        'btnAtualizarStatus
        '
        Me.btnAtualizarStatus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAtualizarStatus.Image = CType(resources.GetObject("btnAtualizarStatus.Image"), System.Drawing.Image)
        Me.btnAtualizarStatus.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAtualizarStatus.Name = "btnAtualizarStatus"
        Me.btnAtualizarStatus.Size = New System.Drawing.Size(23, 22)
        Me.btnAtualizarStatus.Text = "Atualiza Status do Contrato - Encaminha para Próxima Etapa"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btn_Ajuda
        '
        Me.btn_Ajuda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Ajuda.Image = CType(resources.GetObject("btn_Ajuda.Image"), System.Drawing.Image)
        Me.btn_Ajuda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Ajuda.Name = "btn_Ajuda"
        Me.btn_Ajuda.Size = New System.Drawing.Size(23, 22)
        '
        'btn_Informacao
        '
        Me.btn_Informacao.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Informacao.Image = CType(resources.GetObject("btn_Informacao.Image"), System.Drawing.Image)
        Me.btn_Informacao.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Informacao.Name = "btn_Informacao"
        Me.btn_Informacao.Size = New System.Drawing.Size(23, 22)
        Me.btn_Informacao.Text = "ToolStripButton4"
        '
        'btn_Historico_Alteracoes
        '
        Me.btn_Historico_Alteracoes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Historico_Alteracoes.Image = CType(resources.GetObject("btn_Historico_Alteracoes.Image"), System.Drawing.Image)
        Me.btn_Historico_Alteracoes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Historico_Alteracoes.Name = "btn_Historico_Alteracoes"
        Me.btn_Historico_Alteracoes.Size = New System.Drawing.Size(23, 22)
        Me.btn_Historico_Alteracoes.Text = "Log / Histórico de Alterações"
        '
        'separador4
        '
        Me.separador4.Name = "separador4"
        Me.separador4.Size = New System.Drawing.Size(6, 25)
        '
        'btn_Sair
        '
        Me.btn_Sair.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Sair.Image = CType(resources.GetObject("btn_Sair.Image"), System.Drawing.Image)
        Me.btn_Sair.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Sair.Name = "btn_Sair"
        Me.btn_Sair.Size = New System.Drawing.Size(23, 22)
        '
        'btnDetalhamento
        '
        Me.btnDetalhamento.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDetalhamento.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDetalhamentoDeParcelas})
        Me.btnDetalhamento.Image = CType(resources.GetObject("btnDetalhamento.Image"), System.Drawing.Image)
        Me.btnDetalhamento.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDetalhamento.Name = "btnDetalhamento"
        Me.btnDetalhamento.Size = New System.Drawing.Size(29, 22)
        '
        'btnDetalhamentoDeParcelas
        '
        Me.btnDetalhamentoDeParcelas.Name = "btnDetalhamentoDeParcelas"
        Me.btnDetalhamentoDeParcelas.Size = New System.Drawing.Size(211, 22)
        Me.btnDetalhamentoDeParcelas.Text = "Detalhamento de Parcelas"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(115, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Código"
        '
        'txt_OBS
        '
        Me.txt_OBS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_OBS.Location = New System.Drawing.Point(177, 0)
        Me.txt_OBS.Multiline = True
        Me.txt_OBS.Name = "txt_OBS"
        Me.txt_OBS.Size = New System.Drawing.Size(524, 71)
        Me.txt_OBS.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(90, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Observações"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(88, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Quantidade"
        '
        'txt_NrQuantidade
        '
        Me.txt_NrQuantidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrQuantidade.Location = New System.Drawing.Point(177, 1)
        Me.txt_NrQuantidade.Name = "txt_NrQuantidade"
        Me.txt_NrQuantidade.Size = New System.Drawing.Size(85, 21)
        Me.txt_NrQuantidade.TabIndex = 0
        Me.txt_NrQuantidade.Text = "0,00"
        Me.txt_NrQuantidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(77, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 13)
        Me.Label7.TabIndex = 60
        Me.Label7.Text = "Valor Unitário"
        '
        'txt_VlUnitario
        '
        Me.txt_VlUnitario.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_VlUnitario.Location = New System.Drawing.Point(177, 1)
        Me.txt_VlUnitario.Name = "txt_VlUnitario"
        Me.txt_VlUnitario.Size = New System.Drawing.Size(85, 21)
        Me.txt_VlUnitario.TabIndex = 0
        Me.txt_VlUnitario.Text = "0,00"
        Me.txt_VlUnitario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'stb_Usuarios
        '
        Me.stb_Usuarios.Dock = System.Windows.Forms.DockStyle.Top
        Me.stb_Usuarios.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ed_DtCadastro, Me.lbl_DtCadastro, Me.ed_Usuario_Cadastro, Me.lbl_Usuario, Me.ed_DtAtualizacao, Me.lbl_DtAtualizacao, Me.ed_Usuario_Atualizou, Me.lbl_UsuarioAt})
        Me.stb_Usuarios.Location = New System.Drawing.Point(0, 25)
        Me.stb_Usuarios.Name = "stb_Usuarios"
        Me.stb_Usuarios.Size = New System.Drawing.Size(840, 22)
        Me.stb_Usuarios.TabIndex = 1
        Me.stb_Usuarios.Text = "StatusStrip1"
        '
        'ed_DtCadastro
        '
        Me.ed_DtCadastro.Name = "ed_DtCadastro"
        Me.ed_DtCadastro.Size = New System.Drawing.Size(93, 17)
        Me.ed_DtCadastro.Text = "Cadastrado em: "
        '
        'lbl_DtCadastro
        '
        Me.lbl_DtCadastro.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lbl_DtCadastro.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.lbl_DtCadastro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DtCadastro.Name = "lbl_DtCadastro"
        Me.lbl_DtCadastro.Size = New System.Drawing.Size(130, 17)
        Me.lbl_DtCadastro.Text = "99/99/9999 00:00:00"
        Me.lbl_DtCadastro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ed_Usuario_Cadastro
        '
        Me.ed_Usuario_Cadastro.Name = "ed_Usuario_Cadastro"
        Me.ed_Usuario_Cadastro.Size = New System.Drawing.Size(31, 17)
        Me.ed_Usuario_Cadastro.Text = " por "
        '
        'lbl_Usuario
        '
        Me.lbl_Usuario.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Usuario.Name = "lbl_Usuario"
        Me.lbl_Usuario.Size = New System.Drawing.Size(111, 17)
        Me.lbl_Usuario.Text = "Usuário Cadastrou"
        '
        'ed_DtAtualizacao
        '
        Me.ed_DtAtualizacao.Name = "ed_DtAtualizacao"
        Me.ed_DtAtualizacao.Size = New System.Drawing.Size(92, 17)
        Me.ed_DtAtualizacao.Text = " Atualizado em: "
        '
        'lbl_DtAtualizacao
        '
        Me.lbl_DtAtualizacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DtAtualizacao.Name = "lbl_DtAtualizacao"
        Me.lbl_DtAtualizacao.Size = New System.Drawing.Size(140, 17)
        Me.lbl_DtAtualizacao.Text = "99/99/9999 00:00:0000"
        '
        'ed_Usuario_Atualizou
        '
        Me.ed_Usuario_Atualizou.Name = "ed_Usuario_Atualizou"
        Me.ed_Usuario_Atualizou.Size = New System.Drawing.Size(31, 17)
        Me.ed_Usuario_Atualizou.Text = " por "
        '
        'lbl_UsuarioAt
        '
        Me.lbl_UsuarioAt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_UsuarioAt.Name = "lbl_UsuarioAt"
        Me.lbl_UsuarioAt.Size = New System.Drawing.Size(106, 17)
        Me.lbl_UsuarioAt.Text = "Usuário Atualizou"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(92, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 220
        Me.Label4.Text = "Valor Total"
        '
        'txt_VlTotal
        '
        Me.txt_VlTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_VlTotal.Location = New System.Drawing.Point(177, 2)
        Me.txt_VlTotal.Name = "txt_VlTotal"
        Me.txt_VlTotal.Size = New System.Drawing.Size(85, 21)
        Me.txt_VlTotal.TabIndex = 0
        Me.txt_VlTotal.Text = "0,00"
        Me.txt_VlTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_Produto
        '
        Me.lbl_Produto.AutoSize = True
        Me.lbl_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Produto.Location = New System.Drawing.Point(264, 5)
        Me.lbl_Produto.Name = "lbl_Produto"
        Me.lbl_Produto.Size = New System.Drawing.Size(61, 13)
        Me.lbl_Produto.TabIndex = 224
        Me.lbl_Produto.Text = "PRODUTO"
        '
        'btn_Produto
        '
        Me.btn_Produto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Produto.Location = New System.Drawing.Point(237, 0)
        Me.btn_Produto.Name = "btn_Produto"
        Me.btn_Produto.Size = New System.Drawing.Size(25, 23)
        Me.btn_Produto.TabIndex = 8
        Me.btn_Produto.TabStop = False
        Me.btn_Produto.Text = "..."
        Me.btn_Produto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Produto.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(108, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 223
        Me.Label11.Text = "Produto"
        '
        'txt_Produto
        '
        Me.txt_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Produto.Location = New System.Drawing.Point(177, 1)
        Me.txt_Produto.MaxLength = 9
        Me.txt_Produto.Name = "txt_Produto"
        Me.txt_Produto.Size = New System.Drawing.Size(60, 21)
        Me.txt_Produto.TabIndex = 0
        Me.txt_Produto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Carteira
        '
        Me.txt_Carteira.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Carteira.Location = New System.Drawing.Point(177, 2)
        Me.txt_Carteira.MaxLength = 9
        Me.txt_Carteira.Name = "txt_Carteira"
        Me.txt_Carteira.Size = New System.Drawing.Size(60, 21)
        Me.txt_Carteira.TabIndex = 0
        Me.txt_Carteira.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(108, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 13)
        Me.Label12.TabIndex = 238
        Me.Label12.Text = "Carteira"
        '
        'btn_Carteira
        '
        Me.btn_Carteira.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Carteira.Location = New System.Drawing.Point(237, 1)
        Me.btn_Carteira.Name = "btn_Carteira"
        Me.btn_Carteira.Size = New System.Drawing.Size(25, 23)
        Me.btn_Carteira.TabIndex = 11
        Me.btn_Carteira.TabStop = False
        Me.btn_Carteira.Text = "..."
        Me.btn_Carteira.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Carteira.UseVisualStyleBackColor = True
        '
        'lbl_Carteira
        '
        Me.lbl_Carteira.AutoSize = True
        Me.lbl_Carteira.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Carteira.Location = New System.Drawing.Point(268, 5)
        Me.lbl_Carteira.Name = "lbl_Carteira"
        Me.lbl_Carteira.Size = New System.Drawing.Size(64, 13)
        Me.lbl_Carteira.TabIndex = 239
        Me.lbl_Carteira.Text = "CARTEIRA"
        '
        'lbl_FrPagto
        '
        Me.lbl_FrPagto.AutoSize = True
        Me.lbl_FrPagto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_FrPagto.Location = New System.Drawing.Point(266, 6)
        Me.lbl_FrPagto.Name = "lbl_FrPagto"
        Me.lbl_FrPagto.Size = New System.Drawing.Size(136, 13)
        Me.lbl_FrPagto.TabIndex = 237
        Me.lbl_FrPagto.Text = "FORMA DE PAGAMENTO"
        '
        'btn_FrPagto
        '
        Me.btn_FrPagto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_FrPagto.Location = New System.Drawing.Point(237, 1)
        Me.btn_FrPagto.Name = "btn_FrPagto"
        Me.btn_FrPagto.Size = New System.Drawing.Size(25, 23)
        Me.btn_FrPagto.TabIndex = 13
        Me.btn_FrPagto.TabStop = False
        Me.btn_FrPagto.Text = "..."
        Me.btn_FrPagto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_FrPagto.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(33, 6)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(128, 13)
        Me.Label21.TabIndex = 236
        Me.Label21.Text = "Forma de Pagamento"
        '
        'txt_FrPagto
        '
        Me.txt_FrPagto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FrPagto.Location = New System.Drawing.Point(177, 2)
        Me.txt_FrPagto.MaxLength = 9
        Me.txt_FrPagto.Name = "txt_FrPagto"
        Me.txt_FrPagto.Size = New System.Drawing.Size(60, 21)
        Me.txt_FrPagto.TabIndex = 0
        Me.txt_FrPagto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Entidade
        '
        Me.txt_Entidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Entidade.Location = New System.Drawing.Point(177, 1)
        Me.txt_Entidade.MaxLength = 999
        Me.txt_Entidade.Name = "txt_Entidade"
        Me.txt_Entidade.Size = New System.Drawing.Size(60, 21)
        Me.txt_Entidade.TabIndex = 0
        Me.txt_Entidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Entidade
        '
        Me.lbl_Entidade.AutoSize = True
        Me.lbl_Entidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Entidade.Location = New System.Drawing.Point(266, 4)
        Me.lbl_Entidade.Name = "lbl_Entidade"
        Me.lbl_Entidade.Size = New System.Drawing.Size(62, 13)
        Me.lbl_Entidade.TabIndex = 243
        Me.lbl_Entidade.Text = "ENTIDADE"
        '
        'btn_Entidade
        '
        Me.btn_Entidade.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Entidade.Location = New System.Drawing.Point(237, 1)
        Me.btn_Entidade.Name = "btn_Entidade"
        Me.btn_Entidade.Size = New System.Drawing.Size(25, 23)
        Me.btn_Entidade.TabIndex = 4
        Me.btn_Entidade.Text = "..."
        Me.btn_Entidade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Entidade.UseVisualStyleBackColor = True
        '
        'LabelEntidade
        '
        Me.LabelEntidade.AutoSize = True
        Me.LabelEntidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelEntidade.Location = New System.Drawing.Point(104, 4)
        Me.LabelEntidade.Name = "LabelEntidade"
        Me.LabelEntidade.Size = New System.Drawing.Size(56, 13)
        Me.LabelEntidade.TabIndex = 242
        Me.LabelEntidade.Text = "Entidade"
        '
        'txt_DtEmissao
        '
        Me.txt_DtEmissao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DtEmissao.Location = New System.Drawing.Point(177, 1)
        Me.txt_DtEmissao.MaxLength = 10
        Me.txt_DtEmissao.Name = "txt_DtEmissao"
        Me.txt_DtEmissao.Size = New System.Drawing.Size(85, 21)
        Me.txt_DtEmissao.TabIndex = 0
        Me.txt_DtEmissao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(77, 4)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(83, 13)
        Me.Label23.TabIndex = 245
        Me.Label23.Text = "Data Emissão"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(42, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 13)
        Me.Label5.TabIndex = 303
        Me.Label5.Text = "Tipo do Contrato - RCV"
        '
        'cmb_Tipo_Contrato
        '
        Me.cmb_Tipo_Contrato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Tipo_Contrato.FormattingEnabled = True
        Me.cmb_Tipo_Contrato.Items.AddRange(New Object() {"0 - Armazenagem", "1 - Venda", "2 - RCV Interno", "3 - RCV Externo"})
        Me.cmb_Tipo_Contrato.Location = New System.Drawing.Point(177, 2)
        Me.cmb_Tipo_Contrato.Name = "cmb_Tipo_Contrato"
        Me.cmb_Tipo_Contrato.Size = New System.Drawing.Size(132, 21)
        Me.cmb_Tipo_Contrato.TabIndex = 0
        '
        'txtUnidadeProdutiva
        '
        Me.txtUnidadeProdutiva.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnidadeProdutiva.Location = New System.Drawing.Point(177, 1)
        Me.txtUnidadeProdutiva.MaxLength = 999
        Me.txtUnidadeProdutiva.Name = "txtUnidadeProdutiva"
        Me.txtUnidadeProdutiva.Size = New System.Drawing.Size(60, 21)
        Me.txtUnidadeProdutiva.TabIndex = 0
        Me.txtUnidadeProdutiva.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(65, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 13)
        Me.Label8.TabIndex = 305
        Me.Label8.Text = "Unidade Produtiva"
        '
        'btnUnidadeProdutiva
        '
        Me.btnUnidadeProdutiva.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnidadeProdutiva.Location = New System.Drawing.Point(237, 0)
        Me.btnUnidadeProdutiva.Name = "btnUnidadeProdutiva"
        Me.btnUnidadeProdutiva.Size = New System.Drawing.Size(25, 23)
        Me.btnUnidadeProdutiva.TabIndex = 6
        Me.btnUnidadeProdutiva.Text = "..."
        Me.btnUnidadeProdutiva.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUnidadeProdutiva.UseVisualStyleBackColor = True
        '
        'lblUnidadeProdutiva
        '
        Me.lblUnidadeProdutiva.AutoSize = True
        Me.lblUnidadeProdutiva.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnidadeProdutiva.Location = New System.Drawing.Point(264, 4)
        Me.lblUnidadeProdutiva.Name = "lblUnidadeProdutiva"
        Me.lblUnidadeProdutiva.Size = New System.Drawing.Size(123, 13)
        Me.lblUnidadeProdutiva.TabIndex = 307
        Me.lblUnidadeProdutiva.Text = "UNIDADEPRODUTIVA"
        '
        'pnlPrincipal
        '
        Me.pnlPrincipal.AutoScroll = True
        Me.pnlPrincipal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPrincipal.Controls.Add(Me.pnl_OutroRecebedor)
        Me.pnlPrincipal.Controls.Add(Me.pnl_ResultadoTestes)
        Me.pnlPrincipal.Controls.Add(Me.pnl_SojaMontanto)
        Me.pnlPrincipal.Controls.Add(Me.Panel2)
        Me.pnlPrincipal.Controls.Add(Me.pnlLavoura)
        Me.pnlPrincipal.Controls.Add(Me.pnlSafra)
        Me.pnlPrincipal.Controls.Add(Me.pnlValorUnitarioDevolucao)
        Me.pnlPrincipal.Controls.Add(Me.pnlOperacaoCompra)
        Me.pnlPrincipal.Controls.Add(Me.pnlOperacaoDevolucao)
        Me.pnlPrincipal.Controls.Add(Me.pnlValorFrete)
        Me.pnlPrincipal.Controls.Add(Me.pnlTipoFrete)
        Me.pnlPrincipal.Controls.Add(Me.Panel10)
        Me.pnlPrincipal.Controls.Add(Me.Panel11)
        Me.pnlPrincipal.Controls.Add(Me.pnlTotalRCV)
        Me.pnlPrincipal.Controls.Add(Me.Panel12)
        Me.pnlPrincipal.Controls.Add(Me.pnlAlRoyalties)
        Me.pnlPrincipal.Controls.Add(Me.pnlValorSenar)
        Me.pnlPrincipal.Controls.Add(Me.pnlAlSenar)
        Me.pnlPrincipal.Controls.Add(Me.pnlValorFunrural)
        Me.pnlPrincipal.Controls.Add(Me.pnlAlFunrural)
        Me.pnlPrincipal.Controls.Add(Me.Panel9)
        Me.pnlPrincipal.Controls.Add(Me.Panel8)
        Me.pnlPrincipal.Controls.Add(Me.Panel7)
        Me.pnlPrincipal.Controls.Add(Me.Panel6)
        Me.pnlPrincipal.Controls.Add(Me.Panel5)
        Me.pnlPrincipal.Controls.Add(Me.Panel4)
        Me.pnlPrincipal.Controls.Add(Me.Panel3)
        Me.pnlPrincipal.Controls.Add(Me.pnlStatus)
        Me.pnlPrincipal.Controls.Add(Me.Panel1)
        Me.pnlPrincipal.Controls.Add(Me.Panel13)
        Me.pnlPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPrincipal.Location = New System.Drawing.Point(0, 47)
        Me.pnlPrincipal.Name = "pnlPrincipal"
        Me.pnlPrincipal.Size = New System.Drawing.Size(840, 702)
        Me.pnlPrincipal.TabIndex = 308
        '
        'pnl_OutroRecebedor
        '
        Me.pnl_OutroRecebedor.Controls.Add(Me.lblOutroRecebedor)
        Me.pnl_OutroRecebedor.Controls.Add(Me.txt_Cod_Outro_Recebedor)
        Me.pnl_OutroRecebedor.Controls.Add(Me.btn_Entidade_Monsanto)
        Me.pnl_OutroRecebedor.Controls.Add(Me.Label27)
        Me.pnl_OutroRecebedor.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_OutroRecebedor.Location = New System.Drawing.Point(0, 746)
        Me.pnl_OutroRecebedor.Name = "pnl_OutroRecebedor"
        Me.pnl_OutroRecebedor.Size = New System.Drawing.Size(821, 29)
        Me.pnl_OutroRecebedor.TabIndex = 43
        Me.pnl_OutroRecebedor.Tag = "tag_dtsaida"
        '
        'lblOutroRecebedor
        '
        Me.lblOutroRecebedor.AutoSize = True
        Me.lblOutroRecebedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutroRecebedor.Location = New System.Drawing.Point(264, 6)
        Me.lblOutroRecebedor.Name = "lblOutroRecebedor"
        Me.lblOutroRecebedor.Size = New System.Drawing.Size(44, 13)
        Me.lblOutroRecebedor.TabIndex = 238
        Me.lblOutroRecebedor.Text = "SAFRA"
        '
        'txt_Cod_Outro_Recebedor
        '
        Me.txt_Cod_Outro_Recebedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Cod_Outro_Recebedor.Location = New System.Drawing.Point(177, 3)
        Me.txt_Cod_Outro_Recebedor.MaxLength = 999
        Me.txt_Cod_Outro_Recebedor.Name = "txt_Cod_Outro_Recebedor"
        Me.txt_Cod_Outro_Recebedor.Size = New System.Drawing.Size(60, 21)
        Me.txt_Cod_Outro_Recebedor.TabIndex = 0
        Me.txt_Cod_Outro_Recebedor.Tag = "tagOutroRecebedor"
        Me.txt_Cod_Outro_Recebedor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btn_Entidade_Monsanto
        '
        Me.btn_Entidade_Monsanto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Entidade_Monsanto.Location = New System.Drawing.Point(238, 2)
        Me.btn_Entidade_Monsanto.Name = "btn_Entidade_Monsanto"
        Me.btn_Entidade_Monsanto.Size = New System.Drawing.Size(25, 23)
        Me.btn_Entidade_Monsanto.TabIndex = 251
        Me.btn_Entidade_Monsanto.Tag = "tagOutroRecebedor"
        Me.btn_Entidade_Monsanto.Text = "..."
        Me.btn_Entidade_Monsanto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Entidade_Monsanto.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label27.Location = New System.Drawing.Point(71, 6)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(90, 13)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Outro Recebedor"
        '
        'pnl_ResultadoTestes
        '
        Me.pnl_ResultadoTestes.Controls.Add(Me.cmb_Resultado_Teste)
        Me.pnl_ResultadoTestes.Controls.Add(Me.Label26)
        Me.pnl_ResultadoTestes.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_ResultadoTestes.Location = New System.Drawing.Point(0, 721)
        Me.pnl_ResultadoTestes.Name = "pnl_ResultadoTestes"
        Me.pnl_ResultadoTestes.Size = New System.Drawing.Size(821, 25)
        Me.pnl_ResultadoTestes.TabIndex = 42
        Me.pnl_ResultadoTestes.Tag = "tag_dtsaida"
        '
        'cmb_Resultado_Teste
        '
        Me.cmb_Resultado_Teste.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_Resultado_Teste.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Resultado_Teste.FormattingEnabled = True
        Me.cmb_Resultado_Teste.Items.AddRange(New Object() {"Negativo", "Positivo", "Aguardando Análise", " "})
        Me.cmb_Resultado_Teste.Location = New System.Drawing.Point(177, 3)
        Me.cmb_Resultado_Teste.Name = "cmb_Resultado_Teste"
        Me.cmb_Resultado_Teste.Size = New System.Drawing.Size(121, 21)
        Me.cmb_Resultado_Teste.TabIndex = 0
        Me.cmb_Resultado_Teste.Tag = "tagResultadoTeste"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label26.Location = New System.Drawing.Point(76, 6)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(85, 13)
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "Resultado Teste"
        '
        'pnl_SojaMontanto
        '
        Me.pnl_SojaMontanto.Controls.Add(Me.cmb_Soja_Monsanto)
        Me.pnl_SojaMontanto.Controls.Add(Me.Label25)
        Me.pnl_SojaMontanto.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_SojaMontanto.Location = New System.Drawing.Point(0, 696)
        Me.pnl_SojaMontanto.Name = "pnl_SojaMontanto"
        Me.pnl_SojaMontanto.Size = New System.Drawing.Size(821, 25)
        Me.pnl_SojaMontanto.TabIndex = 41
        Me.pnl_SojaMontanto.Tag = "tag_dtsaida"
        '
        'cmb_Soja_Monsanto
        '
        Me.cmb_Soja_Monsanto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_Soja_Monsanto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Soja_Monsanto.FormattingEnabled = True
        Me.cmb_Soja_Monsanto.Items.AddRange(New Object() {"Nenhum", "Declarado", "Teste"})
        Me.cmb_Soja_Monsanto.Location = New System.Drawing.Point(177, 3)
        Me.cmb_Soja_Monsanto.Name = "cmb_Soja_Monsanto"
        Me.cmb_Soja_Monsanto.Size = New System.Drawing.Size(121, 21)
        Me.cmb_Soja_Monsanto.TabIndex = 0
        Me.cmb_Soja_Monsanto.Tag = "tagSojaMonsanto"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label25.Location = New System.Drawing.Point(83, 6)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(78, 13)
        Me.Label25.TabIndex = 6
        Me.Label25.Text = "Soja Monsanto"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txt_OBS)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 619)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(821, 77)
        Me.Panel2.TabIndex = 28
        Me.Panel2.Tag = "tag_dtsaida"
        '
        'pnlLavoura
        '
        Me.pnlLavoura.Controls.Add(Me.Label29)
        Me.pnlLavoura.Controls.Add(Me.txtLavoura)
        Me.pnlLavoura.Controls.Add(Me.lblLavoura)
        Me.pnlLavoura.Controls.Add(Me.btnLavoura)
        Me.pnlLavoura.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLavoura.Location = New System.Drawing.Point(0, 594)
        Me.pnlLavoura.Name = "pnlLavoura"
        Me.pnlLavoura.Size = New System.Drawing.Size(821, 25)
        Me.pnlLavoura.TabIndex = 44
        Me.pnlLavoura.Tag = "tag_cd_lavoura"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(110, 5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(53, 13)
        Me.Label29.TabIndex = 236
        Me.Label29.Text = "Lavoura"
        '
        'txtLavoura
        '
        Me.txtLavoura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLavoura.Location = New System.Drawing.Point(177, 1)
        Me.txtLavoura.MaxLength = 9
        Me.txtLavoura.Name = "txtLavoura"
        Me.txtLavoura.Size = New System.Drawing.Size(60, 21)
        Me.txtLavoura.TabIndex = 0
        Me.txtLavoura.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblLavoura
        '
        Me.lblLavoura.AutoSize = True
        Me.lblLavoura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLavoura.Location = New System.Drawing.Point(268, 5)
        Me.lblLavoura.Name = "lblLavoura"
        Me.lblLavoura.Size = New System.Drawing.Size(60, 13)
        Me.lblLavoura.TabIndex = 237
        Me.lblLavoura.Text = "LAVOURA"
        '
        'btnLavoura
        '
        Me.btnLavoura.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLavoura.Location = New System.Drawing.Point(237, 0)
        Me.btnLavoura.Name = "btnLavoura"
        Me.btnLavoura.Size = New System.Drawing.Size(25, 23)
        Me.btnLavoura.TabIndex = 13
        Me.btnLavoura.TabStop = False
        Me.btnLavoura.Text = "..."
        Me.btnLavoura.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLavoura.UseVisualStyleBackColor = True
        '
        'pnlSafra
        '
        Me.pnlSafra.Controls.Add(Me.Label19)
        Me.pnlSafra.Controls.Add(Me.txtSafra)
        Me.pnlSafra.Controls.Add(Me.btnSafra)
        Me.pnlSafra.Controls.Add(Me.lblSafra)
        Me.pnlSafra.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSafra.Location = New System.Drawing.Point(0, 570)
        Me.pnlSafra.Name = "pnlSafra"
        Me.pnlSafra.Size = New System.Drawing.Size(821, 24)
        Me.pnlSafra.TabIndex = 37
        Me.pnlSafra.Tag = "tag_dtsaida"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(123, 6)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 13)
        Me.Label19.TabIndex = 236
        Me.Label19.Text = "Safra"
        '
        'txtSafra
        '
        Me.txtSafra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSafra.Location = New System.Drawing.Point(177, 2)
        Me.txtSafra.MaxLength = 9
        Me.txtSafra.Name = "txtSafra"
        Me.txtSafra.Size = New System.Drawing.Size(60, 21)
        Me.txtSafra.TabIndex = 0
        Me.txtSafra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSafra
        '
        Me.btnSafra.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSafra.Location = New System.Drawing.Point(237, 1)
        Me.btnSafra.Name = "btnSafra"
        Me.btnSafra.Size = New System.Drawing.Size(25, 23)
        Me.btnSafra.TabIndex = 13
        Me.btnSafra.TabStop = False
        Me.btnSafra.Text = "..."
        Me.btnSafra.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSafra.UseVisualStyleBackColor = True
        '
        'lblSafra
        '
        Me.lblSafra.AutoSize = True
        Me.lblSafra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSafra.Location = New System.Drawing.Point(266, 6)
        Me.lblSafra.Name = "lblSafra"
        Me.lblSafra.Size = New System.Drawing.Size(44, 13)
        Me.lblSafra.TabIndex = 237
        Me.lblSafra.Text = "SAFRA"
        '
        'pnlValorUnitarioDevolucao
        '
        Me.pnlValorUnitarioDevolucao.Controls.Add(Me.txtValorUnitarioDevolucao)
        Me.pnlValorUnitarioDevolucao.Controls.Add(Me.lbValorUnitarioDevolucao)
        Me.pnlValorUnitarioDevolucao.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlValorUnitarioDevolucao.Location = New System.Drawing.Point(0, 546)
        Me.pnlValorUnitarioDevolucao.Name = "pnlValorUnitarioDevolucao"
        Me.pnlValorUnitarioDevolucao.Size = New System.Drawing.Size(821, 24)
        Me.pnlValorUnitarioDevolucao.TabIndex = 38
        Me.pnlValorUnitarioDevolucao.Tag = "tag_dtsaida"
        '
        'txtValorUnitarioDevolucao
        '
        Me.txtValorUnitarioDevolucao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorUnitarioDevolucao.Location = New System.Drawing.Point(177, 2)
        Me.txtValorUnitarioDevolucao.MaxLength = 9
        Me.txtValorUnitarioDevolucao.Name = "txtValorUnitarioDevolucao"
        Me.txtValorUnitarioDevolucao.Size = New System.Drawing.Size(85, 21)
        Me.txtValorUnitarioDevolucao.TabIndex = 0
        Me.txtValorUnitarioDevolucao.Text = "0,00"
        Me.txtValorUnitarioDevolucao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbValorUnitarioDevolucao
        '
        Me.lbValorUnitarioDevolucao.AutoSize = True
        Me.lbValorUnitarioDevolucao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lbValorUnitarioDevolucao.Location = New System.Drawing.Point(14, 5)
        Me.lbValorUnitarioDevolucao.Name = "lbValorUnitarioDevolucao"
        Me.lbValorUnitarioDevolucao.Size = New System.Drawing.Size(146, 13)
        Me.lbValorUnitarioDevolucao.TabIndex = 238
        Me.lbValorUnitarioDevolucao.Text = "Valor Unitário Devolução"
        '
        'pnlOperacaoCompra
        '
        Me.pnlOperacaoCompra.Controls.Add(Me.Label18)
        Me.pnlOperacaoCompra.Controls.Add(Me.txtOperacaoCompra)
        Me.pnlOperacaoCompra.Controls.Add(Me.btnOperacaoCompra)
        Me.pnlOperacaoCompra.Controls.Add(Me.lblOperacaoCompra)
        Me.pnlOperacaoCompra.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOperacaoCompra.Location = New System.Drawing.Point(0, 522)
        Me.pnlOperacaoCompra.Name = "pnlOperacaoCompra"
        Me.pnlOperacaoCompra.Size = New System.Drawing.Size(821, 24)
        Me.pnlOperacaoCompra.TabIndex = 36
        Me.pnlOperacaoCompra.Tag = "tag_dtsaida"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(52, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(108, 13)
        Me.Label18.TabIndex = 236
        Me.Label18.Text = "Operação Compra"
        '
        'txtOperacaoCompra
        '
        Me.txtOperacaoCompra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOperacaoCompra.Location = New System.Drawing.Point(177, 2)
        Me.txtOperacaoCompra.MaxLength = 9
        Me.txtOperacaoCompra.Name = "txtOperacaoCompra"
        Me.txtOperacaoCompra.Size = New System.Drawing.Size(60, 21)
        Me.txtOperacaoCompra.TabIndex = 0
        Me.txtOperacaoCompra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnOperacaoCompra
        '
        Me.btnOperacaoCompra.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOperacaoCompra.Location = New System.Drawing.Point(237, 1)
        Me.btnOperacaoCompra.Name = "btnOperacaoCompra"
        Me.btnOperacaoCompra.Size = New System.Drawing.Size(25, 23)
        Me.btnOperacaoCompra.TabIndex = 13
        Me.btnOperacaoCompra.TabStop = False
        Me.btnOperacaoCompra.Text = "..."
        Me.btnOperacaoCompra.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOperacaoCompra.UseVisualStyleBackColor = True
        '
        'lblOperacaoCompra
        '
        Me.lblOperacaoCompra.AutoSize = True
        Me.lblOperacaoCompra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOperacaoCompra.Location = New System.Drawing.Point(266, 6)
        Me.lblOperacaoCompra.Name = "lblOperacaoCompra"
        Me.lblOperacaoCompra.Size = New System.Drawing.Size(118, 13)
        Me.lblOperacaoCompra.TabIndex = 237
        Me.lblOperacaoCompra.Text = "OPERACAO COMPRA"
        '
        'pnlOperacaoDevolucao
        '
        Me.pnlOperacaoDevolucao.Controls.Add(Me.Label17)
        Me.pnlOperacaoDevolucao.Controls.Add(Me.txtOperacaoDevolucao)
        Me.pnlOperacaoDevolucao.Controls.Add(Me.btnOperacaoDevolucao)
        Me.pnlOperacaoDevolucao.Controls.Add(Me.lblOperacaoDevolucao)
        Me.pnlOperacaoDevolucao.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOperacaoDevolucao.Location = New System.Drawing.Point(0, 498)
        Me.pnlOperacaoDevolucao.Name = "pnlOperacaoDevolucao"
        Me.pnlOperacaoDevolucao.Size = New System.Drawing.Size(821, 24)
        Me.pnlOperacaoDevolucao.TabIndex = 35
        Me.pnlOperacaoDevolucao.Tag = "tag_dtsaida"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(38, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(123, 13)
        Me.Label17.TabIndex = 236
        Me.Label17.Text = "Operação Devolução"
        '
        'txtOperacaoDevolucao
        '
        Me.txtOperacaoDevolucao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOperacaoDevolucao.Location = New System.Drawing.Point(177, 2)
        Me.txtOperacaoDevolucao.MaxLength = 9
        Me.txtOperacaoDevolucao.Name = "txtOperacaoDevolucao"
        Me.txtOperacaoDevolucao.Size = New System.Drawing.Size(60, 21)
        Me.txtOperacaoDevolucao.TabIndex = 0
        Me.txtOperacaoDevolucao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnOperacaoDevolucao
        '
        Me.btnOperacaoDevolucao.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOperacaoDevolucao.Location = New System.Drawing.Point(237, 1)
        Me.btnOperacaoDevolucao.Name = "btnOperacaoDevolucao"
        Me.btnOperacaoDevolucao.Size = New System.Drawing.Size(25, 23)
        Me.btnOperacaoDevolucao.TabIndex = 13
        Me.btnOperacaoDevolucao.TabStop = False
        Me.btnOperacaoDevolucao.Text = "..."
        Me.btnOperacaoDevolucao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOperacaoDevolucao.UseVisualStyleBackColor = True
        '
        'lblOperacaoDevolucao
        '
        Me.lblOperacaoDevolucao.AutoSize = True
        Me.lblOperacaoDevolucao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOperacaoDevolucao.Location = New System.Drawing.Point(266, 6)
        Me.lblOperacaoDevolucao.Name = "lblOperacaoDevolucao"
        Me.lblOperacaoDevolucao.Size = New System.Drawing.Size(136, 13)
        Me.lblOperacaoDevolucao.TabIndex = 237
        Me.lblOperacaoDevolucao.Text = "OPERACAO DEVOLUCAO"
        '
        'pnlValorFrete
        '
        Me.pnlValorFrete.Controls.Add(Me.txtValorFrete)
        Me.pnlValorFrete.Controls.Add(Me.Label22)
        Me.pnlValorFrete.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlValorFrete.Location = New System.Drawing.Point(0, 474)
        Me.pnlValorFrete.Name = "pnlValorFrete"
        Me.pnlValorFrete.Size = New System.Drawing.Size(821, 24)
        Me.pnlValorFrete.TabIndex = 40
        Me.pnlValorFrete.Tag = "tag_dtsaida"
        '
        'txtValorFrete
        '
        Me.txtValorFrete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorFrete.Location = New System.Drawing.Point(177, 2)
        Me.txtValorFrete.MaxLength = 9
        Me.txtValorFrete.Name = "txtValorFrete"
        Me.txtValorFrete.Size = New System.Drawing.Size(85, 21)
        Me.txtValorFrete.TabIndex = 0
        Me.txtValorFrete.Text = "0,00"
        Me.txtValorFrete.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label22.Location = New System.Drawing.Point(91, 5)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(69, 13)
        Me.Label22.TabIndex = 238
        Me.Label22.Text = "Valor Frete"
        '
        'pnlTipoFrete
        '
        Me.pnlTipoFrete.Controls.Add(Me.Label20)
        Me.pnlTipoFrete.Controls.Add(Me.txtFrete)
        Me.pnlTipoFrete.Controls.Add(Me.btnFrete)
        Me.pnlTipoFrete.Controls.Add(Me.lblFrete)
        Me.pnlTipoFrete.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTipoFrete.Location = New System.Drawing.Point(0, 450)
        Me.pnlTipoFrete.Name = "pnlTipoFrete"
        Me.pnlTipoFrete.Size = New System.Drawing.Size(821, 24)
        Me.pnlTipoFrete.TabIndex = 39
        Me.pnlTipoFrete.Tag = "tag_dtsaida"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(99, 6)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 13)
        Me.Label20.TabIndex = 236
        Me.Label20.Text = "Tipo Frete"
        '
        'txtFrete
        '
        Me.txtFrete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrete.Location = New System.Drawing.Point(177, 2)
        Me.txtFrete.MaxLength = 9
        Me.txtFrete.Name = "txtFrete"
        Me.txtFrete.Size = New System.Drawing.Size(60, 21)
        Me.txtFrete.TabIndex = 0
        Me.txtFrete.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnFrete
        '
        Me.btnFrete.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFrete.Location = New System.Drawing.Point(237, 1)
        Me.btnFrete.Name = "btnFrete"
        Me.btnFrete.Size = New System.Drawing.Size(25, 23)
        Me.btnFrete.TabIndex = 13
        Me.btnFrete.TabStop = False
        Me.btnFrete.Text = "..."
        Me.btnFrete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFrete.UseVisualStyleBackColor = True
        '
        'lblFrete
        '
        Me.lblFrete.AutoSize = True
        Me.lblFrete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrete.Location = New System.Drawing.Point(268, 6)
        Me.lblFrete.Name = "lblFrete"
        Me.lblFrete.Size = New System.Drawing.Size(70, 13)
        Me.lblFrete.TabIndex = 237
        Me.lblFrete.Text = "TIPO FRETE"
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Label21)
        Me.Panel10.Controls.Add(Me.txt_FrPagto)
        Me.Panel10.Controls.Add(Me.btn_FrPagto)
        Me.Panel10.Controls.Add(Me.lbl_FrPagto)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 426)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(821, 24)
        Me.Panel10.TabIndex = 25
        Me.Panel10.Tag = "tag_dtsaida"
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.txt_Carteira)
        Me.Panel11.Controls.Add(Me.Label12)
        Me.Panel11.Controls.Add(Me.btn_Carteira)
        Me.Panel11.Controls.Add(Me.lbl_Carteira)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(0, 402)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(821, 24)
        Me.Panel11.TabIndex = 26
        Me.Panel11.Tag = "tag_dtsaida"
        '
        'pnlTotalRCV
        '
        Me.pnlTotalRCV.Controls.Add(Me.txtTotalRCV)
        Me.pnlTotalRCV.Controls.Add(Me.Label16)
        Me.pnlTotalRCV.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTotalRCV.Location = New System.Drawing.Point(0, 378)
        Me.pnlTotalRCV.Name = "pnlTotalRCV"
        Me.pnlTotalRCV.Size = New System.Drawing.Size(821, 24)
        Me.pnlTotalRCV.TabIndex = 34
        Me.pnlTotalRCV.Tag = "tag_dtsaida"
        '
        'txtTotalRCV
        '
        Me.txtTotalRCV.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalRCV.Location = New System.Drawing.Point(177, 2)
        Me.txtTotalRCV.MaxLength = 9
        Me.txtTotalRCV.Name = "txtTotalRCV"
        Me.txtTotalRCV.Size = New System.Drawing.Size(85, 21)
        Me.txtTotalRCV.TabIndex = 0
        Me.txtTotalRCV.Text = "0,00"
        Me.txtTotalRCV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label16.Location = New System.Drawing.Point(92, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(69, 13)
        Me.Label16.TabIndex = 238
        Me.Label16.Text = "Total do RCV"
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.txtValorRoyalties)
        Me.Panel12.Controls.Add(Me.Label15)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(0, 354)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(821, 24)
        Me.Panel12.TabIndex = 33
        Me.Panel12.Tag = "tag_dtsaida"
        '
        'txtValorRoyalties
        '
        Me.txtValorRoyalties.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorRoyalties.Location = New System.Drawing.Point(177, 2)
        Me.txtValorRoyalties.MaxLength = 9
        Me.txtValorRoyalties.Name = "txtValorRoyalties"
        Me.txtValorRoyalties.Size = New System.Drawing.Size(85, 21)
        Me.txtValorRoyalties.TabIndex = 0
        Me.txtValorRoyalties.Text = "0,00"
        Me.txtValorRoyalties.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label15.Location = New System.Drawing.Point(82, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(78, 13)
        Me.Label15.TabIndex = 238
        Me.Label15.Text = "Valor Royalties"
        '
        'pnlAlRoyalties
        '
        Me.pnlAlRoyalties.Controls.Add(Me.txtAlRoyalties)
        Me.pnlAlRoyalties.Controls.Add(Me.Label14)
        Me.pnlAlRoyalties.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAlRoyalties.Location = New System.Drawing.Point(0, 330)
        Me.pnlAlRoyalties.Name = "pnlAlRoyalties"
        Me.pnlAlRoyalties.Size = New System.Drawing.Size(821, 24)
        Me.pnlAlRoyalties.TabIndex = 32
        Me.pnlAlRoyalties.Tag = "tag_dtsaida"
        '
        'txtAlRoyalties
        '
        Me.txtAlRoyalties.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlRoyalties.Location = New System.Drawing.Point(177, 2)
        Me.txtAlRoyalties.MaxLength = 9
        Me.txtAlRoyalties.Name = "txtAlRoyalties"
        Me.txtAlRoyalties.Size = New System.Drawing.Size(85, 21)
        Me.txtAlRoyalties.TabIndex = 0
        Me.txtAlRoyalties.Text = "0,00"
        Me.txtAlRoyalties.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label14.Location = New System.Drawing.Point(96, 5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 13)
        Me.Label14.TabIndex = 238
        Me.Label14.Text = "% Royalties"
        '
        'pnlValorSenar
        '
        Me.pnlValorSenar.Controls.Add(Me.chkGerarDescontoSenar)
        Me.pnlValorSenar.Controls.Add(Me.txtValorSenar)
        Me.pnlValorSenar.Controls.Add(Me.Label13)
        Me.pnlValorSenar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlValorSenar.Location = New System.Drawing.Point(0, 306)
        Me.pnlValorSenar.Name = "pnlValorSenar"
        Me.pnlValorSenar.Size = New System.Drawing.Size(821, 24)
        Me.pnlValorSenar.TabIndex = 31
        Me.pnlValorSenar.Tag = "tag_dtsaida"
        '
        'chkGerarDescontoSenar
        '
        Me.chkGerarDescontoSenar.AutoSize = True
        Me.chkGerarDescontoSenar.Checked = True
        Me.chkGerarDescontoSenar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGerarDescontoSenar.Location = New System.Drawing.Point(269, 4)
        Me.chkGerarDescontoSenar.Name = "chkGerarDescontoSenar"
        Me.chkGerarDescontoSenar.Size = New System.Drawing.Size(131, 17)
        Me.chkGerarDescontoSenar.TabIndex = 242
        Me.chkGerarDescontoSenar.Text = "Gerar Como Desconto"
        Me.chkGerarDescontoSenar.UseVisualStyleBackColor = True
        '
        'txtValorSenar
        '
        Me.txtValorSenar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorSenar.Location = New System.Drawing.Point(177, 2)
        Me.txtValorSenar.MaxLength = 9
        Me.txtValorSenar.Name = "txtValorSenar"
        Me.txtValorSenar.Size = New System.Drawing.Size(85, 21)
        Me.txtValorSenar.TabIndex = 0
        Me.txtValorSenar.Text = "0,00"
        Me.txtValorSenar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(98, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 13)
        Me.Label13.TabIndex = 238
        Me.Label13.Text = "Valor Senar"
        '
        'pnlAlSenar
        '
        Me.pnlAlSenar.Controls.Add(Me.txtAlSenar)
        Me.pnlAlSenar.Controls.Add(Me.Label10)
        Me.pnlAlSenar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAlSenar.Location = New System.Drawing.Point(0, 282)
        Me.pnlAlSenar.Name = "pnlAlSenar"
        Me.pnlAlSenar.Size = New System.Drawing.Size(821, 24)
        Me.pnlAlSenar.TabIndex = 30
        Me.pnlAlSenar.Tag = "tag_dtsaida"
        '
        'txtAlSenar
        '
        Me.txtAlSenar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlSenar.Location = New System.Drawing.Point(177, 2)
        Me.txtAlSenar.MaxLength = 9
        Me.txtAlSenar.Name = "txtAlSenar"
        Me.txtAlSenar.Size = New System.Drawing.Size(85, 21)
        Me.txtAlSenar.TabIndex = 0
        Me.txtAlSenar.Text = "0,00"
        Me.txtAlSenar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(114, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 13)
        Me.Label10.TabIndex = 238
        Me.Label10.Text = "% Senar"
        '
        'pnlValorFunrural
        '
        Me.pnlValorFunrural.Controls.Add(Me.chkGerarDescontoFunrural)
        Me.pnlValorFunrural.Controls.Add(Me.txtValorFunrural)
        Me.pnlValorFunrural.Controls.Add(Me.Label9)
        Me.pnlValorFunrural.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlValorFunrural.Location = New System.Drawing.Point(0, 258)
        Me.pnlValorFunrural.Name = "pnlValorFunrural"
        Me.pnlValorFunrural.Size = New System.Drawing.Size(821, 24)
        Me.pnlValorFunrural.TabIndex = 29
        Me.pnlValorFunrural.Tag = "tag_dtsaida"
        '
        'chkGerarDescontoFunrural
        '
        Me.chkGerarDescontoFunrural.AutoSize = True
        Me.chkGerarDescontoFunrural.Checked = True
        Me.chkGerarDescontoFunrural.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGerarDescontoFunrural.Location = New System.Drawing.Point(268, 3)
        Me.chkGerarDescontoFunrural.Name = "chkGerarDescontoFunrural"
        Me.chkGerarDescontoFunrural.Size = New System.Drawing.Size(131, 17)
        Me.chkGerarDescontoFunrural.TabIndex = 241
        Me.chkGerarDescontoFunrural.Text = "Gerar Como Desconto"
        Me.chkGerarDescontoFunrural.UseVisualStyleBackColor = True
        '
        'txtValorFunrural
        '
        Me.txtValorFunrural.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorFunrural.Location = New System.Drawing.Point(177, 1)
        Me.txtValorFunrural.MaxLength = 9
        Me.txtValorFunrural.Name = "txtValorFunrural"
        Me.txtValorFunrural.Size = New System.Drawing.Size(85, 21)
        Me.txtValorFunrural.TabIndex = 0
        Me.txtValorFunrural.Text = "0,00"
        Me.txtValorFunrural.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(86, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(74, 13)
        Me.Label9.TabIndex = 240
        Me.Label9.Text = "Valor Funrural"
        '
        'pnlAlFunrural
        '
        Me.pnlAlFunrural.Controls.Add(Me.txtAlFunrural)
        Me.pnlAlFunrural.Controls.Add(Me.Label3)
        Me.pnlAlFunrural.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAlFunrural.Location = New System.Drawing.Point(0, 234)
        Me.pnlAlFunrural.Name = "pnlAlFunrural"
        Me.pnlAlFunrural.Size = New System.Drawing.Size(821, 24)
        Me.pnlAlFunrural.TabIndex = 27
        Me.pnlAlFunrural.Tag = "tag_dtsaida"
        '
        'txtAlFunrural
        '
        Me.txtAlFunrural.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlFunrural.Location = New System.Drawing.Point(177, 1)
        Me.txtAlFunrural.MaxLength = 9
        Me.txtAlFunrural.Name = "txtAlFunrural"
        Me.txtAlFunrural.Size = New System.Drawing.Size(85, 21)
        Me.txtAlFunrural.TabIndex = 0
        Me.txtAlFunrural.Text = "0,00"
        Me.txtAlFunrural.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(99, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 240
        Me.Label3.Text = "% Funrural"
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.txt_VlTotal)
        Me.Panel9.Controls.Add(Me.Label4)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 210)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(821, 24)
        Me.Panel9.TabIndex = 24
        Me.Panel9.Tag = "tag_dtsaida"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.txt_VlUnitario)
        Me.Panel8.Controls.Add(Me.Label7)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 187)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(821, 23)
        Me.Panel8.TabIndex = 23
        Me.Panel8.Tag = "tag_dtsaida"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.lblSaldos)
        Me.Panel7.Controls.Add(Me.txt_NrQuantidade)
        Me.Panel7.Controls.Add(Me.Label6)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 164)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(821, 23)
        Me.Panel7.TabIndex = 22
        Me.Panel7.Tag = "tag_dtsaida"
        '
        'lblSaldos
        '
        Me.lblSaldos.AutoSize = True
        Me.lblSaldos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaldos.Location = New System.Drawing.Point(268, 5)
        Me.lblSaldos.Name = "lblSaldos"
        Me.lblSaldos.Size = New System.Drawing.Size(44, 13)
        Me.lblSaldos.TabIndex = 226
        Me.lblSaldos.Text = "SALDO"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.lbl_Produto)
        Me.Panel6.Controls.Add(Me.btn_Produto)
        Me.Panel6.Controls.Add(Me.txt_Produto)
        Me.Panel6.Controls.Add(Me.Label11)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 141)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(821, 23)
        Me.Panel6.TabIndex = 21
        Me.Panel6.Tag = "tag_dtsaida"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.lblDataBloqueio)
        Me.Panel5.Controls.Add(Me.txt_DtEmissao)
        Me.Panel5.Controls.Add(Me.Label23)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 118)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(821, 23)
        Me.Panel5.TabIndex = 20
        Me.Panel5.Tag = "tag_dtsaida"
        '
        'lblDataBloqueio
        '
        Me.lblDataBloqueio.AutoSize = True
        Me.lblDataBloqueio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataBloqueio.Location = New System.Drawing.Point(264, 4)
        Me.lblDataBloqueio.Name = "lblDataBloqueio"
        Me.lblDataBloqueio.Size = New System.Drawing.Size(94, 13)
        Me.lblDataBloqueio.TabIndex = 308
        Me.lblDataBloqueio.Text = "DATABLOQUEIO"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblUnidadeProdutiva)
        Me.Panel4.Controls.Add(Me.btnUnidadeProdutiva)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.txtUnidadeProdutiva)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 95)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(821, 23)
        Me.Panel4.TabIndex = 19
        Me.Panel4.Tag = "tag_dtsaida"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txt_Entidade)
        Me.Panel3.Controls.Add(Me.LabelEntidade)
        Me.Panel3.Controls.Add(Me.btn_Entidade)
        Me.Panel3.Controls.Add(Me.lbl_Entidade)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 72)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(821, 23)
        Me.Panel3.TabIndex = 18
        Me.Panel3.Tag = "tag_dtsaida"
        '
        'pnlStatus
        '
        Me.pnlStatus.Controls.Add(Me.lblNotaContra)
        Me.pnlStatus.Controls.Add(Me.Label24)
        Me.pnlStatus.Controls.Add(Me.ed_Status)
        Me.pnlStatus.Controls.Add(Me.lblStatus)
        Me.pnlStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlStatus.Location = New System.Drawing.Point(0, 49)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(821, 23)
        Me.pnlStatus.TabIndex = 17
        Me.pnlStatus.Tag = "tag_dtsaida"
        '
        'lblNotaContra
        '
        Me.lblNotaContra.AutoSize = True
        Me.lblNotaContra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotaContra.Location = New System.Drawing.Point(557, 5)
        Me.lblNotaContra.Name = "lblNotaContra"
        Me.lblNotaContra.Size = New System.Drawing.Size(51, 13)
        Me.lblNotaContra.TabIndex = 314
        Me.lblNotaContra.Text = "STATUS"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(116, 5)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(44, 13)
        Me.Label24.TabIndex = 311
        Me.Label24.Text = "Status"
        '
        'ed_Status
        '
        Me.ed_Status.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ed_Status.Location = New System.Drawing.Point(177, 1)
        Me.ed_Status.Name = "ed_Status"
        Me.ed_Status.Size = New System.Drawing.Size(60, 21)
        Me.ed_Status.TabIndex = 0
        Me.ed_Status.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(242, 5)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(51, 13)
        Me.lblStatus.TabIndex = 310
        Me.lblStatus.Text = "STATUS"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblNotaDevolucao)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.cmb_Tipo_Contrato)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(821, 25)
        Me.Panel1.TabIndex = 16
        Me.Panel1.Tag = "tag_dtsaida"
        '
        'lblNotaDevolucao
        '
        Me.lblNotaDevolucao.AutoSize = True
        Me.lblNotaDevolucao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotaDevolucao.Location = New System.Drawing.Point(557, 5)
        Me.lblNotaDevolucao.Name = "lblNotaDevolucao"
        Me.lblNotaDevolucao.Size = New System.Drawing.Size(51, 13)
        Me.lblNotaDevolucao.TabIndex = 313
        Me.lblNotaDevolucao.Text = "STATUS"
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.lblNotaProdutor)
        Me.Panel13.Controls.Add(Me.txtCodigo)
        Me.Panel13.Controls.Add(Me.Label1)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(0, 0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(821, 24)
        Me.Panel13.TabIndex = 15
        Me.Panel13.Tag = "tag_dtsaida"
        '
        'lblNotaProdutor
        '
        Me.lblNotaProdutor.AutoSize = True
        Me.lblNotaProdutor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotaProdutor.Location = New System.Drawing.Point(557, 6)
        Me.lblNotaProdutor.Name = "lblNotaProdutor"
        Me.lblNotaProdutor.Size = New System.Drawing.Size(51, 13)
        Me.lblNotaProdutor.TabIndex = 312
        Me.lblNotaProdutor.Text = "STATUS"
        '
        'txtCodigo
        '
        Me.txtCodigo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigo.Location = New System.Drawing.Point(177, 3)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(60, 21)
        Me.txtCodigo.TabIndex = 0
        Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frm_Contratos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(840, 749)
        Me.Controls.Add(Me.pnlPrincipal)
        Me.Controls.Add(Me.stb_Usuarios)
        Me.Controls.Add(Me.bar_Menu)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "frm_Contratos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Contratos - RCV"
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        Me.stb_Usuarios.ResumeLayout(False)
        Me.stb_Usuarios.PerformLayout()
        Me.pnlPrincipal.ResumeLayout(False)
        Me.pnl_OutroRecebedor.ResumeLayout(False)
        Me.pnl_OutroRecebedor.PerformLayout()
        Me.pnl_ResultadoTestes.ResumeLayout(False)
        Me.pnl_ResultadoTestes.PerformLayout()
        Me.pnl_SojaMontanto.ResumeLayout(False)
        Me.pnl_SojaMontanto.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlLavoura.ResumeLayout(False)
        Me.pnlLavoura.PerformLayout()
        Me.pnlSafra.ResumeLayout(False)
        Me.pnlSafra.PerformLayout()
        Me.pnlValorUnitarioDevolucao.ResumeLayout(False)
        Me.pnlValorUnitarioDevolucao.PerformLayout()
        Me.pnlOperacaoCompra.ResumeLayout(False)
        Me.pnlOperacaoCompra.PerformLayout()
        Me.pnlOperacaoDevolucao.ResumeLayout(False)
        Me.pnlOperacaoDevolucao.PerformLayout()
        Me.pnlValorFrete.ResumeLayout(False)
        Me.pnlValorFrete.PerformLayout()
        Me.pnlTipoFrete.ResumeLayout(False)
        Me.pnlTipoFrete.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.pnlTotalRCV.ResumeLayout(False)
        Me.pnlTotalRCV.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.pnlAlRoyalties.ResumeLayout(False)
        Me.pnlAlRoyalties.PerformLayout()
        Me.pnlValorSenar.ResumeLayout(False)
        Me.pnlValorSenar.PerformLayout()
        Me.pnlAlSenar.ResumeLayout(False)
        Me.pnlAlSenar.PerformLayout()
        Me.pnlValorFunrural.ResumeLayout(False)
        Me.pnlValorFunrural.PerformLayout()
        Me.pnlAlFunrural.ResumeLayout(False)
        Me.pnlAlFunrural.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlStatus.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
