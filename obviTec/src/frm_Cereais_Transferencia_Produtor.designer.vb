Partial Class frm_Cereais_Transferencia_Produtor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Cereais_Transferencia_Produtor))
        Me.bar_Menu = New System.Windows.Forms.ToolStrip()
        Me.btn_Novo = New System.Windows.Forms.ToolStripButton()
        Me.btn_Editar = New System.Windows.Forms.ToolStripButton()
        Me.btn_Excluir = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Pesquisar = New System.Windows.Forms.ToolStripButton()
        Me.btn_Imprimir = New System.Windows.Forms.ToolStripButton()
        Me.btnGerarNota = New System.Windows.Forms.ToolStripButton()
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
        Me.txt_Observacoes = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_Cod = New System.Windows.Forms.Label()
        Me.lbl_Empresa = New System.Windows.Forms.Label()
        Me.btn_Empresa = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_Empresa = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_Nr_Peso = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_Al_Desconto = New System.Windows.Forms.TextBox()
        Me.lbl_Filial = New System.Windows.Forms.Label()
        Me.Btn_Filial = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txt_Filial = New System.Windows.Forms.TextBox()
        Me.lbl_Operacao = New System.Windows.Forms.Label()
        Me.Btn_Operacao = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txt_Operacao = New System.Windows.Forms.TextBox()
        Me.lbl_Produto = New System.Windows.Forms.Label()
        Me.Btn_Produto = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txt_Produto = New System.Windows.Forms.TextBox()
        Me.lbl_Produtor_Saida = New System.Windows.Forms.Label()
        Me.Btn_Produtor_Saida = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txt_Produtor_Saida = New System.Windows.Forms.TextBox()
        Me.lbl_Produtor_Entrada = New System.Windows.Forms.Label()
        Me.Btn_Produtor_Entrada = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txt_Produtor_Entrada = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_Vl_Desconto = New System.Windows.Forms.TextBox()
        Me.txt_DtLancamento = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txt_Safra = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btn_Safra = New System.Windows.Forms.Button()
        Me.lbl_Safra = New System.Windows.Forms.Label()
        Me.stb_Usuarios = New System.Windows.Forms.StatusStrip()
        Me.ed_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_Usuario_Cadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_Usuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_Usuario_Atualizou = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_UsuarioAt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblNotaSaida = New System.Windows.Forms.Label()
        Me.lblNotaEntrada = New System.Windows.Forms.Label()
        Me.lblUnidadeProdutivaSaida = New System.Windows.Forms.Label()
        Me.btnUnidadeProdutivaSaida = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtUnidadeProdutivaSaida = New System.Windows.Forms.TextBox()
        Me.lblUnidadeProdutivaEntrada = New System.Windows.Forms.Label()
        Me.btnUnidadeProdutivaEntrada = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtUnidadeProdutivaEntrada = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtValorUnitario = New System.Windows.Forms.TextBox()
        Me.txtVariedade = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnVariedade = New System.Windows.Forms.Button()
        Me.lblVariedade = New System.Windows.Forms.Label()
        Me.txtRendimentoFinal = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.ed_RendimentoResultado = New System.Windows.Forms.TextBox()
        Me.txtRendimentoInicial = New System.Windows.Forms.TextBox()
        Me.cmb_Soja_Monsanto = New System.Windows.Forms.ComboBox()
        Me.LabelSojaMonsano = New System.Windows.Forms.Label()
        Me.cmb_Resultado_Teste = New System.Windows.Forms.ComboBox()
        Me.LabelResultadoTeste = New System.Windows.Forms.Label()
        Me.txt_Cod_Outro_Recebedor = New System.Windows.Forms.TextBox()
        Me.btn_Entidade_Monsanto = New System.Windows.Forms.Button()
        Me.LabelOutroRecebedor = New System.Windows.Forms.Label()
        Me.lblOutroRecebedor = New System.Windows.Forms.Label()
        Me.bar_Menu.SuspendLayout()
        Me.stb_Usuarios.SuspendLayout()
        Me.SuspendLayout()
        '
        'bar_Menu
        '
        Me.bar_Menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Novo, Me.btn_Editar, Me.btn_Excluir, Me.separador1, Me.btn_Pesquisar, Me.btn_Imprimir, Me.btnGerarNota, Me.separador2, Me.btn_Salvar, Me.btn_Cancelar, Me.separador3, Me.btn_Ajuda, Me.btn_Informacao, Me.btn_Historico_Alteracoes, Me.separador4, Me.btn_Sair})
        Me.bar_Menu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.bar_Menu.Location = New System.Drawing.Point(0, 0)
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.bar_Menu.Size = New System.Drawing.Size(692, 25)
        Me.bar_Menu.TabIndex = 3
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
        'btnGerarNota
        '
        Me.btnGerarNota.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnGerarNota.Image = CType(resources.GetObject("btnGerarNota.Image"), System.Drawing.Image)
        Me.btnGerarNota.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGerarNota.Name = "btnGerarNota"
        Me.btnGerarNota.Size = New System.Drawing.Size(23, 22)
        Me.btnGerarNota.Text = "Gerar Nota"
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
        Me.Label1.Location = New System.Drawing.Point(115, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Código"
        '
        'txt_Observacoes
        '
        Me.txt_Observacoes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Observacoes.Location = New System.Drawing.Point(177, 466)
        Me.txt_Observacoes.Multiline = True
        Me.txt_Observacoes.Name = "txt_Observacoes"
        Me.txt_Observacoes.Size = New System.Drawing.Size(470, 100)
        Me.txt_Observacoes.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(92, 466)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Observações"
        '
        'lbl_Cod
        '
        Me.lbl_Cod.AutoSize = True
        Me.lbl_Cod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cod.Location = New System.Drawing.Point(177, 61)
        Me.lbl_Cod.Name = "lbl_Cod"
        Me.lbl_Cod.Size = New System.Drawing.Size(42, 13)
        Me.lbl_Cod.TabIndex = 7
        Me.lbl_Cod.Text = "00000"
        '
        'lbl_Empresa
        '
        Me.lbl_Empresa.AutoSize = True
        Me.lbl_Empresa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Empresa.Location = New System.Drawing.Point(266, 85)
        Me.lbl_Empresa.Name = "lbl_Empresa"
        Me.lbl_Empresa.Size = New System.Drawing.Size(59, 13)
        Me.lbl_Empresa.TabIndex = 38
        Me.lbl_Empresa.Text = "EMPRESA"
        '
        'btn_Empresa
        '
        Me.btn_Empresa.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Empresa.Location = New System.Drawing.Point(237, 80)
        Me.btn_Empresa.Name = "btn_Empresa"
        Me.btn_Empresa.Size = New System.Drawing.Size(25, 23)
        Me.btn_Empresa.TabIndex = 1
        Me.btn_Empresa.TabStop = False
        Me.btn_Empresa.Text = "..."
        Me.btn_Empresa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Empresa.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(104, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Empresa"
        '
        'txt_Empresa
        '
        Me.txt_Empresa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Empresa.Location = New System.Drawing.Point(177, 81)
        Me.txt_Empresa.Name = "txt_Empresa"
        Me.txt_Empresa.Size = New System.Drawing.Size(60, 21)
        Me.txt_Empresa.TabIndex = 0
        Me.txt_Empresa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(126, 349)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Peso"
        '
        'txt_Nr_Peso
        '
        Me.txt_Nr_Peso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Nr_Peso.Location = New System.Drawing.Point(177, 345)
        Me.txt_Nr_Peso.Name = "txt_Nr_Peso"
        Me.txt_Nr_Peso.Size = New System.Drawing.Size(86, 21)
        Me.txt_Nr_Peso.TabIndex = 13
        Me.txt_Nr_Peso.Text = "0"
        Me.txt_Nr_Peso.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(58, 423)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 13)
        Me.Label7.TabIndex = 60
        Me.Label7.Text = "% Desconto Serviço"
        '
        'txt_Al_Desconto
        '
        Me.txt_Al_Desconto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Al_Desconto.Location = New System.Drawing.Point(177, 419)
        Me.txt_Al_Desconto.MaxLength = 7
        Me.txt_Al_Desconto.Name = "txt_Al_Desconto"
        Me.txt_Al_Desconto.Size = New System.Drawing.Size(86, 21)
        Me.txt_Al_Desconto.TabIndex = 16
        Me.txt_Al_Desconto.Text = "0,00"
        Me.txt_Al_Desconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_Filial
        '
        Me.lbl_Filial.AutoSize = True
        Me.lbl_Filial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Filial.Location = New System.Drawing.Point(266, 109)
        Me.lbl_Filial.Name = "lbl_Filial"
        Me.lbl_Filial.Size = New System.Drawing.Size(43, 13)
        Me.lbl_Filial.TabIndex = 64
        Me.lbl_Filial.Text = "FILIAL"
        '
        'Btn_Filial
        '
        Me.Btn_Filial.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Filial.Location = New System.Drawing.Point(237, 104)
        Me.Btn_Filial.Name = "Btn_Filial"
        Me.Btn_Filial.Size = New System.Drawing.Size(25, 23)
        Me.Btn_Filial.TabIndex = 3
        Me.Btn_Filial.TabStop = False
        Me.Btn_Filial.Text = "..."
        Me.Btn_Filial.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_Filial.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(128, 109)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 13)
        Me.Label11.TabIndex = 63
        Me.Label11.Text = "Filial"
        '
        'txt_Filial
        '
        Me.txt_Filial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Filial.Location = New System.Drawing.Point(177, 105)
        Me.txt_Filial.Name = "txt_Filial"
        Me.txt_Filial.Size = New System.Drawing.Size(60, 21)
        Me.txt_Filial.TabIndex = 2
        Me.txt_Filial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Operacao
        '
        Me.lbl_Operacao.AutoSize = True
        Me.lbl_Operacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Operacao.Location = New System.Drawing.Point(266, 157)
        Me.lbl_Operacao.Name = "lbl_Operacao"
        Me.lbl_Operacao.Size = New System.Drawing.Size(67, 13)
        Me.lbl_Operacao.TabIndex = 68
        Me.lbl_Operacao.Text = "OPERAÇÃO"
        '
        'Btn_Operacao
        '
        Me.Btn_Operacao.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Operacao.Location = New System.Drawing.Point(237, 152)
        Me.Btn_Operacao.Name = "Btn_Operacao"
        Me.Btn_Operacao.Size = New System.Drawing.Size(25, 23)
        Me.Btn_Operacao.TabIndex = 6
        Me.Btn_Operacao.TabStop = False
        Me.Btn_Operacao.Text = "..."
        Me.Btn_Operacao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_Operacao.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(99, 157)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 13)
        Me.Label13.TabIndex = 67
        Me.Label13.Text = "Operação"
        '
        'txt_Operacao
        '
        Me.txt_Operacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Operacao.Location = New System.Drawing.Point(177, 153)
        Me.txt_Operacao.Name = "txt_Operacao"
        Me.txt_Operacao.Size = New System.Drawing.Size(60, 21)
        Me.txt_Operacao.TabIndex = 5
        Me.txt_Operacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Produto
        '
        Me.lbl_Produto.AutoSize = True
        Me.lbl_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Produto.Location = New System.Drawing.Point(266, 181)
        Me.lbl_Produto.Name = "lbl_Produto"
        Me.lbl_Produto.Size = New System.Drawing.Size(61, 13)
        Me.lbl_Produto.TabIndex = 72
        Me.lbl_Produto.Text = "PRODUTO"
        '
        'Btn_Produto
        '
        Me.Btn_Produto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Produto.Location = New System.Drawing.Point(237, 176)
        Me.Btn_Produto.Name = "Btn_Produto"
        Me.Btn_Produto.Size = New System.Drawing.Size(25, 23)
        Me.Btn_Produto.TabIndex = 8
        Me.Btn_Produto.TabStop = False
        Me.Btn_Produto.Text = "..."
        Me.Btn_Produto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_Produto.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(108, 181)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(52, 13)
        Me.Label15.TabIndex = 71
        Me.Label15.Text = "Produto"
        '
        'txt_Produto
        '
        Me.txt_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Produto.Location = New System.Drawing.Point(177, 177)
        Me.txt_Produto.Name = "txt_Produto"
        Me.txt_Produto.Size = New System.Drawing.Size(60, 21)
        Me.txt_Produto.TabIndex = 7
        Me.txt_Produto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Produtor_Saida
        '
        Me.lbl_Produtor_Saida.AutoSize = True
        Me.lbl_Produtor_Saida.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Produtor_Saida.Location = New System.Drawing.Point(266, 253)
        Me.lbl_Produtor_Saida.Name = "lbl_Produtor_Saida"
        Me.lbl_Produtor_Saida.Size = New System.Drawing.Size(108, 13)
        Me.lbl_Produtor_Saida.TabIndex = 76
        Me.lbl_Produtor_Saida.Text = "PRODUTOR SAIDA"
        '
        'Btn_Produtor_Saida
        '
        Me.Btn_Produtor_Saida.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Produtor_Saida.Location = New System.Drawing.Point(237, 248)
        Me.Btn_Produtor_Saida.Name = "Btn_Produtor_Saida"
        Me.Btn_Produtor_Saida.Size = New System.Drawing.Size(25, 23)
        Me.Btn_Produtor_Saida.TabIndex = 10
        Me.Btn_Produtor_Saida.TabStop = False
        Me.Btn_Produtor_Saida.Text = "..."
        Me.Btn_Produtor_Saida.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_Produtor_Saida.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(69, 253)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(91, 13)
        Me.Label17.TabIndex = 75
        Me.Label17.Text = "Produtor Saída"
        '
        'txt_Produtor_Saida
        '
        Me.txt_Produtor_Saida.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Produtor_Saida.Location = New System.Drawing.Point(177, 249)
        Me.txt_Produtor_Saida.Name = "txt_Produtor_Saida"
        Me.txt_Produtor_Saida.Size = New System.Drawing.Size(60, 21)
        Me.txt_Produtor_Saida.TabIndex = 9
        Me.txt_Produtor_Saida.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Produtor_Entrada
        '
        Me.lbl_Produtor_Entrada.AutoSize = True
        Me.lbl_Produtor_Entrada.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Produtor_Entrada.Location = New System.Drawing.Point(266, 301)
        Me.lbl_Produtor_Entrada.Name = "lbl_Produtor_Entrada"
        Me.lbl_Produtor_Entrada.Size = New System.Drawing.Size(124, 13)
        Me.lbl_Produtor_Entrada.TabIndex = 80
        Me.lbl_Produtor_Entrada.Text = "PRODUTOR ENTRADA"
        '
        'Btn_Produtor_Entrada
        '
        Me.Btn_Produtor_Entrada.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Produtor_Entrada.Location = New System.Drawing.Point(237, 296)
        Me.Btn_Produtor_Entrada.Name = "Btn_Produtor_Entrada"
        Me.Btn_Produtor_Entrada.Size = New System.Drawing.Size(25, 23)
        Me.Btn_Produtor_Entrada.TabIndex = 12
        Me.Btn_Produtor_Entrada.TabStop = False
        Me.Btn_Produtor_Entrada.Text = "..."
        Me.Btn_Produtor_Entrada.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Btn_Produtor_Entrada.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(56, 301)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(104, 13)
        Me.Label19.TabIndex = 79
        Me.Label19.Text = "Produtor Entrada"
        '
        'txt_Produtor_Entrada
        '
        Me.txt_Produtor_Entrada.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Produtor_Entrada.Location = New System.Drawing.Point(177, 297)
        Me.txt_Produtor_Entrada.Name = "txt_Produtor_Entrada"
        Me.txt_Produtor_Entrada.Size = New System.Drawing.Size(60, 21)
        Me.txt_Produtor_Entrada.TabIndex = 11
        Me.txt_Produtor_Entrada.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(45, 446)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(117, 13)
        Me.Label10.TabIndex = 82
        Me.Label10.Text = "Valor Desconto Serviço"
        '
        'txt_Vl_Desconto
        '
        Me.txt_Vl_Desconto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Vl_Desconto.Location = New System.Drawing.Point(177, 442)
        Me.txt_Vl_Desconto.Name = "txt_Vl_Desconto"
        Me.txt_Vl_Desconto.Size = New System.Drawing.Size(86, 21)
        Me.txt_Vl_Desconto.TabIndex = 17
        Me.txt_Vl_Desconto.Text = "0,00"
        Me.txt_Vl_Desconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_DtLancamento
        '
        Me.txt_DtLancamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DtLancamento.Location = New System.Drawing.Point(177, 129)
        Me.txt_DtLancamento.Name = "txt_DtLancamento"
        Me.txt_DtLancamento.Size = New System.Drawing.Size(86, 21)
        Me.txt_DtLancamento.TabIndex = 4
        Me.txt_DtLancamento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(53, 133)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(107, 13)
        Me.Label23.TabIndex = 153
        Me.Label23.Text = "Data Lançamento"
        '
        'txt_Safra
        '
        Me.txt_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Safra.Location = New System.Drawing.Point(177, 394)
        Me.txt_Safra.MaxLength = 9
        Me.txt_Safra.Name = "txt_Safra"
        Me.txt_Safra.Size = New System.Drawing.Size(60, 21)
        Me.txt_Safra.TabIndex = 14
        Me.txt_Safra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(128, 397)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(33, 13)
        Me.Label14.TabIndex = 156
        Me.Label14.Text = "Safra"
        '
        'btn_Safra
        '
        Me.btn_Safra.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Safra.Location = New System.Drawing.Point(237, 393)
        Me.btn_Safra.Name = "btn_Safra"
        Me.btn_Safra.Size = New System.Drawing.Size(25, 23)
        Me.btn_Safra.TabIndex = 15
        Me.btn_Safra.TabStop = False
        Me.btn_Safra.Text = "..."
        Me.btn_Safra.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Safra.UseVisualStyleBackColor = True
        '
        'lbl_Safra
        '
        Me.lbl_Safra.AutoSize = True
        Me.lbl_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Safra.Location = New System.Drawing.Point(266, 397)
        Me.lbl_Safra.Name = "lbl_Safra"
        Me.lbl_Safra.Size = New System.Drawing.Size(44, 13)
        Me.lbl_Safra.TabIndex = 157
        Me.lbl_Safra.Text = "SAFRA"
        '
        'stb_Usuarios
        '
        Me.stb_Usuarios.Dock = System.Windows.Forms.DockStyle.Top
        Me.stb_Usuarios.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stb_Usuarios.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ed_DtCadastro, Me.lbl_DtCadastro, Me.ed_Usuario_Cadastro, Me.lbl_Usuario, Me.ed_DtAtualizacao, Me.lbl_DtAtualizacao, Me.ed_Usuario_Atualizou, Me.lbl_UsuarioAt})
        Me.stb_Usuarios.Location = New System.Drawing.Point(0, 25)
        Me.stb_Usuarios.Name = "stb_Usuarios"
        Me.stb_Usuarios.Size = New System.Drawing.Size(692, 22)
        Me.stb_Usuarios.TabIndex = 218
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
        Me.lbl_UsuarioAt.Size = New System.Drawing.Size(106, 13)
        Me.lbl_UsuarioAt.Text = "Usuário Atualizou"
        '
        'lblNotaSaida
        '
        Me.lblNotaSaida.AutoSize = True
        Me.lblNotaSaida.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotaSaida.Location = New System.Drawing.Point(564, 61)
        Me.lblNotaSaida.Name = "lblNotaSaida"
        Me.lblNotaSaida.Size = New System.Drawing.Size(67, 13)
        Me.lblNotaSaida.TabIndex = 219
        Me.lblNotaSaida.Text = "Nota Saída"
        '
        'lblNotaEntrada
        '
        Me.lblNotaEntrada.AutoSize = True
        Me.lblNotaEntrada.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotaEntrada.Location = New System.Drawing.Point(551, 80)
        Me.lblNotaEntrada.Name = "lblNotaEntrada"
        Me.lblNotaEntrada.Size = New System.Drawing.Size(80, 13)
        Me.lblNotaEntrada.TabIndex = 220
        Me.lblNotaEntrada.Text = "Nota Entrada"
        '
        'lblUnidadeProdutivaSaida
        '
        Me.lblUnidadeProdutivaSaida.AutoSize = True
        Me.lblUnidadeProdutivaSaida.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnidadeProdutivaSaida.Location = New System.Drawing.Point(266, 277)
        Me.lblUnidadeProdutivaSaida.Name = "lblUnidadeProdutivaSaida"
        Me.lblUnidadeProdutivaSaida.Size = New System.Drawing.Size(165, 13)
        Me.lblUnidadeProdutivaSaida.TabIndex = 224
        Me.lblUnidadeProdutivaSaida.Text = "UNIDADE PRODUTIVA SAIDA"
        '
        'btnUnidadeProdutivaSaida
        '
        Me.btnUnidadeProdutivaSaida.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnidadeProdutivaSaida.Location = New System.Drawing.Point(237, 272)
        Me.btnUnidadeProdutivaSaida.Name = "btnUnidadeProdutivaSaida"
        Me.btnUnidadeProdutivaSaida.Size = New System.Drawing.Size(25, 23)
        Me.btnUnidadeProdutivaSaida.TabIndex = 222
        Me.btnUnidadeProdutivaSaida.TabStop = False
        Me.btnUnidadeProdutivaSaida.Text = "..."
        Me.btnUnidadeProdutivaSaida.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUnidadeProdutivaSaida.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(36, 277)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 13)
        Me.Label5.TabIndex = 223
        Me.Label5.Text = "Unidade Produtiva Saída"
        '
        'txtUnidadeProdutivaSaida
        '
        Me.txtUnidadeProdutivaSaida.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnidadeProdutivaSaida.Location = New System.Drawing.Point(177, 273)
        Me.txtUnidadeProdutivaSaida.Name = "txtUnidadeProdutivaSaida"
        Me.txtUnidadeProdutivaSaida.Size = New System.Drawing.Size(60, 21)
        Me.txtUnidadeProdutivaSaida.TabIndex = 221
        Me.txtUnidadeProdutivaSaida.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblUnidadeProdutivaEntrada
        '
        Me.lblUnidadeProdutivaEntrada.AutoSize = True
        Me.lblUnidadeProdutivaEntrada.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnidadeProdutivaEntrada.Location = New System.Drawing.Point(266, 325)
        Me.lblUnidadeProdutivaEntrada.Name = "lblUnidadeProdutivaEntrada"
        Me.lblUnidadeProdutivaEntrada.Size = New System.Drawing.Size(181, 13)
        Me.lblUnidadeProdutivaEntrada.TabIndex = 228
        Me.lblUnidadeProdutivaEntrada.Text = "UNIDADE PRODUTIVA ENTRADA"
        '
        'btnUnidadeProdutivaEntrada
        '
        Me.btnUnidadeProdutivaEntrada.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnidadeProdutivaEntrada.Location = New System.Drawing.Point(237, 320)
        Me.btnUnidadeProdutivaEntrada.Name = "btnUnidadeProdutivaEntrada"
        Me.btnUnidadeProdutivaEntrada.Size = New System.Drawing.Size(25, 23)
        Me.btnUnidadeProdutivaEntrada.TabIndex = 226
        Me.btnUnidadeProdutivaEntrada.TabStop = False
        Me.btnUnidadeProdutivaEntrada.Text = "..."
        Me.btnUnidadeProdutivaEntrada.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUnidadeProdutivaEntrada.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(24, 325)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 13)
        Me.Label8.TabIndex = 227
        Me.Label8.Text = "Unidade Produtiva Entrada"
        '
        'txtUnidadeProdutivaEntrada
        '
        Me.txtUnidadeProdutivaEntrada.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnidadeProdutivaEntrada.Location = New System.Drawing.Point(177, 321)
        Me.txtUnidadeProdutivaEntrada.Name = "txtUnidadeProdutivaEntrada"
        Me.txtUnidadeProdutivaEntrada.Size = New System.Drawing.Size(60, 21)
        Me.txtUnidadeProdutivaEntrada.TabIndex = 225
        Me.txtUnidadeProdutivaEntrada.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(76, 373)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 230
        Me.Label4.Text = "Valor Unitário"
        '
        'txtValorUnitario
        '
        Me.txtValorUnitario.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorUnitario.Location = New System.Drawing.Point(177, 370)
        Me.txtValorUnitario.MaxLength = 7
        Me.txtValorUnitario.Name = "txtValorUnitario"
        Me.txtValorUnitario.Size = New System.Drawing.Size(86, 21)
        Me.txtValorUnitario.TabIndex = 229
        Me.txtValorUnitario.Text = "0,00"
        Me.txtValorUnitario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVariedade
        '
        Me.txtVariedade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVariedade.Location = New System.Drawing.Point(177, 201)
        Me.txtVariedade.Name = "txtVariedade"
        Me.txtVariedade.Size = New System.Drawing.Size(60, 21)
        Me.txtVariedade.TabIndex = 7
        Me.txtVariedade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(105, 206)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 71
        Me.Label9.Text = "Variedade"
        '
        'btnVariedade
        '
        Me.btnVariedade.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVariedade.Location = New System.Drawing.Point(237, 200)
        Me.btnVariedade.Name = "btnVariedade"
        Me.btnVariedade.Size = New System.Drawing.Size(25, 23)
        Me.btnVariedade.TabIndex = 8
        Me.btnVariedade.TabStop = False
        Me.btnVariedade.Text = "..."
        Me.btnVariedade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnVariedade.UseVisualStyleBackColor = True
        '
        'lblVariedade
        '
        Me.lblVariedade.AutoSize = True
        Me.lblVariedade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVariedade.Location = New System.Drawing.Point(268, 206)
        Me.lblVariedade.Name = "lblVariedade"
        Me.lblVariedade.Size = New System.Drawing.Size(64, 13)
        Me.lblVariedade.TabIndex = 72
        Me.lblVariedade.Text = "Variedade"
        '
        'txtRendimentoFinal
        '
        Me.txtRendimentoFinal.AcceptsTab = True
        Me.txtRendimentoFinal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRendimentoFinal.Location = New System.Drawing.Point(282, 225)
        Me.txtRendimentoFinal.MaxLength = 9
        Me.txtRendimentoFinal.Name = "txtRendimentoFinal"
        Me.txtRendimentoFinal.Size = New System.Drawing.Size(60, 21)
        Me.txtRendimentoFinal.TabIndex = 232
        Me.txtRendimentoFinal.Tag = "tagRendimento"
        Me.txtRendimentoFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(255, 230)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(13, 13)
        Me.Label69.TabIndex = 235
        Me.Label69.Tag = "tagRendimento"
        Me.Label69.Text = "X"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(93, 228)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(64, 13)
        Me.Label72.TabIndex = 236
        Me.Label72.Tag = "tagRendimento"
        Me.Label72.Text = "Rendimento"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(360, 228)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(64, 13)
        Me.Label67.TabIndex = 234
        Me.Label67.Tag = "tagRendimento"
        Me.Label67.Text = "Rendimento"
        '
        'ed_RendimentoResultado
        '
        Me.ed_RendimentoResultado.AcceptsTab = True
        Me.ed_RendimentoResultado.Enabled = False
        Me.ed_RendimentoResultado.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ed_RendimentoResultado.Location = New System.Drawing.Point(430, 225)
        Me.ed_RendimentoResultado.MaxLength = 9
        Me.ed_RendimentoResultado.Name = "ed_RendimentoResultado"
        Me.ed_RendimentoResultado.Size = New System.Drawing.Size(85, 21)
        Me.ed_RendimentoResultado.TabIndex = 233
        Me.ed_RendimentoResultado.Tag = "tagRendimento"
        Me.ed_RendimentoResultado.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRendimentoInicial
        '
        Me.txtRendimentoInicial.AcceptsTab = True
        Me.txtRendimentoInicial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRendimentoInicial.Location = New System.Drawing.Point(177, 225)
        Me.txtRendimentoInicial.MaxLength = 9
        Me.txtRendimentoInicial.Name = "txtRendimentoInicial"
        Me.txtRendimentoInicial.Size = New System.Drawing.Size(60, 21)
        Me.txtRendimentoInicial.TabIndex = 231
        Me.txtRendimentoInicial.Tag = "tagRendimento"
        Me.txtRendimentoInicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmb_Soja_Monsanto
        '
        Me.cmb_Soja_Monsanto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_Soja_Monsanto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Soja_Monsanto.FormattingEnabled = True
        Me.cmb_Soja_Monsanto.Items.AddRange(New Object() {"Nenhum", "Declarado", "Teste"})
        Me.cmb_Soja_Monsanto.Location = New System.Drawing.Point(177, 570)
        Me.cmb_Soja_Monsanto.Name = "cmb_Soja_Monsanto"
        Me.cmb_Soja_Monsanto.Size = New System.Drawing.Size(121, 21)
        Me.cmb_Soja_Monsanto.TabIndex = 238
        Me.cmb_Soja_Monsanto.Tag = "tagSojaMonsanto"
        '
        'LabelSojaMonsano
        '
        Me.LabelSojaMonsano.AutoSize = True
        Me.LabelSojaMonsano.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.LabelSojaMonsano.Location = New System.Drawing.Point(83, 573)
        Me.LabelSojaMonsano.Name = "LabelSojaMonsano"
        Me.LabelSojaMonsano.Size = New System.Drawing.Size(78, 13)
        Me.LabelSojaMonsano.TabIndex = 237
        Me.LabelSojaMonsano.Text = "Soja Monsanto"
        '
        'cmb_Resultado_Teste
        '
        Me.cmb_Resultado_Teste.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_Resultado_Teste.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Resultado_Teste.FormattingEnabled = True
        Me.cmb_Resultado_Teste.Items.AddRange(New Object() {"Negativo", "Positivo", "Aguardando Análise", " "})
        Me.cmb_Resultado_Teste.Location = New System.Drawing.Point(177, 595)
        Me.cmb_Resultado_Teste.Name = "cmb_Resultado_Teste"
        Me.cmb_Resultado_Teste.Size = New System.Drawing.Size(121, 21)
        Me.cmb_Resultado_Teste.TabIndex = 240
        Me.cmb_Resultado_Teste.Tag = "tagResultadoTeste"
        '
        'LabelResultadoTeste
        '
        Me.LabelResultadoTeste.AutoSize = True
        Me.LabelResultadoTeste.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.LabelResultadoTeste.Location = New System.Drawing.Point(76, 598)
        Me.LabelResultadoTeste.Name = "LabelResultadoTeste"
        Me.LabelResultadoTeste.Size = New System.Drawing.Size(85, 13)
        Me.LabelResultadoTeste.TabIndex = 239
        Me.LabelResultadoTeste.Text = "Resultado Teste"
        '
        'txt_Cod_Outro_Recebedor
        '
        Me.txt_Cod_Outro_Recebedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Cod_Outro_Recebedor.Location = New System.Drawing.Point(177, 620)
        Me.txt_Cod_Outro_Recebedor.MaxLength = 999
        Me.txt_Cod_Outro_Recebedor.Name = "txt_Cod_Outro_Recebedor"
        Me.txt_Cod_Outro_Recebedor.Size = New System.Drawing.Size(60, 21)
        Me.txt_Cod_Outro_Recebedor.TabIndex = 253
        Me.txt_Cod_Outro_Recebedor.Tag = "tagOutroRecebedor"
        Me.txt_Cod_Outro_Recebedor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btn_Entidade_Monsanto
        '
        Me.btn_Entidade_Monsanto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Entidade_Monsanto.Location = New System.Drawing.Point(238, 619)
        Me.btn_Entidade_Monsanto.Name = "btn_Entidade_Monsanto"
        Me.btn_Entidade_Monsanto.Size = New System.Drawing.Size(25, 23)
        Me.btn_Entidade_Monsanto.TabIndex = 254
        Me.btn_Entidade_Monsanto.Tag = "tagOutroRecebedor"
        Me.btn_Entidade_Monsanto.Text = "..."
        Me.btn_Entidade_Monsanto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Entidade_Monsanto.UseVisualStyleBackColor = True
        '
        'LabelOutroRecebedor
        '
        Me.LabelOutroRecebedor.AutoSize = True
        Me.LabelOutroRecebedor.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.LabelOutroRecebedor.Location = New System.Drawing.Point(71, 623)
        Me.LabelOutroRecebedor.Name = "LabelOutroRecebedor"
        Me.LabelOutroRecebedor.Size = New System.Drawing.Size(90, 13)
        Me.LabelOutroRecebedor.TabIndex = 252
        Me.LabelOutroRecebedor.Text = "Outro Recebedor"
        '
        'lblOutroRecebedor
        '
        Me.lblOutroRecebedor.AutoSize = True
        Me.lblOutroRecebedor.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutroRecebedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutroRecebedor.Location = New System.Drawing.Point(268, 624)
        Me.lblOutroRecebedor.Name = "lblOutroRecebedor"
        Me.lblOutroRecebedor.Size = New System.Drawing.Size(113, 13)
        Me.lblOutroRecebedor.TabIndex = 255
        Me.lblOutroRecebedor.Text = "OUTRO RECEBEDOR"
        '
        'frm_Cereais_Transferencia_Produtor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(692, 649)
        Me.Controls.Add(Me.lblOutroRecebedor)
        Me.Controls.Add(Me.txt_Cod_Outro_Recebedor)
        Me.Controls.Add(Me.btn_Entidade_Monsanto)
        Me.Controls.Add(Me.LabelOutroRecebedor)
        Me.Controls.Add(Me.cmb_Resultado_Teste)
        Me.Controls.Add(Me.LabelResultadoTeste)
        Me.Controls.Add(Me.cmb_Soja_Monsanto)
        Me.Controls.Add(Me.LabelSojaMonsano)
        Me.Controls.Add(Me.txtRendimentoFinal)
        Me.Controls.Add(Me.Label69)
        Me.Controls.Add(Me.Label72)
        Me.Controls.Add(Me.Label67)
        Me.Controls.Add(Me.ed_RendimentoResultado)
        Me.Controls.Add(Me.txtRendimentoInicial)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtValorUnitario)
        Me.Controls.Add(Me.lblUnidadeProdutivaEntrada)
        Me.Controls.Add(Me.btnUnidadeProdutivaEntrada)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtUnidadeProdutivaEntrada)
        Me.Controls.Add(Me.lblUnidadeProdutivaSaida)
        Me.Controls.Add(Me.btnUnidadeProdutivaSaida)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtUnidadeProdutivaSaida)
        Me.Controls.Add(Me.lblNotaEntrada)
        Me.Controls.Add(Me.lblNotaSaida)
        Me.Controls.Add(Me.stb_Usuarios)
        Me.Controls.Add(Me.txt_Safra)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.btn_Safra)
        Me.Controls.Add(Me.lbl_Safra)
        Me.Controls.Add(Me.txt_DtLancamento)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txt_Vl_Desconto)
        Me.Controls.Add(Me.lbl_Produtor_Entrada)
        Me.Controls.Add(Me.Btn_Produtor_Entrada)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txt_Produtor_Entrada)
        Me.Controls.Add(Me.lbl_Produtor_Saida)
        Me.Controls.Add(Me.Btn_Produtor_Saida)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txt_Produtor_Saida)
        Me.Controls.Add(Me.lblVariedade)
        Me.Controls.Add(Me.btnVariedade)
        Me.Controls.Add(Me.lbl_Produto)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Btn_Produto)
        Me.Controls.Add(Me.txtVariedade)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txt_Produto)
        Me.Controls.Add(Me.lbl_Operacao)
        Me.Controls.Add(Me.Btn_Operacao)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txt_Operacao)
        Me.Controls.Add(Me.lbl_Filial)
        Me.Controls.Add(Me.Btn_Filial)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txt_Filial)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txt_Al_Desconto)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txt_Nr_Peso)
        Me.Controls.Add(Me.lbl_Empresa)
        Me.Controls.Add(Me.btn_Empresa)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txt_Empresa)
        Me.Controls.Add(Me.lbl_Cod)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_Observacoes)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.bar_Menu)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "frm_Cereais_Transferencia_Produtor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Transferência de Produtor"
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        Me.stb_Usuarios.ResumeLayout(False)
        Me.stb_Usuarios.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
