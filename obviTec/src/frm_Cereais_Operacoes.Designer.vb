Partial Class frm_Cereais_Operacoes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Cereais_Operacoes))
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
        Me.btn_Ajuda = New System.Windows.Forms.ToolStripButton()
        Me.btn_Informacao = New System.Windows.Forms.ToolStripButton()
        Me.btn_Historico_Alteracoes = New System.Windows.Forms.ToolStripButton()
        Me.separador4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Sair = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_Operacao = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_Cod = New System.Windows.Forms.Label()
        Me.lbl_CME = New System.Windows.Forms.Label()
        Me.btn_CME = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_CME = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmb_Funrural = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmb_Royaltie = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmb_Estoque = New System.Windows.Forms.ComboBox()
        Me.txt_TipoDoc = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btn_TipoDoc = New System.Windows.Forms.Button()
        Me.lbl_TipoDoc = New System.Windows.Forms.Label()
        Me.cmb_Geracao_NF = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmb_Tabela_Impureza = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmb_Tabela_Umidade = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txt_Operacao_Relatorios = New System.Windows.Forms.TextBox()
        Me.stb_Usuarios = New System.Windows.Forms.StatusStrip()
        Me.ed_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_Usuario_Cadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_Usuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_Usuario_Atualizou = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_UsuarioAt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btn_Serie_Padrao_NF = New System.Windows.Forms.Button()
        Me.lbl_Serie_Padrao_NF = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_Serie_Padrao_NF = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmb_Permitir_Qtde_Entrada_Zero = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmb_NFP = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmb_Calcula_Vl_Indice = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmb_Permite_Qtde_Superior_do_Estoque = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmb_Controla_Contrato = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmb_Ticket_Devolucao = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmb_Metodo_Calcular_Descontos = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmb_Obriga_Info_Reporte = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmb_Obriga_Safra = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmb_Permite_Alterar_Valor_Unitario = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtTabelaContabil = New System.Windows.Forms.TextBox()
        Me.btnTabelaContabil = New System.Windows.Forms.Button()
        Me.lblTabelaContabil = New System.Windows.Forms.Label()
        Me.txtTipoDocumentoSaida = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.btnTipoDocumentoSaida = New System.Windows.Forms.Button()
        Me.lblTipoDocumentoSaida = New System.Windows.Forms.Label()
        Me.lblCarteira = New System.Windows.Forms.Label()
        Me.btnCarteira = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtCarteira = New System.Windows.Forms.TextBox()
        Me.lblFormaPagamento = New System.Windows.Forms.Label()
        Me.btnFormaPagamento = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtFormaPagamento = New System.Windows.Forms.TextBox()
        Me.txtTipoDocumentoEntrada = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.btnTipoDocumentoEntrada = New System.Windows.Forms.Button()
        Me.lblTipoDocumentoEntrada = New System.Windows.Forms.Label()
        Me.cmbTipoOperacao = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmbSugestaoValor = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.bar_Menu.SuspendLayout()
        Me.stb_Usuarios.SuspendLayout()
        Me.SuspendLayout()
        '
        'bar_Menu
        '
        Me.bar_Menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Novo, Me.btn_Editar, Me.btn_Excluir, Me.separador1, Me.btn_Pesquisar, Me.btn_Imprimir, Me.separador2, Me.btn_Salvar, Me.btn_Cancelar, Me.separador3, Me.btn_Ajuda, Me.btn_Informacao, Me.btn_Historico_Alteracoes, Me.separador4, Me.btn_Sair})
        Me.bar_Menu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.bar_Menu.Location = New System.Drawing.Point(0, 0)
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.bar_Menu.Size = New System.Drawing.Size(932, 25)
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(307, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Código"
        '
        'txt_Operacao
        '
        Me.txt_Operacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Operacao.Location = New System.Drawing.Point(369, 203)
        Me.txt_Operacao.Name = "txt_Operacao"
        Me.txt_Operacao.Size = New System.Drawing.Size(556, 21)
        Me.txt_Operacao.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(291, 207)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Operação"
        '
        'lbl_Cod
        '
        Me.lbl_Cod.AutoSize = True
        Me.lbl_Cod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cod.Location = New System.Drawing.Point(369, 59)
        Me.lbl_Cod.Name = "lbl_Cod"
        Me.lbl_Cod.Size = New System.Drawing.Size(42, 13)
        Me.lbl_Cod.TabIndex = 2
        Me.lbl_Cod.Text = "00000"
        '
        'lbl_CME
        '
        Me.lbl_CME.AutoSize = True
        Me.lbl_CME.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CME.Location = New System.Drawing.Point(457, 111)
        Me.lbl_CME.Name = "lbl_CME"
        Me.lbl_CME.Size = New System.Drawing.Size(30, 13)
        Me.lbl_CME.TabIndex = 62
        Me.lbl_CME.Text = "CME"
        '
        'btn_CME
        '
        Me.btn_CME.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_CME.Location = New System.Drawing.Point(429, 106)
        Me.btn_CME.Name = "btn_CME"
        Me.btn_CME.Size = New System.Drawing.Size(25, 23)
        Me.btn_CME.TabIndex = 4
        Me.btn_CME.Text = "..."
        Me.btn_CME.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_CME.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(229, 111)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(123, 13)
        Me.Label7.TabIndex = 61
        Me.Label7.Text = "Natureza do Estoque"
        '
        'txt_CME
        '
        Me.txt_CME.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_CME.Location = New System.Drawing.Point(369, 107)
        Me.txt_CME.Name = "txt_CME"
        Me.txt_CME.Size = New System.Drawing.Size(60, 21)
        Me.txt_CME.TabIndex = 3
        Me.txt_CME.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(275, 303)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 13)
        Me.Label11.TabIndex = 64
        Me.Label11.Text = "Gerar Funrural"
        '
        'cmb_Funrural
        '
        Me.cmb_Funrural.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Funrural.FormattingEnabled = True
        Me.cmb_Funrural.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_Funrural.Location = New System.Drawing.Point(369, 299)
        Me.cmb_Funrural.Name = "cmb_Funrural"
        Me.cmb_Funrural.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Funrural.TabIndex = 14
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(276, 327)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 13)
        Me.Label13.TabIndex = 68
        Me.Label13.Text = "Gerar Royaltie"
        '
        'cmb_Royaltie
        '
        Me.cmb_Royaltie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Royaltie.FormattingEnabled = True
        Me.cmb_Royaltie.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_Royaltie.Location = New System.Drawing.Point(369, 323)
        Me.cmb_Royaltie.Name = "cmb_Royaltie"
        Me.cmb_Royaltie.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Royaltie.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(242, 87)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 13)
        Me.Label6.TabIndex = 70
        Me.Label6.Text = "Operação Estoque"
        '
        'cmb_Estoque
        '
        Me.cmb_Estoque.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Estoque.FormattingEnabled = True
        Me.cmb_Estoque.Items.AddRange(New Object() {"1 - ENTRADA", "2 - SAIDA", "3 - NÃO MOVIMENTAR ESTOQUE", "4 - TRANSFERÊNCIA"})
        Me.cmb_Estoque.Location = New System.Drawing.Point(368, 83)
        Me.cmb_Estoque.Name = "cmb_Estoque"
        Me.cmb_Estoque.Size = New System.Drawing.Size(212, 21)
        Me.cmb_Estoque.TabIndex = 12
        '
        'txt_TipoDoc
        '
        Me.txt_TipoDoc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_TipoDoc.Location = New System.Drawing.Point(369, 131)
        Me.txt_TipoDoc.Name = "txt_TipoDoc"
        Me.txt_TipoDoc.Size = New System.Drawing.Size(60, 21)
        Me.txt_TipoDoc.TabIndex = 4
        Me.txt_TipoDoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(253, 135)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(99, 13)
        Me.Label12.TabIndex = 105
        Me.Label12.Text = "Tipo Documento"
        '
        'btn_TipoDoc
        '
        Me.btn_TipoDoc.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_TipoDoc.Location = New System.Drawing.Point(429, 130)
        Me.btn_TipoDoc.Name = "btn_TipoDoc"
        Me.btn_TipoDoc.Size = New System.Drawing.Size(25, 23)
        Me.btn_TipoDoc.TabIndex = 6
        Me.btn_TipoDoc.TabStop = False
        Me.btn_TipoDoc.Text = "..."
        Me.btn_TipoDoc.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_TipoDoc.UseVisualStyleBackColor = True
        '
        'lbl_TipoDoc
        '
        Me.lbl_TipoDoc.AutoSize = True
        Me.lbl_TipoDoc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TipoDoc.Location = New System.Drawing.Point(457, 135)
        Me.lbl_TipoDoc.Name = "lbl_TipoDoc"
        Me.lbl_TipoDoc.Size = New System.Drawing.Size(123, 13)
        Me.lbl_TipoDoc.TabIndex = 102
        Me.lbl_TipoDoc.Text = "TIPO DE DOCUMENTO"
        '
        'cmb_Geracao_NF
        '
        Me.cmb_Geracao_NF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Geracao_NF.FormattingEnabled = True
        Me.cmb_Geracao_NF.Items.AddRange(New Object() {"1 - OUTRAS NOTAS", "2 - NOTAS DE VENDA", "3 - NÃO GERAR NOTA"})
        Me.cmb_Geracao_NF.Location = New System.Drawing.Point(369, 275)
        Me.cmb_Geracao_NF.Name = "cmb_Geracao_NF"
        Me.cmb_Geracao_NF.Size = New System.Drawing.Size(132, 21)
        Me.cmb_Geracao_NF.TabIndex = 13
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(235, 279)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(117, 13)
        Me.Label10.TabIndex = 107
        Me.Label10.Text = "Geração Nota Fiscal"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(244, 351)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(108, 13)
        Me.Label14.TabIndex = 109
        Me.Label14.Text = "Usa Tabela Impureza"
        '
        'cmb_Tabela_Impureza
        '
        Me.cmb_Tabela_Impureza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Tabela_Impureza.FormattingEnabled = True
        Me.cmb_Tabela_Impureza.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_Tabela_Impureza.Location = New System.Drawing.Point(369, 347)
        Me.cmb_Tabela_Impureza.Name = "cmb_Tabela_Impureza"
        Me.cmb_Tabela_Impureza.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Tabela_Impureza.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(248, 375)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 13)
        Me.Label3.TabIndex = 111
        Me.Label3.Text = "Usa Tabela Umidade"
        '
        'cmb_Tabela_Umidade
        '
        Me.cmb_Tabela_Umidade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Tabela_Umidade.FormattingEnabled = True
        Me.cmb_Tabela_Umidade.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_Tabela_Umidade.Location = New System.Drawing.Point(369, 371)
        Me.cmb_Tabela_Umidade.Name = "cmb_Tabela_Umidade"
        Me.cmb_Tabela_Umidade.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Tabela_Umidade.TabIndex = 17
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(230, 231)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(122, 13)
        Me.Label15.TabIndex = 113
        Me.Label15.Text = "Operação Relatórios"
        '
        'txt_Operacao_Relatorios
        '
        Me.txt_Operacao_Relatorios.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Operacao_Relatorios.Location = New System.Drawing.Point(369, 227)
        Me.txt_Operacao_Relatorios.Name = "txt_Operacao_Relatorios"
        Me.txt_Operacao_Relatorios.Size = New System.Drawing.Size(556, 21)
        Me.txt_Operacao_Relatorios.TabIndex = 8
        '
        'stb_Usuarios
        '
        Me.stb_Usuarios.Dock = System.Windows.Forms.DockStyle.Top
        Me.stb_Usuarios.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ed_DtCadastro, Me.lbl_DtCadastro, Me.ed_Usuario_Cadastro, Me.lbl_Usuario, Me.ed_DtAtualizacao, Me.lbl_DtAtualizacao, Me.ed_Usuario_Atualizou, Me.lbl_UsuarioAt})
        Me.stb_Usuarios.Location = New System.Drawing.Point(0, 25)
        Me.stb_Usuarios.Name = "stb_Usuarios"
        Me.stb_Usuarios.Size = New System.Drawing.Size(932, 22)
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
        'btn_Serie_Padrao_NF
        '
        Me.btn_Serie_Padrao_NF.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Serie_Padrao_NF.Location = New System.Drawing.Point(429, 250)
        Me.btn_Serie_Padrao_NF.Name = "btn_Serie_Padrao_NF"
        Me.btn_Serie_Padrao_NF.Size = New System.Drawing.Size(25, 23)
        Me.btn_Serie_Padrao_NF.TabIndex = 10
        Me.btn_Serie_Padrao_NF.TabStop = False
        Me.btn_Serie_Padrao_NF.Text = "..."
        Me.btn_Serie_Padrao_NF.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Serie_Padrao_NF.UseVisualStyleBackColor = True
        '
        'lbl_Serie_Padrao_NF
        '
        Me.lbl_Serie_Padrao_NF.AutoSize = True
        Me.lbl_Serie_Padrao_NF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Serie_Padrao_NF.Location = New System.Drawing.Point(457, 255)
        Me.lbl_Serie_Padrao_NF.Name = "lbl_Serie_Padrao_NF"
        Me.lbl_Serie_Padrao_NF.Size = New System.Drawing.Size(105, 13)
        Me.lbl_Serie_Padrao_NF.TabIndex = 11
        Me.lbl_Serie_Padrao_NF.Text = "SERIE PADRAO NF"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(211, 255)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(141, 13)
        Me.Label4.TabIndex = 279
        Me.Label4.Text = "Série Padrão Gerar NF/NF-e"
        '
        'txt_Serie_Padrao_NF
        '
        Me.txt_Serie_Padrao_NF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Serie_Padrao_NF.Location = New System.Drawing.Point(369, 251)
        Me.txt_Serie_Padrao_NF.MaxLength = 9
        Me.txt_Serie_Padrao_NF.Name = "txt_Serie_Padrao_NF"
        Me.txt_Serie_Padrao_NF.Size = New System.Drawing.Size(60, 21)
        Me.txt_Serie_Padrao_NF.TabIndex = 9
        Me.txt_Serie_Padrao_NF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(157, 399)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(195, 13)
        Me.Label5.TabIndex = 281
        Me.Label5.Text = "Permitir Quantidade de Entrada Zerada"
        '
        'cmb_Permitir_Qtde_Entrada_Zero
        '
        Me.cmb_Permitir_Qtde_Entrada_Zero.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Permitir_Qtde_Entrada_Zero.FormattingEnabled = True
        Me.cmb_Permitir_Qtde_Entrada_Zero.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_Permitir_Qtde_Entrada_Zero.Location = New System.Drawing.Point(369, 395)
        Me.cmb_Permitir_Qtde_Entrada_Zero.Name = "cmb_Permitir_Qtde_Entrada_Zero"
        Me.cmb_Permitir_Qtde_Entrada_Zero.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Permitir_Qtde_Entrada_Zero.TabIndex = 18
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(191, 423)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(161, 13)
        Me.Label8.TabIndex = 283
        Me.Label8.Text = "Obrigatório Informar Dados NFP"
        '
        'cmb_NFP
        '
        Me.cmb_NFP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_NFP.FormattingEnabled = True
        Me.cmb_NFP.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_NFP.Location = New System.Drawing.Point(369, 419)
        Me.cmb_NFP.Name = "cmb_NFP"
        Me.cmb_NFP.Size = New System.Drawing.Size(60, 21)
        Me.cmb_NFP.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(134, 447)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(218, 13)
        Me.Label9.TabIndex = 285
        Me.Label9.Text = "Calcular Valor Unitário de Acordo com Índice"
        '
        'cmb_Calcula_Vl_Indice
        '
        Me.cmb_Calcula_Vl_Indice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Calcula_Vl_Indice.FormattingEnabled = True
        Me.cmb_Calcula_Vl_Indice.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_Calcula_Vl_Indice.Location = New System.Drawing.Point(369, 443)
        Me.cmb_Calcula_Vl_Indice.Name = "cmb_Calcula_Vl_Indice"
        Me.cmb_Calcula_Vl_Indice.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Calcula_Vl_Indice.TabIndex = 20
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(5, 471)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(347, 13)
        Me.Label16.TabIndex = 287
        Me.Label16.Text = "Solicita Autorização P/ Cliente Levar Quantidade Superior a do Estoque"
        '
        'cmb_Permite_Qtde_Superior_do_Estoque
        '
        Me.cmb_Permite_Qtde_Superior_do_Estoque.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Permite_Qtde_Superior_do_Estoque.FormattingEnabled = True
        Me.cmb_Permite_Qtde_Superior_do_Estoque.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_Permite_Qtde_Superior_do_Estoque.Location = New System.Drawing.Point(369, 467)
        Me.cmb_Permite_Qtde_Superior_do_Estoque.Name = "cmb_Permite_Qtde_Superior_do_Estoque"
        Me.cmb_Permite_Qtde_Superior_do_Estoque.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Permite_Qtde_Superior_do_Estoque.TabIndex = 21
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(238, 495)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(114, 13)
        Me.Label17.TabIndex = 289
        Me.Label17.Text = "Controle de Contratos"
        '
        'cmb_Controla_Contrato
        '
        Me.cmb_Controla_Contrato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Controla_Contrato.FormattingEnabled = True
        Me.cmb_Controla_Contrato.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_Controla_Contrato.Location = New System.Drawing.Point(369, 491)
        Me.cmb_Controla_Contrato.Name = "cmb_Controla_Contrato"
        Me.cmb_Controla_Contrato.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Controla_Contrato.TabIndex = 22
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(264, 519)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(88, 13)
        Me.Label18.TabIndex = 291
        Me.Label18.Text = "Ticket Devolução"
        '
        'cmb_Ticket_Devolucao
        '
        Me.cmb_Ticket_Devolucao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Ticket_Devolucao.FormattingEnabled = True
        Me.cmb_Ticket_Devolucao.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_Ticket_Devolucao.Location = New System.Drawing.Point(369, 515)
        Me.cmb_Ticket_Devolucao.Name = "cmb_Ticket_Devolucao"
        Me.cmb_Ticket_Devolucao.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Ticket_Devolucao.TabIndex = 23
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(176, 543)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(176, 13)
        Me.Label19.TabIndex = 293
        Me.Label19.Text = "Método Para Calcular os Descontos"
        '
        'cmb_Metodo_Calcular_Descontos
        '
        Me.cmb_Metodo_Calcular_Descontos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Metodo_Calcular_Descontos.FormattingEnabled = True
        Me.cmb_Metodo_Calcular_Descontos.Items.AddRange(New Object() {"0 - Padrão", "1 - Peso Total", "2 - Padrão/Secagem", "3 - Tabela Descontos"})
        Me.cmb_Metodo_Calcular_Descontos.Location = New System.Drawing.Point(369, 539)
        Me.cmb_Metodo_Calcular_Descontos.Name = "cmb_Metodo_Calcular_Descontos"
        Me.cmb_Metodo_Calcular_Descontos.Size = New System.Drawing.Size(132, 21)
        Me.cmb_Metodo_Calcular_Descontos.TabIndex = 24
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(195, 566)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(157, 13)
        Me.Label20.TabIndex = 295
        Me.Label20.Text = "Obriga informações de Reporte"
        '
        'cmb_Obriga_Info_Reporte
        '
        Me.cmb_Obriga_Info_Reporte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Obriga_Info_Reporte.FormattingEnabled = True
        Me.cmb_Obriga_Info_Reporte.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_Obriga_Info_Reporte.Location = New System.Drawing.Point(369, 563)
        Me.cmb_Obriga_Info_Reporte.Name = "cmb_Obriga_Info_Reporte"
        Me.cmb_Obriga_Info_Reporte.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Obriga_Info_Reporte.TabIndex = 25
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(284, 590)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(68, 13)
        Me.Label21.TabIndex = 297
        Me.Label21.Text = "Obriga Safra"
        '
        'cmb_Obriga_Safra
        '
        Me.cmb_Obriga_Safra.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Obriga_Safra.FormattingEnabled = True
        Me.cmb_Obriga_Safra.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmb_Obriga_Safra.Location = New System.Drawing.Point(369, 587)
        Me.cmb_Obriga_Safra.Name = "cmb_Obriga_Safra"
        Me.cmb_Obriga_Safra.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Obriga_Safra.TabIndex = 26
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(206, 613)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(146, 13)
        Me.Label22.TabIndex = 298
        Me.Label22.Text = "Permite Alterar Valor Unitário"
        '
        'cmb_Permite_Alterar_Valor_Unitario
        '
        Me.cmb_Permite_Alterar_Valor_Unitario.AutoCompleteCustomSource.AddRange(New String() {"Sim", "Não"})
        Me.cmb_Permite_Alterar_Valor_Unitario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Permite_Alterar_Valor_Unitario.FormattingEnabled = True
        Me.cmb_Permite_Alterar_Valor_Unitario.Items.AddRange(New Object() {"Sim", "Não"})
        Me.cmb_Permite_Alterar_Valor_Unitario.Location = New System.Drawing.Point(369, 611)
        Me.cmb_Permite_Alterar_Valor_Unitario.Name = "cmb_Permite_Alterar_Valor_Unitario"
        Me.cmb_Permite_Alterar_Valor_Unitario.Size = New System.Drawing.Size(60, 21)
        Me.cmb_Permite_Alterar_Valor_Unitario.TabIndex = 27
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(271, 686)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(81, 13)
        Me.Label23.TabIndex = 300
        Me.Label23.Text = "Tabela Contábil"
        '
        'txtTabelaContabil
        '
        Me.txtTabelaContabil.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTabelaContabil.Location = New System.Drawing.Point(369, 683)
        Me.txtTabelaContabil.Name = "txtTabelaContabil"
        Me.txtTabelaContabil.Size = New System.Drawing.Size(60, 21)
        Me.txtTabelaContabil.TabIndex = 299
        Me.txtTabelaContabil.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnTabelaContabil
        '
        Me.btnTabelaContabil.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTabelaContabil.Location = New System.Drawing.Point(429, 682)
        Me.btnTabelaContabil.Name = "btnTabelaContabil"
        Me.btnTabelaContabil.Size = New System.Drawing.Size(25, 23)
        Me.btnTabelaContabil.TabIndex = 301
        Me.btnTabelaContabil.Text = "..."
        Me.btnTabelaContabil.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTabelaContabil.UseVisualStyleBackColor = True
        '
        'lblTabelaContabil
        '
        Me.lblTabelaContabil.AutoSize = True
        Me.lblTabelaContabil.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTabelaContabil.Location = New System.Drawing.Point(457, 686)
        Me.lblTabelaContabil.Name = "lblTabelaContabil"
        Me.lblTabelaContabil.Size = New System.Drawing.Size(94, 13)
        Me.lblTabelaContabil.TabIndex = 302
        Me.lblTabelaContabil.Text = "Tabela Contábil"
        '
        'txtTipoDocumentoSaida
        '
        Me.txtTipoDocumentoSaida.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTipoDocumentoSaida.Location = New System.Drawing.Point(369, 155)
        Me.txtTipoDocumentoSaida.Name = "txtTipoDocumentoSaida"
        Me.txtTipoDocumentoSaida.Size = New System.Drawing.Size(60, 21)
        Me.txtTipoDocumentoSaida.TabIndex = 5
        Me.txtTipoDocumentoSaida.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(220, 159)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(133, 13)
        Me.Label24.TabIndex = 306
        Me.Label24.Text = "Tipo Documento Saída"
        '
        'btnTipoDocumentoSaida
        '
        Me.btnTipoDocumentoSaida.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTipoDocumentoSaida.Location = New System.Drawing.Point(429, 154)
        Me.btnTipoDocumentoSaida.Name = "btnTipoDocumentoSaida"
        Me.btnTipoDocumentoSaida.Size = New System.Drawing.Size(25, 23)
        Me.btnTipoDocumentoSaida.TabIndex = 304
        Me.btnTipoDocumentoSaida.TabStop = False
        Me.btnTipoDocumentoSaida.Text = "..."
        Me.btnTipoDocumentoSaida.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTipoDocumentoSaida.UseVisualStyleBackColor = True
        '
        'lblTipoDocumentoSaida
        '
        Me.lblTipoDocumentoSaida.AutoSize = True
        Me.lblTipoDocumentoSaida.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoDocumentoSaida.Location = New System.Drawing.Point(457, 159)
        Me.lblTipoDocumentoSaida.Name = "lblTipoDocumentoSaida"
        Me.lblTipoDocumentoSaida.Size = New System.Drawing.Size(162, 13)
        Me.lblTipoDocumentoSaida.TabIndex = 305
        Me.lblTipoDocumentoSaida.Text = "TIPO DE DOCUMENTO SAÍDA"
        '
        'lblCarteira
        '
        Me.lblCarteira.AutoSize = True
        Me.lblCarteira.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCarteira.Location = New System.Drawing.Point(457, 709)
        Me.lblCarteira.Name = "lblCarteira"
        Me.lblCarteira.Size = New System.Drawing.Size(53, 13)
        Me.lblCarteira.TabIndex = 306
        Me.lblCarteira.Text = "Carteira"
        '
        'btnCarteira
        '
        Me.btnCarteira.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCarteira.Location = New System.Drawing.Point(429, 705)
        Me.btnCarteira.Name = "btnCarteira"
        Me.btnCarteira.Size = New System.Drawing.Size(25, 23)
        Me.btnCarteira.TabIndex = 305
        Me.btnCarteira.Text = "..."
        Me.btnCarteira.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCarteira.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(306, 709)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 304
        Me.Label25.Text = "Carteira"
        '
        'txtCarteira
        '
        Me.txtCarteira.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCarteira.Location = New System.Drawing.Point(369, 706)
        Me.txtCarteira.Name = "txtCarteira"
        Me.txtCarteira.Size = New System.Drawing.Size(60, 21)
        Me.txtCarteira.TabIndex = 28
        Me.txtCarteira.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFormaPagamento
        '
        Me.lblFormaPagamento.AutoSize = True
        Me.lblFormaPagamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormaPagamento.Location = New System.Drawing.Point(457, 732)
        Me.lblFormaPagamento.Name = "lblFormaPagamento"
        Me.lblFormaPagamento.Size = New System.Drawing.Size(128, 13)
        Me.lblFormaPagamento.TabIndex = 310
        Me.lblFormaPagamento.Text = "Forma de Pagamento"
        '
        'btnFormaPagamento
        '
        Me.btnFormaPagamento.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFormaPagamento.Location = New System.Drawing.Point(429, 728)
        Me.btnFormaPagamento.Name = "btnFormaPagamento"
        Me.btnFormaPagamento.Size = New System.Drawing.Size(25, 23)
        Me.btnFormaPagamento.TabIndex = 309
        Me.btnFormaPagamento.Text = "..."
        Me.btnFormaPagamento.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFormaPagamento.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(258, 732)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(94, 13)
        Me.Label26.TabIndex = 308
        Me.Label26.Text = "Forma Pagamento"
        '
        'txtFormaPagamento
        '
        Me.txtFormaPagamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormaPagamento.Location = New System.Drawing.Point(369, 729)
        Me.txtFormaPagamento.Name = "txtFormaPagamento"
        Me.txtFormaPagamento.Size = New System.Drawing.Size(60, 21)
        Me.txtFormaPagamento.TabIndex = 29
        Me.txtFormaPagamento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTipoDocumentoEntrada
        '
        Me.txtTipoDocumentoEntrada.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTipoDocumentoEntrada.Location = New System.Drawing.Point(369, 179)
        Me.txtTipoDocumentoEntrada.Name = "txtTipoDocumentoEntrada"
        Me.txtTipoDocumentoEntrada.Size = New System.Drawing.Size(60, 21)
        Me.txtTipoDocumentoEntrada.TabIndex = 6
        Me.txtTipoDocumentoEntrada.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(208, 183)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(146, 13)
        Me.Label27.TabIndex = 314
        Me.Label27.Text = "Tipo Documento Entrada"
        '
        'btnTipoDocumentoEntrada
        '
        Me.btnTipoDocumentoEntrada.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTipoDocumentoEntrada.Location = New System.Drawing.Point(429, 178)
        Me.btnTipoDocumentoEntrada.Name = "btnTipoDocumentoEntrada"
        Me.btnTipoDocumentoEntrada.Size = New System.Drawing.Size(25, 23)
        Me.btnTipoDocumentoEntrada.TabIndex = 312
        Me.btnTipoDocumentoEntrada.TabStop = False
        Me.btnTipoDocumentoEntrada.Text = "..."
        Me.btnTipoDocumentoEntrada.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTipoDocumentoEntrada.UseVisualStyleBackColor = True
        '
        'lblTipoDocumentoEntrada
        '
        Me.lblTipoDocumentoEntrada.AutoSize = True
        Me.lblTipoDocumentoEntrada.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoDocumentoEntrada.Location = New System.Drawing.Point(457, 183)
        Me.lblTipoDocumentoEntrada.Name = "lblTipoDocumentoEntrada"
        Me.lblTipoDocumentoEntrada.Size = New System.Drawing.Size(178, 13)
        Me.lblTipoDocumentoEntrada.TabIndex = 313
        Me.lblTipoDocumentoEntrada.Text = "TIPO DE DOCUMENTO ENTRADA"
        '
        'cmbTipoOperacao
        '
        Me.cmbTipoOperacao.AutoCompleteCustomSource.AddRange(New String() {"Sim", "Não"})
        Me.cmbTipoOperacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoOperacao.FormattingEnabled = True
        Me.cmbTipoOperacao.Items.AddRange(New Object() {"Nenhum", "Depósito", "Devolução"})
        Me.cmbTipoOperacao.Location = New System.Drawing.Point(369, 635)
        Me.cmbTipoOperacao.Name = "cmbTipoOperacao"
        Me.cmbTipoOperacao.Size = New System.Drawing.Size(85, 21)
        Me.cmbTipoOperacao.TabIndex = 315
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(260, 637)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(92, 13)
        Me.Label28.TabIndex = 316
        Me.Label28.Text = "Tipo de Operação"
        '
        'cmbSugestaoValor
        '
        Me.cmbSugestaoValor.AutoCompleteCustomSource.AddRange(New String() {"Sim", "Não"})
        Me.cmbSugestaoValor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSugestaoValor.FormattingEnabled = True
        Me.cmbSugestaoValor.Items.AddRange(New Object() {"Nenhum", "Valor de Venda", "Valor Reposição"})
        Me.cmbSugestaoValor.Location = New System.Drawing.Point(369, 659)
        Me.cmbSugestaoValor.Name = "cmbSugestaoValor"
        Me.cmbSugestaoValor.Size = New System.Drawing.Size(132, 21)
        Me.cmbSugestaoValor.TabIndex = 317
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(233, 662)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(119, 13)
        Me.Label29.TabIndex = 318
        Me.Label29.Text = "Sugestão Valor Unitário"
        '
        'frm_Cereais_Operacoes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(932, 776)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.cmbSugestaoValor)
        Me.Controls.Add(Me.cmbTipoOperacao)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.txtTipoDocumentoEntrada)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.btnTipoDocumentoEntrada)
        Me.Controls.Add(Me.lblTipoDocumentoEntrada)
        Me.Controls.Add(Me.txtTipoDocumentoSaida)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.btnTipoDocumentoSaida)
        Me.Controls.Add(Me.lblTipoDocumentoSaida)
        Me.Controls.Add(Me.lblFormaPagamento)
        Me.Controls.Add(Me.btnFormaPagamento)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.txtFormaPagamento)
        Me.Controls.Add(Me.lblCarteira)
        Me.Controls.Add(Me.btnCarteira)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txtCarteira)
        Me.Controls.Add(Me.lblTabelaContabil)
        Me.Controls.Add(Me.btnTabelaContabil)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.txtTabelaContabil)
        Me.Controls.Add(Me.cmb_Permite_Alterar_Valor_Unitario)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.cmb_Obriga_Safra)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.cmb_Obriga_Info_Reporte)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.cmb_Metodo_Calcular_Descontos)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.cmb_Ticket_Devolucao)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cmb_Controla_Contrato)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cmb_Permite_Qtde_Superior_do_Estoque)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmb_Calcula_Vl_Indice)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmb_NFP)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmb_Permitir_Qtde_Entrada_Zero)
        Me.Controls.Add(Me.btn_Serie_Padrao_NF)
        Me.Controls.Add(Me.lbl_Serie_Padrao_NF)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_Serie_Padrao_NF)
        Me.Controls.Add(Me.stb_Usuarios)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txt_Operacao_Relatorios)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmb_Tabela_Umidade)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmb_Tabela_Impureza)
        Me.Controls.Add(Me.cmb_Geracao_NF)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txt_TipoDoc)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.btn_TipoDoc)
        Me.Controls.Add(Me.lbl_TipoDoc)
        Me.Controls.Add(Me.cmb_Estoque)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cmb_Royaltie)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmb_Funrural)
        Me.Controls.Add(Me.lbl_CME)
        Me.Controls.Add(Me.btn_CME)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txt_CME)
        Me.Controls.Add(Me.lbl_Cod)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_Operacao)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.bar_Menu)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "frm_Cereais_Operacoes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Operações"
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        Me.stb_Usuarios.ResumeLayout(False)
        Me.stb_Usuarios.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
