Partial Class frm_Clientes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Clientes))
        Me.bar_Menu = New System.Windows.Forms.ToolStrip
        Me.btn_Novo = New System.Windows.Forms.ToolStripButton
        Me.btn_Editar = New System.Windows.Forms.ToolStripButton
        Me.btn_Excluir = New System.Windows.Forms.ToolStripButton
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_Pesquisar = New System.Windows.Forms.ToolStripButton
        Me.btn_Imprimir = New System.Windows.Forms.ToolStripButton
        Me.separador2 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_Salvar = New System.Windows.Forms.ToolStripButton
        Me.btn_Cancelar = New System.Windows.Forms.ToolStripButton
        Me.separador3 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_Ajuda = New System.Windows.Forms.ToolStripButton
        Me.btn_Informacao = New System.Windows.Forms.ToolStripButton
        Me.btn_Historico_Alteracoes = New System.Windows.Forms.ToolStripButton
        Me.separador4 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_Sair = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_Contas = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_Gerar_Contas_Clientes = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_Mascara_IE = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_Importar_Doc = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_Vincular_Conta_CTB = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnu_Vincular_Conta_Ctb = New System.Windows.Forms.ToolStripMenuItem
        Me.btn_LimitesCreditoMovimentacao = New System.Windows.Forms.ToolStripMenuItem
        Me.btnInscriçõesDeProdutorUnidadesProdutivas = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_IE = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lbl_Cod = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txt_NrCNPJ = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt_Entidade = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txt_Fantasia = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txt_CEP = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txt_Bairro = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txt_Complemento = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txt_CxPostal = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txt_Letra = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txt_Numero = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txt_Endereco = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txt_Email = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txt_Site = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txt_Celular = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txt_Fax = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txt_Telefone = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txt_DDD = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txt_InscMunicipal = New System.Windows.Forms.TextBox
        Me.lbl_Origem = New System.Windows.Forms.Label
        Me.btn_Origem = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.txt_Origem = New System.Windows.Forms.TextBox
        Me.lbl_Regiao = New System.Windows.Forms.Label
        Me.btn_Regiao = New System.Windows.Forms.Button
        Me.Label21 = New System.Windows.Forms.Label
        Me.txt_Regiao = New System.Windows.Forms.TextBox
        Me.lbl_Cidade = New System.Windows.Forms.Label
        Me.btn_Cidade = New System.Windows.Forms.Button
        Me.Label35 = New System.Windows.Forms.Label
        Me.txt_Cidade = New System.Windows.Forms.TextBox
        Me.lbl_Atividade = New System.Windows.Forms.Label
        Me.btn_Atividade = New System.Windows.Forms.Button
        Me.Label36 = New System.Windows.Forms.Label
        Me.txt_Atividade = New System.Windows.Forms.TextBox
        Me.btn_Validar = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.txt_IE_Subs_Tributario = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txt_Suframa = New System.Windows.Forms.TextBox
        Me.lbl_Classificacao = New System.Windows.Forms.Label
        Me.btn_Classificacao = New System.Windows.Forms.Button
        Me.Label59 = New System.Windows.Forms.Label
        Me.txt_Classificacao = New System.Windows.Forms.TextBox
        Me.lbl_Tipo = New System.Windows.Forms.Label
        Me.btn_Tipo = New System.Windows.Forms.Button
        Me.Label58 = New System.Windows.Forms.Label
        Me.txt_Tipo = New System.Windows.Forms.TextBox
        Me.cmb_FaturamentoBloqueado = New System.Windows.Forms.ComboBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.txt_Contato = New System.Windows.Forms.TextBox
        Me.txt_NrMelhor_Dia = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.txt_OBS = New System.Windows.Forms.TextBox
        Me.gb_EnderecoCobranca = New System.Windows.Forms.GroupBox
        Me.lkb_EnderecoCobranca = New System.Windows.Forms.LinkLabel
        Me.lbl_Cidade_Cobranca = New System.Windows.Forms.Label
        Me.btn_Cidade_Cobranca = New System.Windows.Forms.Button
        Me.Label43 = New System.Windows.Forms.Label
        Me.txt_Cidade_Cobranca = New System.Windows.Forms.TextBox
        Me.txt_CEP_Cobranca = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.txt_Endereco_Cobranca = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.txt_Numero_Cobranca = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.txt_Letra_Cobranca = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.txt_CxPostal_Cobranca = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.txt_Complemento_Cobranca = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.txt_Bairro_Cobranca = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.txt_IEProdutor_Rural = New System.Windows.Forms.TextBox
        Me.lab_IEProdutor_Rural = New System.Windows.Forms.Label
        Me.cmb_Produtor = New System.Windows.Forms.ComboBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.pnl_Cabecalho = New System.Windows.Forms.Panel
        Me.cmb_Ativo = New System.Windows.Forms.ComboBox
        Me.Label124 = New System.Windows.Forms.Label
        Me.stb_Usuarios = New System.Windows.Forms.StatusStrip
        Me.ed_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel
        Me.lbl_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel
        Me.ed_Usuario_Cadastro = New System.Windows.Forms.ToolStripStatusLabel
        Me.lbl_Usuario = New System.Windows.Forms.ToolStripStatusLabel
        Me.ed_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel
        Me.lbl_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel
        Me.ed_Usuario_Atualizou = New System.Windows.Forms.ToolStripStatusLabel
        Me.lbl_UsuarioAt = New System.Windows.Forms.ToolStripStatusLabel
        Me.pnl_Principal = New System.Windows.Forms.Panel
        Me.btnBuscarCep = New System.Windows.Forms.Button
        Me.txtAliquotaSenar = New System.Windows.Forms.TextBox
        Me.LabelAliquotaSenar = New System.Windows.Forms.Label
        Me.txt_PrFunrural = New System.Windows.Forms.TextBox
        Me.Label155 = New System.Windows.Forms.Label
        Me.bar_Menu.SuspendLayout()
        Me.gb_EnderecoCobranca.SuspendLayout()
        Me.pnl_Cabecalho.SuspendLayout()
        Me.stb_Usuarios.SuspendLayout()
        Me.pnl_Principal.SuspendLayout()
        Me.SuspendLayout()
        '
        'bar_Menu
        '
        Me.bar_Menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Novo, Me.btn_Editar, Me.btn_Excluir, Me.separador1, Me.btn_Pesquisar, Me.btn_Imprimir, Me.separador2, Me.btn_Salvar, Me.btn_Cancelar, Me.separador3, Me.btn_Ajuda, Me.btn_Informacao, Me.btn_Historico_Alteracoes, Me.separador4, Me.btn_Sair, Me.ToolStripSeparator1, Me.btn_Contas, Me.ToolStripSeparator2, Me.btn_Gerar_Contas_Clientes, Me.ToolStripSeparator4, Me.btn_Mascara_IE, Me.ToolStripSeparator5, Me.btn_Importar_Doc, Me.ToolStripSeparator6, Me.btn_Vincular_Conta_CTB})
        Me.bar_Menu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.bar_Menu.Location = New System.Drawing.Point(0, 0)
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.bar_Menu.Size = New System.Drawing.Size(1054, 25)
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btn_Contas
        '
        Me.btn_Contas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Contas.Image = CType(resources.GetObject("btn_Contas.Image"), System.Drawing.Image)
        Me.btn_Contas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Contas.Name = "btn_Contas"
        Me.btn_Contas.Size = New System.Drawing.Size(23, 22)
        Me.btn_Contas.ToolTipText = "Consulta Contas Contábeis"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btn_Gerar_Contas_Clientes
        '
        Me.btn_Gerar_Contas_Clientes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Gerar_Contas_Clientes.Image = CType(resources.GetObject("btn_Gerar_Contas_Clientes.Image"), System.Drawing.Image)
        Me.btn_Gerar_Contas_Clientes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Gerar_Contas_Clientes.Name = "btn_Gerar_Contas_Clientes"
        Me.btn_Gerar_Contas_Clientes.Size = New System.Drawing.Size(23, 22)
        Me.btn_Gerar_Contas_Clientes.ToolTipText = "Gerar Contas Contabeis de TODOS os clientes"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btn_Mascara_IE
        '
        Me.btn_Mascara_IE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Mascara_IE.Image = CType(resources.GetObject("btn_Mascara_IE.Image"), System.Drawing.Image)
        Me.btn_Mascara_IE.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Mascara_IE.Name = "btn_Mascara_IE"
        Me.btn_Mascara_IE.Size = New System.Drawing.Size(23, 22)
        Me.btn_Mascara_IE.ToolTipText = "Formatar Mascaras IE"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btn_Importar_Doc
        '
        Me.btn_Importar_Doc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Importar_Doc.Image = CType(resources.GetObject("btn_Importar_Doc.Image"), System.Drawing.Image)
        Me.btn_Importar_Doc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Importar_Doc.Name = "btn_Importar_Doc"
        Me.btn_Importar_Doc.Size = New System.Drawing.Size(23, 22)
        Me.btn_Importar_Doc.ToolTipText = "Importar / Scanear Documentos"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'btn_Vincular_Conta_CTB
        '
        Me.btn_Vincular_Conta_CTB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Vincular_Conta_CTB.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Vincular_Conta_Ctb, Me.btn_LimitesCreditoMovimentacao, Me.btnInscriçõesDeProdutorUnidadesProdutivas})
        Me.btn_Vincular_Conta_CTB.Image = CType(resources.GetObject("btn_Vincular_Conta_CTB.Image"), System.Drawing.Image)
        Me.btn_Vincular_Conta_CTB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Vincular_Conta_CTB.Name = "btn_Vincular_Conta_CTB"
        Me.btn_Vincular_Conta_CTB.Size = New System.Drawing.Size(29, 22)
        '
        'mnu_Vincular_Conta_Ctb
        '
        Me.mnu_Vincular_Conta_Ctb.Name = "mnu_Vincular_Conta_Ctb"
        Me.mnu_Vincular_Conta_Ctb.Size = New System.Drawing.Size(305, 22)
        Me.mnu_Vincular_Conta_Ctb.Text = "Vincular Conta Contabil"
        '
        'btn_LimitesCreditoMovimentacao
        '
        Me.btn_LimitesCreditoMovimentacao.Name = "btn_LimitesCreditoMovimentacao"
        Me.btn_LimitesCreditoMovimentacao.Size = New System.Drawing.Size(305, 22)
        Me.btn_LimitesCreditoMovimentacao.Text = "Limites Crédito Movimentação"
        '
        'btnInscriçõesDeProdutorUnidadesProdutivas
        '
        Me.btnInscriçõesDeProdutorUnidadesProdutivas.Name = "btnInscriçõesDeProdutorUnidadesProdutivas"
        Me.btnInscriçõesDeProdutorUnidadesProdutivas.Size = New System.Drawing.Size(305, 22)
        Me.btnInscriçõesDeProdutorUnidadesProdutivas.Text = "Inscrições de Produtor/Unidades Produtivas"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(118, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Código"
        '
        'txt_IE
        '
        Me.txt_IE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_IE.Location = New System.Drawing.Point(179, 195)
        Me.txt_IE.Name = "txt_IE"
        Me.txt_IE.Size = New System.Drawing.Size(158, 21)
        Me.txt_IE.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(52, 197)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Inscrição Estadual"
        '
        'lbl_Cod
        '
        Me.lbl_Cod.AutoSize = True
        Me.lbl_Cod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cod.Location = New System.Drawing.Point(179, 25)
        Me.lbl_Cod.Name = "lbl_Cod"
        Me.lbl_Cod.Size = New System.Drawing.Size(42, 13)
        Me.lbl_Cod.TabIndex = 7
        Me.lbl_Cod.Text = "00000"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(103, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "CNPJ/CPF"
        '
        'txt_NrCNPJ
        '
        Me.txt_NrCNPJ.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrCNPJ.Location = New System.Drawing.Point(179, 95)
        Me.txt_NrCNPJ.MaxLength = 14
        Me.txt_NrCNPJ.Name = "txt_NrCNPJ"
        Me.txt_NrCNPJ.Size = New System.Drawing.Size(116, 21)
        Me.txt_NrCNPJ.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(85, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Razão Social"
        '
        'txt_Entidade
        '
        Me.txt_Entidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Entidade.Location = New System.Drawing.Point(179, 48)
        Me.txt_Entidade.Name = "txt_Entidade"
        Me.txt_Entidade.Size = New System.Drawing.Size(532, 21)
        Me.txt_Entidade.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(73, 75)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 13)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Nome Fantasia"
        '
        'txt_Fantasia
        '
        Me.txt_Fantasia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Fantasia.Location = New System.Drawing.Point(179, 72)
        Me.txt_Fantasia.Name = "txt_Fantasia"
        Me.txt_Fantasia.Size = New System.Drawing.Size(532, 21)
        Me.txt_Fantasia.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(135, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "CEP"
        '
        'txt_CEP
        '
        Me.txt_CEP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_CEP.Location = New System.Drawing.Point(179, 3)
        Me.txt_CEP.MaxLength = 8
        Me.txt_CEP.Name = "txt_CEP"
        Me.txt_CEP.Size = New System.Drawing.Size(60, 21)
        Me.txt_CEP.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(121, 174)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 13)
        Me.Label12.TabIndex = 48
        Me.Label12.Text = "Bairro"
        '
        'txt_Bairro
        '
        Me.txt_Bairro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Bairro.Location = New System.Drawing.Point(179, 171)
        Me.txt_Bairro.Name = "txt_Bairro"
        Me.txt_Bairro.Size = New System.Drawing.Size(335, 21)
        Me.txt_Bairro.TabIndex = 10
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(90, 150)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 13)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "Complemento"
        '
        'txt_Complemento
        '
        Me.txt_Complemento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Complemento.Location = New System.Drawing.Point(179, 147)
        Me.txt_Complemento.Name = "txt_Complemento"
        Me.txt_Complemento.Size = New System.Drawing.Size(158, 21)
        Me.txt_Complemento.TabIndex = 9
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(96, 126)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(66, 13)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "Caixa Postal"
        '
        'txt_CxPostal
        '
        Me.txt_CxPostal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_CxPostal.Location = New System.Drawing.Point(179, 123)
        Me.txt_CxPostal.Name = "txt_CxPostal"
        Me.txt_CxPostal.Size = New System.Drawing.Size(60, 21)
        Me.txt_CxPostal.TabIndex = 8
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(130, 102)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 13)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "Letra"
        '
        'txt_Letra
        '
        Me.txt_Letra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Letra.Location = New System.Drawing.Point(179, 99)
        Me.txt_Letra.MaxLength = 3
        Me.txt_Letra.Name = "txt_Letra"
        Me.txt_Letra.Size = New System.Drawing.Size(60, 21)
        Me.txt_Letra.TabIndex = 7
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(111, 78)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(51, 13)
        Me.Label16.TabIndex = 40
        Me.Label16.Text = "Número"
        '
        'txt_Numero
        '
        Me.txt_Numero.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Numero.Location = New System.Drawing.Point(179, 75)
        Me.txt_Numero.Name = "txt_Numero"
        Me.txt_Numero.Size = New System.Drawing.Size(60, 21)
        Me.txt_Numero.TabIndex = 6
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(103, 54)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(59, 13)
        Me.Label17.TabIndex = 38
        Me.Label17.Text = "Endereço"
        '
        'txt_Endereco
        '
        Me.txt_Endereco.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Endereco.Location = New System.Drawing.Point(179, 51)
        Me.txt_Endereco.Name = "txt_Endereco"
        Me.txt_Endereco.Size = New System.Drawing.Size(532, 21)
        Me.txt_Endereco.TabIndex = 5
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(131, 460)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(31, 13)
        Me.Label22.TabIndex = 64
        Me.Label22.Text = "Email"
        '
        'txt_Email
        '
        Me.txt_Email.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Email.Location = New System.Drawing.Point(179, 457)
        Me.txt_Email.Name = "txt_Email"
        Me.txt_Email.Size = New System.Drawing.Size(335, 21)
        Me.txt_Email.TabIndex = 22
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(137, 436)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(25, 13)
        Me.Label23.TabIndex = 62
        Me.Label23.Text = "Site"
        '
        'txt_Site
        '
        Me.txt_Site.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Site.Location = New System.Drawing.Point(179, 433)
        Me.txt_Site.Name = "txt_Site"
        Me.txt_Site.Size = New System.Drawing.Size(335, 21)
        Me.txt_Site.TabIndex = 21
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(122, 412)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(40, 13)
        Me.Label24.TabIndex = 60
        Me.Label24.Text = "Celular"
        '
        'txt_Celular
        '
        Me.txt_Celular.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Celular.Location = New System.Drawing.Point(179, 409)
        Me.txt_Celular.MaxLength = 8
        Me.txt_Celular.Name = "txt_Celular"
        Me.txt_Celular.Size = New System.Drawing.Size(85, 21)
        Me.txt_Celular.TabIndex = 20
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(137, 388)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(25, 13)
        Me.Label25.TabIndex = 58
        Me.Label25.Text = "Fax"
        '
        'txt_Fax
        '
        Me.txt_Fax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Fax.Location = New System.Drawing.Point(179, 385)
        Me.txt_Fax.MaxLength = 8
        Me.txt_Fax.Name = "txt_Fax"
        Me.txt_Fax.Size = New System.Drawing.Size(85, 21)
        Me.txt_Fax.TabIndex = 19
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(113, 365)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 13)
        Me.Label26.TabIndex = 56
        Me.Label26.Text = "Telefone"
        '
        'txt_Telefone
        '
        Me.txt_Telefone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Telefone.Location = New System.Drawing.Point(179, 361)
        Me.txt_Telefone.MaxLength = 11
        Me.txt_Telefone.Name = "txt_Telefone"
        Me.txt_Telefone.Size = New System.Drawing.Size(85, 21)
        Me.txt_Telefone.TabIndex = 18
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(134, 341)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(28, 13)
        Me.Label27.TabIndex = 54
        Me.Label27.Text = "DDD"
        '
        'txt_DDD
        '
        Me.txt_DDD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DDD.Location = New System.Drawing.Point(179, 337)
        Me.txt_DDD.MaxLength = 2
        Me.txt_DDD.Name = "txt_DDD"
        Me.txt_DDD.Size = New System.Drawing.Size(42, 21)
        Me.txt_DDD.TabIndex = 17
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(66, 222)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 13)
        Me.Label29.TabIndex = 50
        Me.Label29.Text = "Inscrição Municipal"
        '
        'txt_InscMunicipal
        '
        Me.txt_InscMunicipal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_InscMunicipal.Location = New System.Drawing.Point(179, 218)
        Me.txt_InscMunicipal.Name = "txt_InscMunicipal"
        Me.txt_InscMunicipal.Size = New System.Drawing.Size(85, 21)
        Me.txt_InscMunicipal.TabIndex = 12
        '
        'lbl_Origem
        '
        Me.lbl_Origem.AutoSize = True
        Me.lbl_Origem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Origem.Location = New System.Drawing.Point(266, 557)
        Me.lbl_Origem.Name = "lbl_Origem"
        Me.lbl_Origem.Size = New System.Drawing.Size(52, 13)
        Me.lbl_Origem.TabIndex = 95
        Me.lbl_Origem.Text = "ORIGEM"
        '
        'btn_Origem
        '
        Me.btn_Origem.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Origem.Location = New System.Drawing.Point(239, 552)
        Me.btn_Origem.Name = "btn_Origem"
        Me.btn_Origem.Size = New System.Drawing.Size(25, 23)
        Me.btn_Origem.TabIndex = 30
        Me.btn_Origem.TabStop = False
        Me.btn_Origem.Text = "..."
        Me.btn_Origem.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Origem.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(121, 557)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(41, 13)
        Me.Label20.TabIndex = 94
        Me.Label20.Text = "Origem"
        '
        'txt_Origem
        '
        Me.txt_Origem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Origem.Location = New System.Drawing.Point(179, 553)
        Me.txt_Origem.Name = "txt_Origem"
        Me.txt_Origem.Size = New System.Drawing.Size(60, 21)
        Me.txt_Origem.TabIndex = 29
        Me.txt_Origem.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Regiao
        '
        Me.lbl_Regiao.AutoSize = True
        Me.lbl_Regiao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Regiao.Location = New System.Drawing.Point(266, 533)
        Me.lbl_Regiao.Name = "lbl_Regiao"
        Me.lbl_Regiao.Size = New System.Drawing.Size(50, 13)
        Me.lbl_Regiao.TabIndex = 93
        Me.lbl_Regiao.Text = "REGIÃO"
        '
        'btn_Regiao
        '
        Me.btn_Regiao.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Regiao.Location = New System.Drawing.Point(239, 528)
        Me.btn_Regiao.Name = "btn_Regiao"
        Me.btn_Regiao.Size = New System.Drawing.Size(25, 23)
        Me.btn_Regiao.TabIndex = 28
        Me.btn_Regiao.TabStop = False
        Me.btn_Regiao.Text = "..."
        Me.btn_Regiao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Regiao.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(122, 533)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 13)
        Me.Label21.TabIndex = 92
        Me.Label21.Text = "Região"
        '
        'txt_Regiao
        '
        Me.txt_Regiao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Regiao.Location = New System.Drawing.Point(179, 529)
        Me.txt_Regiao.Name = "txt_Regiao"
        Me.txt_Regiao.Size = New System.Drawing.Size(60, 21)
        Me.txt_Regiao.TabIndex = 27
        Me.txt_Regiao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Cidade
        '
        Me.lbl_Cidade.AutoSize = True
        Me.lbl_Cidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cidade.Location = New System.Drawing.Point(266, 31)
        Me.lbl_Cidade.Name = "lbl_Cidade"
        Me.lbl_Cidade.Size = New System.Drawing.Size(49, 13)
        Me.lbl_Cidade.TabIndex = 99
        Me.lbl_Cidade.Text = "CIDADE"
        '
        'btn_Cidade
        '
        Me.btn_Cidade.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Cidade.Location = New System.Drawing.Point(239, 26)
        Me.btn_Cidade.Name = "btn_Cidade"
        Me.btn_Cidade.Size = New System.Drawing.Size(25, 23)
        Me.btn_Cidade.TabIndex = 5
        Me.btn_Cidade.TabStop = False
        Me.btn_Cidade.Text = "..."
        Me.btn_Cidade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Cidade.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(117, 31)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(45, 13)
        Me.Label35.TabIndex = 98
        Me.Label35.Text = "Cidade"
        '
        'txt_Cidade
        '
        Me.txt_Cidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Cidade.Location = New System.Drawing.Point(179, 27)
        Me.txt_Cidade.Name = "txt_Cidade"
        Me.txt_Cidade.Size = New System.Drawing.Size(60, 21)
        Me.txt_Cidade.TabIndex = 4
        Me.txt_Cidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Atividade
        '
        Me.lbl_Atividade.AutoSize = True
        Me.lbl_Atividade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Atividade.Location = New System.Drawing.Point(266, 581)
        Me.lbl_Atividade.Name = "lbl_Atividade"
        Me.lbl_Atividade.Size = New System.Drawing.Size(138, 13)
        Me.lbl_Atividade.TabIndex = 103
        Me.lbl_Atividade.Text = "ATIVIDADE ECONOMICA"
        '
        'btn_Atividade
        '
        Me.btn_Atividade.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Atividade.Location = New System.Drawing.Point(239, 576)
        Me.btn_Atividade.Name = "btn_Atividade"
        Me.btn_Atividade.Size = New System.Drawing.Size(25, 23)
        Me.btn_Atividade.TabIndex = 32
        Me.btn_Atividade.TabStop = False
        Me.btn_Atividade.Text = "..."
        Me.btn_Atividade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Atividade.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(57, 581)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(105, 13)
        Me.Label36.TabIndex = 102
        Me.Label36.Text = "Atividade Economica"
        '
        'txt_Atividade
        '
        Me.txt_Atividade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Atividade.Location = New System.Drawing.Point(179, 577)
        Me.txt_Atividade.Name = "txt_Atividade"
        Me.txt_Atividade.Size = New System.Drawing.Size(60, 21)
        Me.txt_Atividade.TabIndex = 31
        Me.txt_Atividade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btn_Validar
        '
        Me.btn_Validar.Font = New System.Drawing.Font("Tahoma", 6.75!)
        Me.btn_Validar.Location = New System.Drawing.Point(337, 194)
        Me.btn_Validar.Name = "btn_Validar"
        Me.btn_Validar.Size = New System.Drawing.Size(25, 23)
        Me.btn_Validar.TabIndex = 13
        Me.btn_Validar.Text = "..."
        Me.btn_Validar.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(54, 245)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(108, 13)
        Me.Label11.TabIndex = 105
        Me.Label11.Text = "I.E. Subst. Tributário"
        '
        'txt_IE_Subs_Tributario
        '
        Me.txt_IE_Subs_Tributario.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_IE_Subs_Tributario.Location = New System.Drawing.Point(179, 241)
        Me.txt_IE_Subs_Tributario.Name = "txt_IE_Subs_Tributario"
        Me.txt_IE_Subs_Tributario.Size = New System.Drawing.Size(85, 21)
        Me.txt_IE_Subs_Tributario.TabIndex = 13
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(115, 270)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(47, 13)
        Me.Label19.TabIndex = 107
        Me.Label19.Text = "Suframa"
        '
        'txt_Suframa
        '
        Me.txt_Suframa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Suframa.Location = New System.Drawing.Point(179, 265)
        Me.txt_Suframa.Name = "txt_Suframa"
        Me.txt_Suframa.Size = New System.Drawing.Size(85, 21)
        Me.txt_Suframa.TabIndex = 14
        '
        'lbl_Classificacao
        '
        Me.lbl_Classificacao.AutoSize = True
        Me.lbl_Classificacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Classificacao.Location = New System.Drawing.Point(266, 509)
        Me.lbl_Classificacao.Name = "lbl_Classificacao"
        Me.lbl_Classificacao.Size = New System.Drawing.Size(96, 13)
        Me.lbl_Classificacao.TabIndex = 170
        Me.lbl_Classificacao.Text = "CLASSIFICAÇÃO"
        '
        'btn_Classificacao
        '
        Me.btn_Classificacao.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Classificacao.Location = New System.Drawing.Point(239, 504)
        Me.btn_Classificacao.Name = "btn_Classificacao"
        Me.btn_Classificacao.Size = New System.Drawing.Size(25, 23)
        Me.btn_Classificacao.TabIndex = 26
        Me.btn_Classificacao.TabStop = False
        Me.btn_Classificacao.Text = "..."
        Me.btn_Classificacao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Classificacao.UseVisualStyleBackColor = True
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(94, 509)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(68, 13)
        Me.Label59.TabIndex = 169
        Me.Label59.Text = "Classificação"
        '
        'txt_Classificacao
        '
        Me.txt_Classificacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Classificacao.Location = New System.Drawing.Point(179, 505)
        Me.txt_Classificacao.Name = "txt_Classificacao"
        Me.txt_Classificacao.Size = New System.Drawing.Size(60, 21)
        Me.txt_Classificacao.TabIndex = 25
        Me.txt_Classificacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Tipo
        '
        Me.lbl_Tipo.AutoSize = True
        Me.lbl_Tipo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Tipo.Location = New System.Drawing.Point(266, 485)
        Me.lbl_Tipo.Name = "lbl_Tipo"
        Me.lbl_Tipo.Size = New System.Drawing.Size(34, 13)
        Me.lbl_Tipo.TabIndex = 166
        Me.lbl_Tipo.Text = "TIPO"
        '
        'btn_Tipo
        '
        Me.btn_Tipo.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Tipo.Location = New System.Drawing.Point(239, 480)
        Me.btn_Tipo.Name = "btn_Tipo"
        Me.btn_Tipo.Size = New System.Drawing.Size(25, 23)
        Me.btn_Tipo.TabIndex = 24
        Me.btn_Tipo.TabStop = False
        Me.btn_Tipo.Text = "..."
        Me.btn_Tipo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Tipo.UseVisualStyleBackColor = True
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(135, 485)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(27, 13)
        Me.Label58.TabIndex = 165
        Me.Label58.Text = "Tipo"
        '
        'txt_Tipo
        '
        Me.txt_Tipo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tipo.Location = New System.Drawing.Point(179, 481)
        Me.txt_Tipo.Name = "txt_Tipo"
        Me.txt_Tipo.Size = New System.Drawing.Size(60, 21)
        Me.txt_Tipo.TabIndex = 23
        Me.txt_Tipo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmb_FaturamentoBloqueado
        '
        Me.cmb_FaturamentoBloqueado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_FaturamentoBloqueado.FormattingEnabled = True
        Me.cmb_FaturamentoBloqueado.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_FaturamentoBloqueado.Location = New System.Drawing.Point(651, 95)
        Me.cmb_FaturamentoBloqueado.Name = "cmb_FaturamentoBloqueado"
        Me.cmb_FaturamentoBloqueado.Size = New System.Drawing.Size(60, 21)
        Me.cmb_FaturamentoBloqueado.TabIndex = 161
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(525, 99)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(122, 13)
        Me.Label56.TabIndex = 162
        Me.Label56.Text = "Faturamento Bloqueado"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(86, 628)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(76, 13)
        Me.Label55.TabIndex = 160
        Me.Label55.Text = "Nome Contato"
        '
        'txt_Contato
        '
        Me.txt_Contato.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Contato.Location = New System.Drawing.Point(179, 625)
        Me.txt_Contato.Name = "txt_Contato"
        Me.txt_Contato.Size = New System.Drawing.Size(335, 21)
        Me.txt_Contato.TabIndex = 34
        '
        'txt_NrMelhor_Dia
        '
        Me.txt_NrMelhor_Dia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrMelhor_Dia.Location = New System.Drawing.Point(179, 601)
        Me.txt_NrMelhor_Dia.Name = "txt_NrMelhor_Dia"
        Me.txt_NrMelhor_Dia.Size = New System.Drawing.Size(60, 21)
        Me.txt_NrMelhor_Dia.TabIndex = 33
        Me.txt_NrMelhor_Dia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(69, 604)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(93, 13)
        Me.Label54.TabIndex = 158
        Me.Label54.Text = "Melhor Dia Vencto"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(92, 697)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(70, 13)
        Me.Label37.TabIndex = 156
        Me.Label37.Text = "Observações"
        '
        'txt_OBS
        '
        Me.txt_OBS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_OBS.Location = New System.Drawing.Point(179, 697)
        Me.txt_OBS.Multiline = True
        Me.txt_OBS.Name = "txt_OBS"
        Me.txt_OBS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_OBS.Size = New System.Drawing.Size(625, 50)
        Me.txt_OBS.TabIndex = 37
        '
        'gb_EnderecoCobranca
        '
        Me.gb_EnderecoCobranca.Controls.Add(Me.lkb_EnderecoCobranca)
        Me.gb_EnderecoCobranca.Controls.Add(Me.lbl_Cidade_Cobranca)
        Me.gb_EnderecoCobranca.Controls.Add(Me.btn_Cidade_Cobranca)
        Me.gb_EnderecoCobranca.Controls.Add(Me.Label43)
        Me.gb_EnderecoCobranca.Controls.Add(Me.txt_Cidade_Cobranca)
        Me.gb_EnderecoCobranca.Controls.Add(Me.txt_CEP_Cobranca)
        Me.gb_EnderecoCobranca.Controls.Add(Me.Label45)
        Me.gb_EnderecoCobranca.Controls.Add(Me.txt_Endereco_Cobranca)
        Me.gb_EnderecoCobranca.Controls.Add(Me.Label47)
        Me.gb_EnderecoCobranca.Controls.Add(Me.txt_Numero_Cobranca)
        Me.gb_EnderecoCobranca.Controls.Add(Me.Label49)
        Me.gb_EnderecoCobranca.Controls.Add(Me.txt_Letra_Cobranca)
        Me.gb_EnderecoCobranca.Controls.Add(Me.Label50)
        Me.gb_EnderecoCobranca.Controls.Add(Me.txt_CxPostal_Cobranca)
        Me.gb_EnderecoCobranca.Controls.Add(Me.Label51)
        Me.gb_EnderecoCobranca.Controls.Add(Me.txt_Complemento_Cobranca)
        Me.gb_EnderecoCobranca.Controls.Add(Me.Label52)
        Me.gb_EnderecoCobranca.Controls.Add(Me.txt_Bairro_Cobranca)
        Me.gb_EnderecoCobranca.Controls.Add(Me.Label53)
        Me.gb_EnderecoCobranca.Location = New System.Drawing.Point(12, 753)
        Me.gb_EnderecoCobranca.Name = "gb_EnderecoCobranca"
        Me.gb_EnderecoCobranca.Size = New System.Drawing.Size(792, 217)
        Me.gb_EnderecoCobranca.TabIndex = 37
        Me.gb_EnderecoCobranca.TabStop = False
        Me.gb_EnderecoCobranca.Text = " Endereço para Cobrança "
        '
        'lkb_EnderecoCobranca
        '
        Me.lkb_EnderecoCobranca.AutoSize = True
        Me.lkb_EnderecoCobranca.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lkb_EnderecoCobranca.Location = New System.Drawing.Point(233, 24)
        Me.lkb_EnderecoCobranca.Name = "lkb_EnderecoCobranca"
        Me.lkb_EnderecoCobranca.Size = New System.Drawing.Size(257, 13)
        Me.lkb_EnderecoCobranca.TabIndex = 164
        Me.lkb_EnderecoCobranca.TabStop = True
        Me.lkb_EnderecoCobranca.Text = "Endereço de Cobrança Igual ao Endereço do Cliente"
        '
        'lbl_Cidade_Cobranca
        '
        Me.lbl_Cidade_Cobranca.AutoSize = True
        Me.lbl_Cidade_Cobranca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cidade_Cobranca.Location = New System.Drawing.Point(254, 48)
        Me.lbl_Cidade_Cobranca.Name = "lbl_Cidade_Cobranca"
        Me.lbl_Cidade_Cobranca.Size = New System.Drawing.Size(49, 13)
        Me.lbl_Cidade_Cobranca.TabIndex = 117
        Me.lbl_Cidade_Cobranca.Text = "CIDADE"
        '
        'btn_Cidade_Cobranca
        '
        Me.btn_Cidade_Cobranca.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Cidade_Cobranca.Location = New System.Drawing.Point(227, 43)
        Me.btn_Cidade_Cobranca.Name = "btn_Cidade_Cobranca"
        Me.btn_Cidade_Cobranca.Size = New System.Drawing.Size(25, 23)
        Me.btn_Cidade_Cobranca.TabIndex = 2
        Me.btn_Cidade_Cobranca.TabStop = False
        Me.btn_Cidade_Cobranca.Text = "..."
        Me.btn_Cidade_Cobranca.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Cidade_Cobranca.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(111, 48)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(40, 13)
        Me.Label43.TabIndex = 116
        Me.Label43.Text = "Cidade"
        '
        'txt_Cidade_Cobranca
        '
        Me.txt_Cidade_Cobranca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Cidade_Cobranca.Location = New System.Drawing.Point(167, 44)
        Me.txt_Cidade_Cobranca.Name = "txt_Cidade_Cobranca"
        Me.txt_Cidade_Cobranca.Size = New System.Drawing.Size(60, 21)
        Me.txt_Cidade_Cobranca.TabIndex = 1
        Me.txt_Cidade_Cobranca.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_CEP_Cobranca
        '
        Me.txt_CEP_Cobranca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_CEP_Cobranca.Location = New System.Drawing.Point(167, 20)
        Me.txt_CEP_Cobranca.MaxLength = 8
        Me.txt_CEP_Cobranca.Name = "txt_CEP_Cobranca"
        Me.txt_CEP_Cobranca.Size = New System.Drawing.Size(60, 21)
        Me.txt_CEP_Cobranca.TabIndex = 0
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(125, 24)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(26, 13)
        Me.Label45.TabIndex = 109
        Me.Label45.Text = "CEP"
        '
        'txt_Endereco_Cobranca
        '
        Me.txt_Endereco_Cobranca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Endereco_Cobranca.Location = New System.Drawing.Point(167, 68)
        Me.txt_Endereco_Cobranca.Name = "txt_Endereco_Cobranca"
        Me.txt_Endereco_Cobranca.Size = New System.Drawing.Size(532, 21)
        Me.txt_Endereco_Cobranca.TabIndex = 3
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(99, 72)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(52, 13)
        Me.Label47.TabIndex = 110
        Me.Label47.Text = "Endereço"
        '
        'txt_Numero_Cobranca
        '
        Me.txt_Numero_Cobranca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Numero_Cobranca.Location = New System.Drawing.Point(167, 92)
        Me.txt_Numero_Cobranca.Name = "txt_Numero_Cobranca"
        Me.txt_Numero_Cobranca.Size = New System.Drawing.Size(60, 21)
        Me.txt_Numero_Cobranca.TabIndex = 4
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(107, 96)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(44, 13)
        Me.Label49.TabIndex = 111
        Me.Label49.Text = "Número"
        '
        'txt_Letra_Cobranca
        '
        Me.txt_Letra_Cobranca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Letra_Cobranca.Location = New System.Drawing.Point(167, 116)
        Me.txt_Letra_Cobranca.MaxLength = 3
        Me.txt_Letra_Cobranca.Name = "txt_Letra_Cobranca"
        Me.txt_Letra_Cobranca.Size = New System.Drawing.Size(60, 21)
        Me.txt_Letra_Cobranca.TabIndex = 5
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(119, 120)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(32, 13)
        Me.Label50.TabIndex = 112
        Me.Label50.Text = "Letra"
        '
        'txt_CxPostal_Cobranca
        '
        Me.txt_CxPostal_Cobranca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_CxPostal_Cobranca.Location = New System.Drawing.Point(167, 140)
        Me.txt_CxPostal_Cobranca.Name = "txt_CxPostal_Cobranca"
        Me.txt_CxPostal_Cobranca.Size = New System.Drawing.Size(60, 21)
        Me.txt_CxPostal_Cobranca.TabIndex = 6
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(85, 144)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(66, 13)
        Me.Label51.TabIndex = 113
        Me.Label51.Text = "Caixa Postal"
        '
        'txt_Complemento_Cobranca
        '
        Me.txt_Complemento_Cobranca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Complemento_Cobranca.Location = New System.Drawing.Point(167, 164)
        Me.txt_Complemento_Cobranca.Name = "txt_Complemento_Cobranca"
        Me.txt_Complemento_Cobranca.Size = New System.Drawing.Size(158, 21)
        Me.txt_Complemento_Cobranca.TabIndex = 7
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(79, 168)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(72, 13)
        Me.Label52.TabIndex = 114
        Me.Label52.Text = "Complemento"
        '
        'txt_Bairro_Cobranca
        '
        Me.txt_Bairro_Cobranca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Bairro_Cobranca.Location = New System.Drawing.Point(167, 188)
        Me.txt_Bairro_Cobranca.Name = "txt_Bairro_Cobranca"
        Me.txt_Bairro_Cobranca.Size = New System.Drawing.Size(335, 21)
        Me.txt_Bairro_Cobranca.TabIndex = 8
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(116, 192)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(35, 13)
        Me.Label53.TabIndex = 115
        Me.Label53.Text = "Bairro"
        '
        'txt_IEProdutor_Rural
        '
        Me.txt_IEProdutor_Rural.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_IEProdutor_Rural.Location = New System.Drawing.Point(179, 313)
        Me.txt_IEProdutor_Rural.MaxLength = 25
        Me.txt_IEProdutor_Rural.Name = "txt_IEProdutor_Rural"
        Me.txt_IEProdutor_Rural.Size = New System.Drawing.Size(158, 21)
        Me.txt_IEProdutor_Rural.TabIndex = 16
        Me.txt_IEProdutor_Rural.Tag = "tag_IEProdutor_Rural"
        '
        'lab_IEProdutor_Rural
        '
        Me.lab_IEProdutor_Rural.AutoSize = True
        Me.lab_IEProdutor_Rural.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_IEProdutor_Rural.Location = New System.Drawing.Point(67, 315)
        Me.lab_IEProdutor_Rural.Name = "lab_IEProdutor_Rural"
        Me.lab_IEProdutor_Rural.Size = New System.Drawing.Size(95, 13)
        Me.lab_IEProdutor_Rural.TabIndex = 195
        Me.lab_IEProdutor_Rural.Tag = "tag_IEProdutor_Rural"
        Me.lab_IEProdutor_Rural.Text = "Inscrição Produtor"
        '
        'cmb_Produtor
        '
        Me.cmb_Produtor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Produtor.FormattingEnabled = True
        Me.cmb_Produtor.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_Produtor.Location = New System.Drawing.Point(179, 289)
        Me.cmb_Produtor.Name = "cmb_Produtor"
        Me.cmb_Produtor.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Produtor.TabIndex = 15
        Me.cmb_Produtor.Tag = "tag_Produtor"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(85, 293)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(77, 13)
        Me.Label57.TabIndex = 197
        Me.Label57.Tag = "tag_Produtor"
        Me.Label57.Text = "Produtor Rural"
        '
        'pnl_Cabecalho
        '
        Me.pnl_Cabecalho.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl_Cabecalho.Controls.Add(Me.cmb_Ativo)
        Me.pnl_Cabecalho.Controls.Add(Me.Label124)
        Me.pnl_Cabecalho.Controls.Add(Me.stb_Usuarios)
        Me.pnl_Cabecalho.Controls.Add(Me.cmb_FaturamentoBloqueado)
        Me.pnl_Cabecalho.Controls.Add(Me.Label7)
        Me.pnl_Cabecalho.Controls.Add(Me.txt_Fantasia)
        Me.pnl_Cabecalho.Controls.Add(Me.Label6)
        Me.pnl_Cabecalho.Controls.Add(Me.txt_Entidade)
        Me.pnl_Cabecalho.Controls.Add(Me.Label3)
        Me.pnl_Cabecalho.Controls.Add(Me.txt_NrCNPJ)
        Me.pnl_Cabecalho.Controls.Add(Me.lbl_Cod)
        Me.pnl_Cabecalho.Controls.Add(Me.Label1)
        Me.pnl_Cabecalho.Controls.Add(Me.Label56)
        Me.pnl_Cabecalho.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Cabecalho.Location = New System.Drawing.Point(0, 25)
        Me.pnl_Cabecalho.Name = "pnl_Cabecalho"
        Me.pnl_Cabecalho.Size = New System.Drawing.Size(1054, 144)
        Me.pnl_Cabecalho.TabIndex = 1
        '
        'cmb_Ativo
        '
        Me.cmb_Ativo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Ativo.FormattingEnabled = True
        Me.cmb_Ativo.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_Ativo.Location = New System.Drawing.Point(179, 119)
        Me.cmb_Ativo.Name = "cmb_Ativo"
        Me.cmb_Ativo.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Ativo.TabIndex = 6
        Me.cmb_Ativo.Tag = ""
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label124.Location = New System.Drawing.Point(126, 123)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(37, 13)
        Me.Label124.TabIndex = 260
        Me.Label124.Tag = ""
        Me.Label124.Text = "Ativo"
        '
        'stb_Usuarios
        '
        Me.stb_Usuarios.Dock = System.Windows.Forms.DockStyle.Top
        Me.stb_Usuarios.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ed_DtCadastro, Me.lbl_DtCadastro, Me.ed_Usuario_Cadastro, Me.lbl_Usuario, Me.ed_DtAtualizacao, Me.lbl_DtAtualizacao, Me.ed_Usuario_Atualizou, Me.lbl_UsuarioAt})
        Me.stb_Usuarios.Location = New System.Drawing.Point(0, 0)
        Me.stb_Usuarios.Name = "stb_Usuarios"
        Me.stb_Usuarios.Size = New System.Drawing.Size(1050, 22)
        Me.stb_Usuarios.TabIndex = 0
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
        'pnl_Principal
        '
        Me.pnl_Principal.AutoScroll = True
        Me.pnl_Principal.AutoScrollMargin = New System.Drawing.Size(0, 10)
        Me.pnl_Principal.Controls.Add(Me.btnBuscarCep)
        Me.pnl_Principal.Controls.Add(Me.txtAliquotaSenar)
        Me.pnl_Principal.Controls.Add(Me.LabelAliquotaSenar)
        Me.pnl_Principal.Controls.Add(Me.txt_PrFunrural)
        Me.pnl_Principal.Controls.Add(Me.Label155)
        Me.pnl_Principal.Controls.Add(Me.txt_CEP)
        Me.pnl_Principal.Controls.Add(Me.cmb_Produtor)
        Me.pnl_Principal.Controls.Add(Me.Label20)
        Me.pnl_Principal.Controls.Add(Me.Label10)
        Me.pnl_Principal.Controls.Add(Me.Label57)
        Me.pnl_Principal.Controls.Add(Me.btn_Origem)
        Me.pnl_Principal.Controls.Add(Me.txt_IEProdutor_Rural)
        Me.pnl_Principal.Controls.Add(Me.txt_Origem)
        Me.pnl_Principal.Controls.Add(Me.lbl_Origem)
        Me.pnl_Principal.Controls.Add(Me.lab_IEProdutor_Rural)
        Me.pnl_Principal.Controls.Add(Me.txt_Endereco)
        Me.pnl_Principal.Controls.Add(Me.txt_Cidade)
        Me.pnl_Principal.Controls.Add(Me.lbl_Classificacao)
        Me.pnl_Principal.Controls.Add(Me.lbl_Regiao)
        Me.pnl_Principal.Controls.Add(Me.Label27)
        Me.pnl_Principal.Controls.Add(Me.Label35)
        Me.pnl_Principal.Controls.Add(Me.btn_Classificacao)
        Me.pnl_Principal.Controls.Add(Me.Label17)
        Me.pnl_Principal.Controls.Add(Me.txt_DDD)
        Me.pnl_Principal.Controls.Add(Me.btn_Cidade)
        Me.pnl_Principal.Controls.Add(Me.Label59)
        Me.pnl_Principal.Controls.Add(Me.btn_Regiao)
        Me.pnl_Principal.Controls.Add(Me.txt_Telefone)
        Me.pnl_Principal.Controls.Add(Me.lbl_Cidade)
        Me.pnl_Principal.Controls.Add(Me.txt_Classificacao)
        Me.pnl_Principal.Controls.Add(Me.txt_Numero)
        Me.pnl_Principal.Controls.Add(Me.Label29)
        Me.pnl_Principal.Controls.Add(Me.txt_Atividade)
        Me.pnl_Principal.Controls.Add(Me.lbl_Tipo)
        Me.pnl_Principal.Controls.Add(Me.Label21)
        Me.pnl_Principal.Controls.Add(Me.Label26)
        Me.pnl_Principal.Controls.Add(Me.Label36)
        Me.pnl_Principal.Controls.Add(Me.btn_Tipo)
        Me.pnl_Principal.Controls.Add(Me.Label16)
        Me.pnl_Principal.Controls.Add(Me.txt_InscMunicipal)
        Me.pnl_Principal.Controls.Add(Me.btn_Atividade)
        Me.pnl_Principal.Controls.Add(Me.Label58)
        Me.pnl_Principal.Controls.Add(Me.txt_Regiao)
        Me.pnl_Principal.Controls.Add(Me.txt_Fax)
        Me.pnl_Principal.Controls.Add(Me.lbl_Atividade)
        Me.pnl_Principal.Controls.Add(Me.txt_Tipo)
        Me.pnl_Principal.Controls.Add(Me.txt_Letra)
        Me.pnl_Principal.Controls.Add(Me.Label12)
        Me.pnl_Principal.Controls.Add(Me.btn_Validar)
        Me.pnl_Principal.Controls.Add(Me.Label55)
        Me.pnl_Principal.Controls.Add(Me.Label22)
        Me.pnl_Principal.Controls.Add(Me.Label25)
        Me.pnl_Principal.Controls.Add(Me.txt_IE_Subs_Tributario)
        Me.pnl_Principal.Controls.Add(Me.txt_Contato)
        Me.pnl_Principal.Controls.Add(Me.Label15)
        Me.pnl_Principal.Controls.Add(Me.txt_Bairro)
        Me.pnl_Principal.Controls.Add(Me.Label11)
        Me.pnl_Principal.Controls.Add(Me.txt_NrMelhor_Dia)
        Me.pnl_Principal.Controls.Add(Me.txt_Email)
        Me.pnl_Principal.Controls.Add(Me.txt_Celular)
        Me.pnl_Principal.Controls.Add(Me.txt_Suframa)
        Me.pnl_Principal.Controls.Add(Me.Label54)
        Me.pnl_Principal.Controls.Add(Me.txt_CxPostal)
        Me.pnl_Principal.Controls.Add(Me.Label13)
        Me.pnl_Principal.Controls.Add(Me.Label19)
        Me.pnl_Principal.Controls.Add(Me.Label37)
        Me.pnl_Principal.Controls.Add(Me.Label23)
        Me.pnl_Principal.Controls.Add(Me.Label24)
        Me.pnl_Principal.Controls.Add(Me.Label2)
        Me.pnl_Principal.Controls.Add(Me.txt_OBS)
        Me.pnl_Principal.Controls.Add(Me.Label14)
        Me.pnl_Principal.Controls.Add(Me.txt_Complemento)
        Me.pnl_Principal.Controls.Add(Me.txt_IE)
        Me.pnl_Principal.Controls.Add(Me.gb_EnderecoCobranca)
        Me.pnl_Principal.Controls.Add(Me.txt_Site)
        Me.pnl_Principal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Principal.Location = New System.Drawing.Point(0, 169)
        Me.pnl_Principal.Name = "pnl_Principal"
        Me.pnl_Principal.Size = New System.Drawing.Size(1054, 743)
        Me.pnl_Principal.TabIndex = 2
        '
        'btnBuscarCep
        '
        Me.btnBuscarCep.Enabled = False
        Me.btnBuscarCep.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuscarCep.Location = New System.Drawing.Point(711, 50)
        Me.btnBuscarCep.Name = "btnBuscarCep"
        Me.btnBuscarCep.Size = New System.Drawing.Size(76, 23)
        Me.btnBuscarCep.TabIndex = 223
        Me.btnBuscarCep.TabStop = False
        Me.btnBuscarCep.Tag = ""
        Me.btnBuscarCep.Text = "Buscar CEP"
        Me.btnBuscarCep.UseVisualStyleBackColor = True
        '
        'txtAliquotaSenar
        '
        Me.txtAliquotaSenar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAliquotaSenar.Location = New System.Drawing.Point(179, 673)
        Me.txtAliquotaSenar.MaxLength = 9
        Me.txtAliquotaSenar.Name = "txtAliquotaSenar"
        Me.txtAliquotaSenar.Size = New System.Drawing.Size(83, 21)
        Me.txtAliquotaSenar.TabIndex = 36
        Me.txtAliquotaSenar.Tag = "tag_Senar"
        Me.txtAliquotaSenar.Text = "0,00"
        Me.txtAliquotaSenar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelAliquotaSenar
        '
        Me.LabelAliquotaSenar.AutoSize = True
        Me.LabelAliquotaSenar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAliquotaSenar.Location = New System.Drawing.Point(113, 677)
        Me.LabelAliquotaSenar.Name = "LabelAliquotaSenar"
        Me.LabelAliquotaSenar.Size = New System.Drawing.Size(49, 13)
        Me.LabelAliquotaSenar.TabIndex = 222
        Me.LabelAliquotaSenar.Tag = "tag_Senar"
        Me.LabelAliquotaSenar.Text = "% Senar"
        '
        'txt_PrFunrural
        '
        Me.txt_PrFunrural.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_PrFunrural.Location = New System.Drawing.Point(179, 649)
        Me.txt_PrFunrural.MaxLength = 9
        Me.txt_PrFunrural.Name = "txt_PrFunrural"
        Me.txt_PrFunrural.Size = New System.Drawing.Size(83, 21)
        Me.txt_PrFunrural.TabIndex = 35
        Me.txt_PrFunrural.Tag = "tag_PrFunrural"
        Me.txt_PrFunrural.Text = "0,00"
        Me.txt_PrFunrural.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label155.Location = New System.Drawing.Point(101, 653)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(61, 13)
        Me.Label155.TabIndex = 220
        Me.Label155.Tag = "tag_PrFunrural"
        Me.Label155.Text = "% Funrural"
        '
        'frm_Clientes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1054, 912)
        Me.Controls.Add(Me.pnl_Principal)
        Me.Controls.Add(Me.pnl_Cabecalho)
        Me.Controls.Add(Me.bar_Menu)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "frm_Clientes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Clientes"
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        Me.gb_EnderecoCobranca.ResumeLayout(False)
        Me.gb_EnderecoCobranca.PerformLayout()
        Me.pnl_Cabecalho.ResumeLayout(False)
        Me.pnl_Cabecalho.PerformLayout()
        Me.stb_Usuarios.ResumeLayout(False)
        Me.stb_Usuarios.PerformLayout()
        Me.pnl_Principal.ResumeLayout(False)
        Me.pnl_Principal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
