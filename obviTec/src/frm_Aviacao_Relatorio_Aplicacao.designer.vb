Partial Class frm_Aviacao_Relatorio_Aplicacao
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Aviacao_Relatorio_Aplicacao))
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
        Me.separador4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Sair = New System.Windows.Forms.ToolStripButton()
        Me.btn_Detalhamento = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_Cod = New System.Windows.Forms.Label()
        Me.txt_Desconto = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txt_Numero_Hectares = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txt_Hora_Final_Horimetro = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_Hora_Inicial_Horimetro = New System.Windows.Forms.TextBox()
        Me.txt_Pista_Uso = New System.Windows.Forms.TextBox()
        Me.ed_Status = New System.Windows.Forms.TextBox()
        Me.Label = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_Veiculante = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_Data_Lancamento = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txt_Obs = New System.Windows.Forms.TextBox()
        Me.txt_Numero_Quantidade_Hectares_Veiculante = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txt_Numero_Total_Horas = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txt_Valor_Total = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txt_Valor_Unitario = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txt_Valor_Desconto = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txt_Servico = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_Numero_Relatorio = New System.Windows.Forms.TextBox()
        Me.lbl_Status = New System.Windows.Forms.Label()
        Me.lbl_Servico = New System.Windows.Forms.Label()
        Me.lbl_Cliente = New System.Windows.Forms.Label()
        Me.btn_Cliente = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txt_Cliente = New System.Windows.Forms.TextBox()
        Me.lbl_Executor = New System.Windows.Forms.Label()
        Me.btn_Executor = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt_Executor = New System.Windows.Forms.TextBox()
        Me.lbl_Piloto = New System.Windows.Forms.Label()
        Me.btn_Piloto = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txt_Piloto = New System.Windows.Forms.TextBox()
        Me.lbl_Responsavel = New System.Windows.Forms.Label()
        Me.btn_Responsavel = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txt_Responsavel = New System.Windows.Forms.TextBox()
        Me.lbl_Cultura = New System.Windows.Forms.Label()
        Me.btn_Cultura = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txt_Cultura = New System.Windows.Forms.TextBox()
        Me.lbl_Aeronave = New System.Windows.Forms.Label()
        Me.btn_Aeronave = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txt_Aeronave = New System.Windows.Forms.TextBox()
        Me.lbl_Equipe = New System.Windows.Forms.Label()
        Me.btn_Equipe = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txt_Equipe = New System.Windows.Forms.TextBox()
        Me.lbl_Tipo_Servico = New System.Windows.Forms.Label()
        Me.btn_Tipo_Servico = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txt_Tipo_Servico = New System.Windows.Forms.TextBox()
        Me.txt_Produto = New System.Windows.Forms.TextBox()
        Me.lbl_Produto = New System.Windows.Forms.Label()
        Me.btn_Produto = New System.Windows.Forms.Button()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lbl_Safra = New System.Windows.Forms.Label()
        Me.btn_Safra = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txt_Safra = New System.Windows.Forms.TextBox()
        Me.ed_Filial = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.btn_Filial = New System.Windows.Forms.Button()
        Me.lbl_Filial = New System.Windows.Forms.Label()
        Me.btn_Servico = New System.Windows.Forms.Button()
        Me.stb_Usuarios = New System.Windows.Forms.StatusStrip()
        Me.ed_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_Usuario_Cadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_Usuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_Usuario_Atualizou = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_UsuarioAt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btn_Historico_Alteracoes = New System.Windows.Forms.ToolStripButton()
        Me.bar_Menu.SuspendLayout()
        Me.stb_Usuarios.SuspendLayout()
        Me.SuspendLayout()
        '
        'bar_Menu
        '
        Me.bar_Menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Novo, Me.btn_Editar, Me.btn_Excluir, Me.separador1, Me.btn_Pesquisar, Me.btn_Imprimir, Me.separador2, Me.btn_Salvar, Me.btn_Cancelar, Me.separador3, Me.btn_Ajuda, Me.btn_Informacao, Me.btn_Historico_Alteracoes, Me.separador4, Me.btn_Sair, Me.btn_Detalhamento})
        Me.bar_Menu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.bar_Menu.Location = New System.Drawing.Point(0, 0)
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.bar_Menu.Size = New System.Drawing.Size(760, 25)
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
        'btn_Detalhamento
        '
        Me.btn_Detalhamento.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Detalhamento.Image = CType(resources.GetObject("btn_Detalhamento.Image"), System.Drawing.Image)
        Me.btn_Detalhamento.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Detalhamento.Name = "btn_Detalhamento"
        Me.btn_Detalhamento.Size = New System.Drawing.Size(23, 22)
        Me.btn_Detalhamento.Text = "Itens de Voo"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(106, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Código"
        '
        'lbl_Cod
        '
        Me.lbl_Cod.AutoSize = True
        Me.lbl_Cod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cod.Location = New System.Drawing.Point(169, 65)
        Me.lbl_Cod.Name = "lbl_Cod"
        Me.lbl_Cod.Size = New System.Drawing.Size(42, 13)
        Me.lbl_Cod.TabIndex = 7
        Me.lbl_Cod.Text = "00000"
        '
        'txt_Desconto
        '
        Me.txt_Desconto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Desconto.Location = New System.Drawing.Point(169, 633)
        Me.txt_Desconto.Name = "txt_Desconto"
        Me.txt_Desconto.Size = New System.Drawing.Size(87, 21)
        Me.txt_Desconto.TabIndex = 48
        Me.txt_Desconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(91, 637)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(60, 13)
        Me.Label18.TabIndex = 84
        Me.Label18.Text = "Desconto"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 520)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(138, 13)
        Me.Label3.TabIndex = 92
        Me.Label3.Text = "Horas Inicial Horimetro"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(85, 424)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(66, 13)
        Me.Label14.TabIndex = 91
        Me.Label14.Text = "Pista de Uso"
        '
        'txt_Numero_Hectares
        '
        Me.txt_Numero_Hectares.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Numero_Hectares.Location = New System.Drawing.Point(169, 610)
        Me.txt_Numero_Hectares.Name = "txt_Numero_Hectares"
        Me.txt_Numero_Hectares.Size = New System.Drawing.Size(87, 21)
        Me.txt_Numero_Hectares.TabIndex = 47
        Me.txt_Numero_Hectares.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(29, 614)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(122, 13)
        Me.Label13.TabIndex = 90
        Me.Label13.Text = "Número de Hectares"
        '
        'txt_Hora_Final_Horimetro
        '
        Me.txt_Hora_Final_Horimetro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Hora_Final_Horimetro.Location = New System.Drawing.Point(169, 540)
        Me.txt_Hora_Final_Horimetro.Name = "txt_Hora_Final_Horimetro"
        Me.txt_Hora_Final_Horimetro.Size = New System.Drawing.Size(87, 21)
        Me.txt_Hora_Final_Horimetro.TabIndex = 44
        Me.txt_Hora_Final_Horimetro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(27, 544)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(124, 13)
        Me.Label10.TabIndex = 88
        Me.Label10.Text = "Hora Final Horimetro"
        '
        'txt_Hora_Inicial_Horimetro
        '
        Me.txt_Hora_Inicial_Horimetro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Hora_Inicial_Horimetro.Location = New System.Drawing.Point(169, 516)
        Me.txt_Hora_Inicial_Horimetro.Name = "txt_Hora_Inicial_Horimetro"
        Me.txt_Hora_Inicial_Horimetro.Size = New System.Drawing.Size(87, 21)
        Me.txt_Hora_Inicial_Horimetro.TabIndex = 43
        Me.txt_Hora_Inicial_Horimetro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Pista_Uso
        '
        Me.txt_Pista_Uso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Pista_Uso.Location = New System.Drawing.Point(169, 420)
        Me.txt_Pista_Uso.Name = "txt_Pista_Uso"
        Me.txt_Pista_Uso.Size = New System.Drawing.Size(387, 21)
        Me.txt_Pista_Uso.TabIndex = 39
        '
        'ed_Status
        '
        Me.ed_Status.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ed_Status.Location = New System.Drawing.Point(169, 108)
        Me.ed_Status.Name = "ed_Status"
        Me.ed_Status.Size = New System.Drawing.Size(61, 21)
        Me.ed_Status.TabIndex = 1
        Me.ed_Status.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label
        '
        Me.Label.AutoSize = True
        Me.Label.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label.Location = New System.Drawing.Point(66, 112)
        Me.Label.Name = "Label"
        Me.Label.Size = New System.Drawing.Size(85, 13)
        Me.Label.TabIndex = 82
        Me.Label.Text = "Código Status"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(95, 448)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 94
        Me.Label2.Text = "Veiculante"
        '
        'txt_Veiculante
        '
        Me.txt_Veiculante.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Veiculante.Location = New System.Drawing.Point(169, 444)
        Me.txt_Veiculante.Name = "txt_Veiculante"
        Me.txt_Veiculante.Size = New System.Drawing.Size(387, 21)
        Me.txt_Veiculante.TabIndex = 40
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(44, 472)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 13)
        Me.Label6.TabIndex = 96
        Me.Label6.Text = "Data Lançamento"
        '
        'txt_Data_Lancamento
        '
        Me.txt_Data_Lancamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Data_Lancamento.Location = New System.Drawing.Point(169, 468)
        Me.txt_Data_Lancamento.Name = "txt_Data_Lancamento"
        Me.txt_Data_Lancamento.Size = New System.Drawing.Size(87, 21)
        Me.txt_Data_Lancamento.TabIndex = 41
        Me.txt_Data_Lancamento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(86, 496)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 13)
        Me.Label15.TabIndex = 102
        Me.Label15.Text = "Observação"
        '
        'txt_Obs
        '
        Me.txt_Obs.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Obs.Location = New System.Drawing.Point(169, 492)
        Me.txt_Obs.Name = "txt_Obs"
        Me.txt_Obs.Size = New System.Drawing.Size(387, 21)
        Me.txt_Obs.TabIndex = 42
        '
        'txt_Numero_Quantidade_Hectares_Veiculante
        '
        Me.txt_Numero_Quantidade_Hectares_Veiculante.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Numero_Quantidade_Hectares_Veiculante.Location = New System.Drawing.Point(169, 563)
        Me.txt_Numero_Quantidade_Hectares_Veiculante.Name = "txt_Numero_Quantidade_Hectares_Veiculante"
        Me.txt_Numero_Quantidade_Hectares_Veiculante.Size = New System.Drawing.Size(87, 21)
        Me.txt_Numero_Quantidade_Hectares_Veiculante.TabIndex = 45
        Me.txt_Numero_Quantidade_Hectares_Veiculante.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(0, 567)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(151, 13)
        Me.Label16.TabIndex = 104
        Me.Label16.Text = "Nr. Quant. Hec. Veiculante"
        '
        'txt_Numero_Total_Horas
        '
        Me.txt_Numero_Total_Horas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Numero_Total_Horas.Location = New System.Drawing.Point(169, 587)
        Me.txt_Numero_Total_Horas.Name = "txt_Numero_Total_Horas"
        Me.txt_Numero_Total_Horas.Size = New System.Drawing.Size(87, 21)
        Me.txt_Numero_Total_Horas.TabIndex = 46
        Me.txt_Numero_Total_Horas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(44, 591)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(107, 13)
        Me.Label17.TabIndex = 106
        Me.Label17.Text = "Nr. Total de Horas"
        '
        'txt_Valor_Total
        '
        Me.txt_Valor_Total.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Valor_Total.Location = New System.Drawing.Point(169, 656)
        Me.txt_Valor_Total.Name = "txt_Valor_Total"
        Me.txt_Valor_Total.Size = New System.Drawing.Size(87, 21)
        Me.txt_Valor_Total.TabIndex = 49
        Me.txt_Valor_Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(83, 660)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(68, 13)
        Me.Label19.TabIndex = 108
        Me.Label19.Text = "Valor Total"
        '
        'txt_Valor_Unitario
        '
        Me.txt_Valor_Unitario.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Valor_Unitario.Location = New System.Drawing.Point(169, 680)
        Me.txt_Valor_Unitario.Name = "txt_Valor_Unitario"
        Me.txt_Valor_Unitario.Size = New System.Drawing.Size(87, 21)
        Me.txt_Valor_Unitario.TabIndex = 50
        Me.txt_Valor_Unitario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(67, 684)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(84, 13)
        Me.Label20.TabIndex = 110
        Me.Label20.Text = "Valor Unitário"
        '
        'txt_Valor_Desconto
        '
        Me.txt_Valor_Desconto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Valor_Desconto.Location = New System.Drawing.Point(169, 704)
        Me.txt_Valor_Desconto.Name = "txt_Valor_Desconto"
        Me.txt_Valor_Desconto.Size = New System.Drawing.Size(87, 21)
        Me.txt_Valor_Desconto.TabIndex = 51
        Me.txt_Valor_Desconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(42, 708)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(109, 13)
        Me.Label21.TabIndex = 112
        Me.Label21.Text = "Valor do Desconto"
        '
        'txt_Servico
        '
        Me.txt_Servico.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Servico.Location = New System.Drawing.Point(169, 132)
        Me.txt_Servico.Name = "txt_Servico"
        Me.txt_Servico.Size = New System.Drawing.Size(61, 21)
        Me.txt_Servico.TabIndex = 3
        Me.txt_Servico.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(61, 136)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(90, 13)
        Me.Label22.TabIndex = 114
        Me.Label22.Text = "Código Serviço"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(45, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(106, 13)
        Me.Label7.TabIndex = 118
        Me.Label7.Text = "Número Relatório"
        '
        'txt_Numero_Relatorio
        '
        Me.txt_Numero_Relatorio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Numero_Relatorio.Location = New System.Drawing.Point(169, 84)
        Me.txt_Numero_Relatorio.Name = "txt_Numero_Relatorio"
        Me.txt_Numero_Relatorio.Size = New System.Drawing.Size(60, 21)
        Me.txt_Numero_Relatorio.TabIndex = 0
        Me.txt_Numero_Relatorio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Status
        '
        Me.lbl_Status.AutoSize = True
        Me.lbl_Status.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Status.Location = New System.Drawing.Point(236, 112)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(51, 13)
        Me.lbl_Status.TabIndex = 2
        Me.lbl_Status.Text = "STATUS"
        '
        'lbl_Servico
        '
        Me.lbl_Servico.AutoSize = True
        Me.lbl_Servico.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Servico.Location = New System.Drawing.Point(263, 136)
        Me.lbl_Servico.Name = "lbl_Servico"
        Me.lbl_Servico.Size = New System.Drawing.Size(55, 13)
        Me.lbl_Servico.TabIndex = 5
        Me.lbl_Servico.Text = "SERVIÇO"
        '
        'lbl_Cliente
        '
        Me.lbl_Cliente.AutoSize = True
        Me.lbl_Cliente.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cliente.Location = New System.Drawing.Point(263, 232)
        Me.lbl_Cliente.Name = "lbl_Cliente"
        Me.lbl_Cliente.Size = New System.Drawing.Size(51, 13)
        Me.lbl_Cliente.TabIndex = 17
        Me.lbl_Cliente.Text = "CLIENTE"
        '
        'btn_Cliente
        '
        Me.btn_Cliente.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Cliente.Location = New System.Drawing.Point(231, 227)
        Me.btn_Cliente.Name = "btn_Cliente"
        Me.btn_Cliente.Size = New System.Drawing.Size(25, 23)
        Me.btn_Cliente.TabIndex = 16
        Me.btn_Cliente.Text = "..."
        Me.btn_Cliente.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Cliente.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(105, 232)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(46, 13)
        Me.Label23.TabIndex = 122
        Me.Label23.Text = "Cliente"
        '
        'txt_Cliente
        '
        Me.txt_Cliente.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Cliente.Location = New System.Drawing.Point(169, 228)
        Me.txt_Cliente.Name = "txt_Cliente"
        Me.txt_Cliente.Size = New System.Drawing.Size(61, 21)
        Me.txt_Cliente.TabIndex = 15
        Me.txt_Cliente.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Executor
        '
        Me.lbl_Executor.AutoSize = True
        Me.lbl_Executor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Executor.Location = New System.Drawing.Point(263, 184)
        Me.lbl_Executor.Name = "lbl_Executor"
        Me.lbl_Executor.Size = New System.Drawing.Size(64, 13)
        Me.lbl_Executor.TabIndex = 11
        Me.lbl_Executor.Text = "EXECUTOR"
        '
        'btn_Executor
        '
        Me.btn_Executor.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Executor.Location = New System.Drawing.Point(231, 179)
        Me.btn_Executor.Name = "btn_Executor"
        Me.btn_Executor.Size = New System.Drawing.Size(25, 23)
        Me.btn_Executor.TabIndex = 10
        Me.btn_Executor.Text = "..."
        Me.btn_Executor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Executor.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(94, 184)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 13)
        Me.Label12.TabIndex = 126
        Me.Label12.Text = "Executor"
        '
        'txt_Executor
        '
        Me.txt_Executor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Executor.Location = New System.Drawing.Point(169, 180)
        Me.txt_Executor.Name = "txt_Executor"
        Me.txt_Executor.Size = New System.Drawing.Size(61, 21)
        Me.txt_Executor.TabIndex = 9
        Me.txt_Executor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Piloto
        '
        Me.lbl_Piloto.AutoSize = True
        Me.lbl_Piloto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Piloto.Location = New System.Drawing.Point(263, 208)
        Me.lbl_Piloto.Name = "lbl_Piloto"
        Me.lbl_Piloto.Size = New System.Drawing.Size(48, 13)
        Me.lbl_Piloto.TabIndex = 14
        Me.lbl_Piloto.Text = "PILOTO"
        '
        'btn_Piloto
        '
        Me.btn_Piloto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Piloto.Location = New System.Drawing.Point(231, 203)
        Me.btn_Piloto.Name = "btn_Piloto"
        Me.btn_Piloto.Size = New System.Drawing.Size(25, 23)
        Me.btn_Piloto.TabIndex = 13
        Me.btn_Piloto.Text = "..."
        Me.btn_Piloto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Piloto.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(112, 208)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(39, 13)
        Me.Label25.TabIndex = 130
        Me.Label25.Text = "Piloto"
        '
        'txt_Piloto
        '
        Me.txt_Piloto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Piloto.Location = New System.Drawing.Point(169, 204)
        Me.txt_Piloto.Name = "txt_Piloto"
        Me.txt_Piloto.Size = New System.Drawing.Size(61, 21)
        Me.txt_Piloto.TabIndex = 12
        Me.txt_Piloto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Responsavel
        '
        Me.lbl_Responsavel.AutoSize = True
        Me.lbl_Responsavel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Responsavel.Location = New System.Drawing.Point(263, 256)
        Me.lbl_Responsavel.Name = "lbl_Responsavel"
        Me.lbl_Responsavel.Size = New System.Drawing.Size(84, 13)
        Me.lbl_Responsavel.TabIndex = 20
        Me.lbl_Responsavel.Text = "RESPONSAVEL"
        '
        'btn_Responsavel
        '
        Me.btn_Responsavel.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Responsavel.Location = New System.Drawing.Point(231, 251)
        Me.btn_Responsavel.Name = "btn_Responsavel"
        Me.btn_Responsavel.Size = New System.Drawing.Size(25, 23)
        Me.btn_Responsavel.TabIndex = 19
        Me.btn_Responsavel.Text = "..."
        Me.btn_Responsavel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Responsavel.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(72, 257)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(79, 13)
        Me.Label27.TabIndex = 134
        Me.Label27.Text = "Responsavel"
        '
        'txt_Responsavel
        '
        Me.txt_Responsavel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Responsavel.Location = New System.Drawing.Point(169, 252)
        Me.txt_Responsavel.Name = "txt_Responsavel"
        Me.txt_Responsavel.Size = New System.Drawing.Size(61, 21)
        Me.txt_Responsavel.TabIndex = 18
        Me.txt_Responsavel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Cultura
        '
        Me.lbl_Cultura.AutoSize = True
        Me.lbl_Cultura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cultura.Location = New System.Drawing.Point(263, 280)
        Me.lbl_Cultura.Name = "lbl_Cultura"
        Me.lbl_Cultura.Size = New System.Drawing.Size(59, 13)
        Me.lbl_Cultura.TabIndex = 23
        Me.lbl_Cultura.Text = "CULTURA"
        '
        'btn_Cultura
        '
        Me.btn_Cultura.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Cultura.Location = New System.Drawing.Point(231, 275)
        Me.btn_Cultura.Name = "btn_Cultura"
        Me.btn_Cultura.Size = New System.Drawing.Size(25, 23)
        Me.btn_Cultura.TabIndex = 22
        Me.btn_Cultura.Text = "..."
        Me.btn_Cultura.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Cultura.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(103, 280)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(48, 13)
        Me.Label24.TabIndex = 138
        Me.Label24.Text = "Cultura"
        '
        'txt_Cultura
        '
        Me.txt_Cultura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Cultura.Location = New System.Drawing.Point(169, 276)
        Me.txt_Cultura.Name = "txt_Cultura"
        Me.txt_Cultura.Size = New System.Drawing.Size(61, 21)
        Me.txt_Cultura.TabIndex = 21
        Me.txt_Cultura.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Aeronave
        '
        Me.lbl_Aeronave.AutoSize = True
        Me.lbl_Aeronave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Aeronave.Location = New System.Drawing.Point(263, 304)
        Me.lbl_Aeronave.Name = "lbl_Aeronave"
        Me.lbl_Aeronave.Size = New System.Drawing.Size(65, 13)
        Me.lbl_Aeronave.TabIndex = 26
        Me.lbl_Aeronave.Text = "AERONAVE"
        '
        'btn_Aeronave
        '
        Me.btn_Aeronave.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Aeronave.Location = New System.Drawing.Point(231, 299)
        Me.btn_Aeronave.Name = "btn_Aeronave"
        Me.btn_Aeronave.Size = New System.Drawing.Size(25, 23)
        Me.btn_Aeronave.TabIndex = 25
        Me.btn_Aeronave.Text = "..."
        Me.btn_Aeronave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Aeronave.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(89, 304)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(62, 13)
        Me.Label28.TabIndex = 146
        Me.Label28.Text = "Aeronave"
        '
        'txt_Aeronave
        '
        Me.txt_Aeronave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Aeronave.Location = New System.Drawing.Point(169, 300)
        Me.txt_Aeronave.Name = "txt_Aeronave"
        Me.txt_Aeronave.Size = New System.Drawing.Size(61, 21)
        Me.txt_Aeronave.TabIndex = 24
        Me.txt_Aeronave.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Equipe
        '
        Me.lbl_Equipe.AutoSize = True
        Me.lbl_Equipe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Equipe.Location = New System.Drawing.Point(263, 328)
        Me.lbl_Equipe.Name = "lbl_Equipe"
        Me.lbl_Equipe.Size = New System.Drawing.Size(47, 13)
        Me.lbl_Equipe.TabIndex = 29
        Me.lbl_Equipe.Text = "EQUIPE"
        '
        'btn_Equipe
        '
        Me.btn_Equipe.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Equipe.Location = New System.Drawing.Point(231, 323)
        Me.btn_Equipe.Name = "btn_Equipe"
        Me.btn_Equipe.Size = New System.Drawing.Size(25, 23)
        Me.btn_Equipe.TabIndex = 28
        Me.btn_Equipe.Text = "..."
        Me.btn_Equipe.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Equipe.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(112, 328)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(39, 13)
        Me.Label29.TabIndex = 150
        Me.Label29.Text = "Equipe"
        '
        'txt_Equipe
        '
        Me.txt_Equipe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Equipe.Location = New System.Drawing.Point(169, 324)
        Me.txt_Equipe.Name = "txt_Equipe"
        Me.txt_Equipe.Size = New System.Drawing.Size(61, 21)
        Me.txt_Equipe.TabIndex = 27
        Me.txt_Equipe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Tipo_Servico
        '
        Me.lbl_Tipo_Servico.AutoSize = True
        Me.lbl_Tipo_Servico.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Tipo_Servico.Location = New System.Drawing.Point(263, 352)
        Me.lbl_Tipo_Servico.Name = "lbl_Tipo_Servico"
        Me.lbl_Tipo_Servico.Size = New System.Drawing.Size(102, 13)
        Me.lbl_Tipo_Servico.TabIndex = 32
        Me.lbl_Tipo_Servico.Text = "TIPO DE SERVIÇO"
        '
        'btn_Tipo_Servico
        '
        Me.btn_Tipo_Servico.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Tipo_Servico.Location = New System.Drawing.Point(231, 347)
        Me.btn_Tipo_Servico.Name = "btn_Tipo_Servico"
        Me.btn_Tipo_Servico.Size = New System.Drawing.Size(25, 23)
        Me.btn_Tipo_Servico.TabIndex = 31
        Me.btn_Tipo_Servico.Text = "..."
        Me.btn_Tipo_Servico.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Tipo_Servico.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(58, 351)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(93, 13)
        Me.Label30.TabIndex = 154
        Me.Label30.Text = "Tipo de Serviço"
        '
        'txt_Tipo_Servico
        '
        Me.txt_Tipo_Servico.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tipo_Servico.Location = New System.Drawing.Point(169, 348)
        Me.txt_Tipo_Servico.Name = "txt_Tipo_Servico"
        Me.txt_Tipo_Servico.Size = New System.Drawing.Size(61, 21)
        Me.txt_Tipo_Servico.TabIndex = 30
        Me.txt_Tipo_Servico.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Produto
        '
        Me.txt_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Produto.Location = New System.Drawing.Point(169, 372)
        Me.txt_Produto.Name = "txt_Produto"
        Me.txt_Produto.Size = New System.Drawing.Size(60, 21)
        Me.txt_Produto.TabIndex = 33
        Me.txt_Produto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Produto
        '
        Me.lbl_Produto.AutoSize = True
        Me.lbl_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Produto.Location = New System.Drawing.Point(264, 376)
        Me.lbl_Produto.Name = "lbl_Produto"
        Me.lbl_Produto.Size = New System.Drawing.Size(61, 13)
        Me.lbl_Produto.TabIndex = 35
        Me.lbl_Produto.Text = "PRODUTO"
        '
        'btn_Produto
        '
        Me.btn_Produto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Produto.Location = New System.Drawing.Point(231, 371)
        Me.btn_Produto.Name = "btn_Produto"
        Me.btn_Produto.Size = New System.Drawing.Size(25, 23)
        Me.btn_Produto.TabIndex = 34
        Me.btn_Produto.TabStop = False
        Me.btn_Produto.Text = "..."
        Me.btn_Produto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Produto.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(99, 376)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(52, 13)
        Me.Label39.TabIndex = 179
        Me.Label39.Text = "Produto"
        '
        'lbl_Safra
        '
        Me.lbl_Safra.AutoSize = True
        Me.lbl_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Safra.Location = New System.Drawing.Point(263, 400)
        Me.lbl_Safra.Name = "lbl_Safra"
        Me.lbl_Safra.Size = New System.Drawing.Size(44, 13)
        Me.lbl_Safra.TabIndex = 38
        Me.lbl_Safra.Text = "SAFRA"
        '
        'btn_Safra
        '
        Me.btn_Safra.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Safra.Location = New System.Drawing.Point(231, 395)
        Me.btn_Safra.Name = "btn_Safra"
        Me.btn_Safra.Size = New System.Drawing.Size(25, 23)
        Me.btn_Safra.TabIndex = 37
        Me.btn_Safra.Text = "..."
        Me.btn_Safra.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Safra.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(114, 399)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(37, 13)
        Me.Label31.TabIndex = 184
        Me.Label31.Text = "Safra"
        '
        'txt_Safra
        '
        Me.txt_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Safra.Location = New System.Drawing.Point(169, 396)
        Me.txt_Safra.Name = "txt_Safra"
        Me.txt_Safra.Size = New System.Drawing.Size(61, 21)
        Me.txt_Safra.TabIndex = 36
        Me.txt_Safra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ed_Filial
        '
        Me.ed_Filial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ed_Filial.Location = New System.Drawing.Point(169, 156)
        Me.ed_Filial.Name = "ed_Filial"
        Me.ed_Filial.Size = New System.Drawing.Size(61, 21)
        Me.ed_Filial.TabIndex = 6
        Me.ed_Filial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(119, 160)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(32, 13)
        Me.Label26.TabIndex = 142
        Me.Label26.Text = "Filial"
        '
        'btn_Filial
        '
        Me.btn_Filial.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Filial.Location = New System.Drawing.Point(231, 155)
        Me.btn_Filial.Name = "btn_Filial"
        Me.btn_Filial.Size = New System.Drawing.Size(25, 23)
        Me.btn_Filial.TabIndex = 7
        Me.btn_Filial.Text = "..."
        Me.btn_Filial.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Filial.UseVisualStyleBackColor = True
        '
        'lbl_Filial
        '
        Me.lbl_Filial.AutoSize = True
        Me.lbl_Filial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Filial.Location = New System.Drawing.Point(263, 160)
        Me.lbl_Filial.Name = "lbl_Filial"
        Me.lbl_Filial.Size = New System.Drawing.Size(43, 13)
        Me.lbl_Filial.TabIndex = 8
        Me.lbl_Filial.Text = "FILIAL"
        '
        'btn_Servico
        '
        Me.btn_Servico.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Servico.Location = New System.Drawing.Point(231, 131)
        Me.btn_Servico.Name = "btn_Servico"
        Me.btn_Servico.Size = New System.Drawing.Size(25, 23)
        Me.btn_Servico.TabIndex = 4
        Me.btn_Servico.Text = "..."
        Me.btn_Servico.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Servico.UseVisualStyleBackColor = True
        '
        'stb_Usuarios
        '
        Me.stb_Usuarios.Dock = System.Windows.Forms.DockStyle.Top
        Me.stb_Usuarios.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ed_DtCadastro, Me.lbl_DtCadastro, Me.ed_Usuario_Cadastro, Me.lbl_Usuario, Me.ed_DtAtualizacao, Me.lbl_DtAtualizacao, Me.ed_Usuario_Atualizou, Me.lbl_UsuarioAt})
        Me.stb_Usuarios.Location = New System.Drawing.Point(0, 25)
        Me.stb_Usuarios.Name = "stb_Usuarios"
        Me.stb_Usuarios.Size = New System.Drawing.Size(760, 22)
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
        Me.lbl_UsuarioAt.Size = New System.Drawing.Size(106, 17)
        Me.lbl_UsuarioAt.Text = "Usuário Atualizou"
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
        'frm_Aviacao_Relatorio_Aplicacao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 731)
        Me.Controls.Add(Me.stb_Usuarios)
        Me.Controls.Add(Me.btn_Servico)
        Me.Controls.Add(Me.lbl_Safra)
        Me.Controls.Add(Me.btn_Safra)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.txt_Safra)
        Me.Controls.Add(Me.txt_Produto)
        Me.Controls.Add(Me.lbl_Produto)
        Me.Controls.Add(Me.btn_Produto)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.lbl_Tipo_Servico)
        Me.Controls.Add(Me.btn_Tipo_Servico)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.txt_Tipo_Servico)
        Me.Controls.Add(Me.lbl_Equipe)
        Me.Controls.Add(Me.btn_Equipe)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.txt_Equipe)
        Me.Controls.Add(Me.lbl_Aeronave)
        Me.Controls.Add(Me.btn_Aeronave)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.txt_Aeronave)
        Me.Controls.Add(Me.lbl_Filial)
        Me.Controls.Add(Me.btn_Filial)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.ed_Filial)
        Me.Controls.Add(Me.lbl_Cultura)
        Me.Controls.Add(Me.btn_Cultura)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.txt_Cultura)
        Me.Controls.Add(Me.lbl_Responsavel)
        Me.Controls.Add(Me.btn_Responsavel)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.txt_Responsavel)
        Me.Controls.Add(Me.lbl_Piloto)
        Me.Controls.Add(Me.btn_Piloto)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txt_Piloto)
        Me.Controls.Add(Me.lbl_Executor)
        Me.Controls.Add(Me.btn_Executor)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txt_Executor)
        Me.Controls.Add(Me.lbl_Cliente)
        Me.Controls.Add(Me.btn_Cliente)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.txt_Cliente)
        Me.Controls.Add(Me.lbl_Servico)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txt_Numero_Relatorio)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txt_Servico)
        Me.Controls.Add(Me.txt_Valor_Desconto)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txt_Valor_Unitario)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txt_Valor_Total)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txt_Numero_Total_Horas)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txt_Numero_Quantidade_Hectares_Veiculante)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txt_Obs)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txt_Data_Lancamento)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_Veiculante)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txt_Numero_Hectares)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txt_Desconto)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txt_Hora_Final_Horimetro)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txt_Hora_Inicial_Horimetro)
        Me.Controls.Add(Me.txt_Pista_Uso)
        Me.Controls.Add(Me.ed_Status)
        Me.Controls.Add(Me.Label)
        Me.Controls.Add(Me.lbl_Cod)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.bar_Menu)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "frm_Aviacao_Relatorio_Aplicacao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Digitação Relatório Aplicação Area"
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        Me.stb_Usuarios.ResumeLayout(False)
        Me.stb_Usuarios.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
