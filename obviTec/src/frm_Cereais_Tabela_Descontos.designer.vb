Partial Class frm_Cereais_Tabela_Descontos
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Cereais_Tabela_Descontos))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Me.btn_Copiar = New System.Windows.Forms.ToolStripButton()
        Me.lbl_Produto = New System.Windows.Forms.Label()
        Me.btn_Produto = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_Produto = New System.Windows.Forms.TextBox()
        Me.Nav_Bar = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.btn_Excluir_Grau = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.lbl_Filial = New System.Windows.Forms.Label()
        Me.btn_Filial = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_Filial = New System.Windows.Forms.TextBox()
        Me.Panel = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtTolerancia = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtGrau = New System.Windows.Forms.TextBox()
        Me.txtGrauFinal = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.lblDesconto = New System.Windows.Forms.Label()
        Me.btnVariedade = New System.Windows.Forms.Button()
        Me.txtVariedade = New System.Windows.Forms.TextBox()
        Me.btnDesconto = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblVariedade = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDesconto = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPerDesconto = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbUtilizaTabelaDescontos = New System.Windows.Forms.ComboBox()
        Me.stb_Usuarios = New System.Windows.Forms.StatusStrip()
        Me.ed_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_Usuario_Cadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_Usuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_Usuario_Atualizou = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_UsuarioAt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbl_Cod = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txt_Variedade = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btn_Variedade = New System.Windows.Forms.Button()
        Me.lbl_Variedade = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_Impureza = New System.Windows.Forms.TextBox()
        Me.txt_Grau = New System.Windows.Forms.TextBox()
        Me.txt_Secagem = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txt_Umidade = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.dgvTabelaDescontos = New System.Windows.Forms.DataGridView()
        Me.CD_TABELA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NR_GRAU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NR_PR_DESCONTO_UMIDADE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NR_PR_DESCONTO_IMPUREZA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NR_PR_DESCONTO_SECAGEM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CD_DESCONTO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DS_DESCONTO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VL_PERCENTUAL_DESCONTO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CD_VARIEDADE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NR_TOLERANCIA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NR_GRAU_FINAL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bar_Menu.SuspendLayout()
        CType(Me.Nav_Bar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Nav_Bar.SuspendLayout()
        Me.Panel.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.stb_Usuarios.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvTabelaDescontos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bar_Menu
        '
        Me.bar_Menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Novo, Me.btn_Editar, Me.btn_Excluir, Me.separador1, Me.btn_Pesquisar, Me.btn_Imprimir, Me.separador2, Me.btn_Salvar, Me.btn_Cancelar, Me.separador3, Me.btn_Ajuda, Me.btn_Informacao, Me.btn_Historico_Alteracoes, Me.separador4, Me.btn_Sair, Me.btn_Copiar})
        Me.bar_Menu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.bar_Menu.Location = New System.Drawing.Point(0, 0)
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.bar_Menu.Size = New System.Drawing.Size(1760, 25)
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
        Me.separador1.Visible = False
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
        'btn_Copiar
        '
        Me.btn_Copiar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Copiar.Image = CType(resources.GetObject("btn_Copiar.Image"), System.Drawing.Image)
        Me.btn_Copiar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Copiar.Name = "btn_Copiar"
        Me.btn_Copiar.Size = New System.Drawing.Size(23, 22)
        Me.btn_Copiar.ToolTipText = "Copiar Registro Atual"
        '
        'lbl_Produto
        '
        Me.lbl_Produto.AutoSize = True
        Me.lbl_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Produto.Location = New System.Drawing.Point(331, 56)
        Me.lbl_Produto.Name = "lbl_Produto"
        Me.lbl_Produto.Size = New System.Drawing.Size(61, 13)
        Me.lbl_Produto.TabIndex = 81
        Me.lbl_Produto.Text = "PRODUTO"
        '
        'btn_Produto
        '
        Me.btn_Produto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Produto.Location = New System.Drawing.Point(304, 51)
        Me.btn_Produto.Name = "btn_Produto"
        Me.btn_Produto.Size = New System.Drawing.Size(25, 23)
        Me.btn_Produto.TabIndex = 1
        Me.btn_Produto.Text = "..."
        Me.btn_Produto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Produto.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(174, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 80
        Me.Label3.Text = "Produto"
        '
        'txt_Produto
        '
        Me.txt_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Produto.Location = New System.Drawing.Point(244, 52)
        Me.txt_Produto.Name = "txt_Produto"
        Me.txt_Produto.Size = New System.Drawing.Size(60, 21)
        Me.txt_Produto.TabIndex = 0
        Me.txt_Produto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Nav_Bar
        '
        Me.Nav_Bar.AddNewItem = Nothing
        Me.Nav_Bar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Nav_Bar.CountItem = Me.BindingNavigatorCountItem
        Me.Nav_Bar.DeleteItem = Me.btn_Excluir_Grau
        Me.Nav_Bar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Nav_Bar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.btn_Excluir_Grau})
        Me.Nav_Bar.Location = New System.Drawing.Point(0, 591)
        Me.Nav_Bar.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.Nav_Bar.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.Nav_Bar.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.Nav_Bar.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.Nav_Bar.Name = "Nav_Bar"
        Me.Nav_Bar.PositionItem = Me.BindingNavigatorPositionItem
        Me.Nav_Bar.Size = New System.Drawing.Size(1760, 25)
        Me.Nav_Bar.TabIndex = 3
        Me.Nav_Bar.Text = "BindingNavigator1"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(35, 22)
        Me.BindingNavigatorCountItem.Text = "of {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Total de Registros Encontrados"
        '
        'btn_Excluir_Grau
        '
        Me.btn_Excluir_Grau.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Excluir_Grau.Image = CType(resources.GetObject("btn_Excluir_Grau.Image"), System.Drawing.Image)
        Me.btn_Excluir_Grau.Name = "btn_Excluir_Grau"
        Me.btn_Excluir_Grau.RightToLeftAutoMirrorImage = True
        Me.btn_Excluir_Grau.Size = New System.Drawing.Size(23, 22)
        Me.btn_Excluir_Grau.Text = "Excluir Grau Atual"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveFirstItem.Text = "Move first"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMovePreviousItem.Text = "Move previous"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = "Position"
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 21)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.BindingNavigatorPositionItem.ToolTipText = "Posição Atual"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveNextItem.Text = "Move next"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveLastItem.Text = "Move last"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'lbl_Filial
        '
        Me.lbl_Filial.AutoSize = True
        Me.lbl_Filial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Filial.Location = New System.Drawing.Point(333, 80)
        Me.lbl_Filial.Name = "lbl_Filial"
        Me.lbl_Filial.Size = New System.Drawing.Size(43, 13)
        Me.lbl_Filial.TabIndex = 87
        Me.lbl_Filial.Text = "FILIAL"
        '
        'btn_Filial
        '
        Me.btn_Filial.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Filial.Location = New System.Drawing.Point(304, 75)
        Me.btn_Filial.Name = "btn_Filial"
        Me.btn_Filial.Size = New System.Drawing.Size(25, 23)
        Me.btn_Filial.TabIndex = 3
        Me.btn_Filial.TabStop = False
        Me.btn_Filial.Text = "..."
        Me.btn_Filial.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Filial.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(194, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 86
        Me.Label2.Text = "Filial"
        '
        'txt_Filial
        '
        Me.txt_Filial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Filial.Location = New System.Drawing.Point(244, 76)
        Me.txt_Filial.Name = "txt_Filial"
        Me.txt_Filial.Size = New System.Drawing.Size(60, 21)
        Me.txt_Filial.TabIndex = 2
        Me.txt_Filial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel
        '
        Me.Panel.Controls.Add(Me.GroupBox2)
        Me.Panel.Controls.Add(Me.Label4)
        Me.Panel.Controls.Add(Me.cmbUtilizaTabelaDescontos)
        Me.Panel.Controls.Add(Me.stb_Usuarios)
        Me.Panel.Controls.Add(Me.Label6)
        Me.Panel.Controls.Add(Me.lbl_Cod)
        Me.Panel.Controls.Add(Me.GroupBox1)
        Me.Panel.Controls.Add(Me.btn_Produto)
        Me.Panel.Controls.Add(Me.lbl_Filial)
        Me.Panel.Controls.Add(Me.btn_Filial)
        Me.Panel.Controls.Add(Me.Label2)
        Me.Panel.Controls.Add(Me.txt_Filial)
        Me.Panel.Controls.Add(Me.lbl_Produto)
        Me.Panel.Controls.Add(Me.Label3)
        Me.Panel.Controls.Add(Me.txt_Produto)
        Me.Panel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel.Location = New System.Drawing.Point(0, 25)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(1760, 443)
        Me.Panel.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtTolerancia)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtGrau)
        Me.GroupBox2.Controls.Add(Me.txtGrauFinal)
        Me.GroupBox2.Controls.Add(Me.Label67)
        Me.GroupBox2.Controls.Add(Me.lblDesconto)
        Me.GroupBox2.Controls.Add(Me.btnVariedade)
        Me.GroupBox2.Controls.Add(Me.txtVariedade)
        Me.GroupBox2.Controls.Add(Me.btnDesconto)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lblVariedade)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtDesconto)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtPerDesconto)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 296)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(849, 122)
        Me.GroupBox2.TabIndex = 206
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Lançamento dos Descontos Cadastrados"
        '
        'txtTolerancia
        '
        Me.txtTolerancia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTolerancia.Location = New System.Drawing.Point(503, 44)
        Me.txtTolerancia.Name = "txtTolerancia"
        Me.txtTolerancia.Size = New System.Drawing.Size(86, 21)
        Me.txtTolerancia.TabIndex = 222
        Me.txtTolerancia.Text = "0,00"
        Me.txtTolerancia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(441, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 207
        Me.Label7.Text = "Tolerância"
        '
        'txtGrau
        '
        Me.txtGrau.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrau.Location = New System.Drawing.Point(232, 44)
        Me.txtGrau.Name = "txtGrau"
        Me.txtGrau.Size = New System.Drawing.Size(86, 21)
        Me.txtGrau.TabIndex = 206
        Me.txtGrau.Text = "0,00"
        Me.txtGrau.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGrauFinal
        '
        Me.txtGrauFinal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrauFinal.Location = New System.Drawing.Point(339, 44)
        Me.txtGrauFinal.Name = "txtGrauFinal"
        Me.txtGrauFinal.Size = New System.Drawing.Size(86, 21)
        Me.txtGrauFinal.TabIndex = 221
        Me.txtGrauFinal.Text = "0,00"
        Me.txtGrauFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(323, 47)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(25, 13)
        Me.Label67.TabIndex = 220
        Me.Label67.Tag = "tagGrau"
        Me.Label67.Text = "à"
        '
        'lblDesconto
        '
        Me.lblDesconto.AutoSize = True
        Me.lblDesconto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesconto.Location = New System.Drawing.Point(319, 25)
        Me.lblDesconto.Name = "lblDesconto"
        Me.lblDesconto.Size = New System.Drawing.Size(65, 13)
        Me.lblDesconto.TabIndex = 209
        Me.lblDesconto.Text = "DESCONTO"
        '
        'btnVariedade
        '
        Me.btnVariedade.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVariedade.Location = New System.Drawing.Point(294, 91)
        Me.btnVariedade.Name = "btnVariedade"
        Me.btnVariedade.Size = New System.Drawing.Size(25, 23)
        Me.btnVariedade.TabIndex = 16
        Me.btnVariedade.TabStop = False
        Me.btnVariedade.Text = "..."
        Me.btnVariedade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnVariedade.UseVisualStyleBackColor = True
        '
        'txtVariedade
        '
        Me.txtVariedade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVariedade.Location = New System.Drawing.Point(232, 92)
        Me.txtVariedade.Name = "txtVariedade"
        Me.txtVariedade.Size = New System.Drawing.Size(62, 21)
        Me.txtVariedade.TabIndex = 15
        Me.txtVariedade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnDesconto
        '
        Me.btnDesconto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDesconto.Location = New System.Drawing.Point(294, 19)
        Me.btnDesconto.Name = "btnDesconto"
        Me.btnDesconto.Size = New System.Drawing.Size(25, 23)
        Me.btnDesconto.TabIndex = 12
        Me.btnDesconto.TabStop = False
        Me.btnDesconto.Text = "..."
        Me.btnDesconto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDesconto.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(169, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 204
        Me.Label5.Text = "Variedade"
        '
        'lblVariedade
        '
        Me.lblVariedade.AutoSize = True
        Me.lblVariedade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVariedade.Location = New System.Drawing.Point(319, 96)
        Me.lblVariedade.Name = "lblVariedade"
        Me.lblVariedade.Size = New System.Drawing.Size(71, 13)
        Me.lblVariedade.TabIndex = 205
        Me.lblVariedade.Text = "VARIEDADE"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(194, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(30, 13)
        Me.Label8.TabIndex = 201
        Me.Label8.Text = "Grau"
        '
        'txtDesconto
        '
        Me.txtDesconto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesconto.Location = New System.Drawing.Point(232, 20)
        Me.txtDesconto.Name = "txtDesconto"
        Me.txtDesconto.Size = New System.Drawing.Size(62, 21)
        Me.txtDesconto.TabIndex = 11
        Me.txtDesconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(158, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 13)
        Me.Label9.TabIndex = 197
        Me.Label9.Text = "% Desconto"
        '
        'txtPerDesconto
        '
        Me.txtPerDesconto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerDesconto.Location = New System.Drawing.Point(232, 68)
        Me.txtPerDesconto.Name = "txtPerDesconto"
        Me.txtPerDesconto.Size = New System.Drawing.Size(86, 21)
        Me.txtPerDesconto.TabIndex = 14
        Me.txtPerDesconto.Text = "0,00"
        Me.txtPerDesconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(172, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 198
        Me.Label11.Text = "Desconto"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(216, 13)
        Me.Label4.TabIndex = 220
        Me.Label4.Text = "Utiliza Tabela Cadastro de Descontos"
        '
        'cmbUtilizaTabelaDescontos
        '
        Me.cmbUtilizaTabelaDescontos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUtilizaTabelaDescontos.Items.AddRange(New Object() {"Não", "Sim"})
        Me.cmbUtilizaTabelaDescontos.Location = New System.Drawing.Point(244, 100)
        Me.cmbUtilizaTabelaDescontos.Name = "cmbUtilizaTabelaDescontos"
        Me.cmbUtilizaTabelaDescontos.Size = New System.Drawing.Size(60, 21)
        Me.cmbUtilizaTabelaDescontos.TabIndex = 4
        '
        'stb_Usuarios
        '
        Me.stb_Usuarios.Dock = System.Windows.Forms.DockStyle.Top
        Me.stb_Usuarios.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ed_DtCadastro, Me.lbl_DtCadastro, Me.ed_Usuario_Cadastro, Me.lbl_Usuario, Me.ed_DtAtualizacao, Me.lbl_DtAtualizacao, Me.ed_Usuario_Atualizou, Me.lbl_UsuarioAt})
        Me.stb_Usuarios.Location = New System.Drawing.Point(0, 0)
        Me.stb_Usuarios.Name = "stb_Usuarios"
        Me.stb_Usuarios.Size = New System.Drawing.Size(1760, 22)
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
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(180, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 201
        Me.Label6.Text = "Código"
        '
        'lbl_Cod
        '
        Me.lbl_Cod.AutoSize = True
        Me.lbl_Cod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cod.Location = New System.Drawing.Point(241, 31)
        Me.lbl_Cod.Name = "lbl_Cod"
        Me.lbl_Cod.Size = New System.Drawing.Size(42, 13)
        Me.lbl_Cod.TabIndex = 0
        Me.lbl_Cod.Text = "00000"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt_Variedade)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.btn_Variedade)
        Me.GroupBox1.Controls.Add(Me.lbl_Variedade)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txt_Impureza)
        Me.GroupBox1.Controls.Add(Me.txt_Grau)
        Me.GroupBox1.Controls.Add(Me.txt_Secagem)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.Controls.Add(Me.txt_Umidade)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 142)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(849, 146)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Lançamento dos Descontos "
        '
        'txt_Variedade
        '
        Me.txt_Variedade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Variedade.Location = New System.Drawing.Point(232, 116)
        Me.txt_Variedade.MaxLength = 9
        Me.txt_Variedade.Name = "txt_Variedade"
        Me.txt_Variedade.Size = New System.Drawing.Size(60, 21)
        Me.txt_Variedade.TabIndex = 9
        Me.txt_Variedade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(169, 119)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(55, 13)
        Me.Label16.TabIndex = 204
        Me.Label16.Text = "Variedade"
        '
        'btn_Variedade
        '
        Me.btn_Variedade.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Variedade.Location = New System.Drawing.Point(293, 115)
        Me.btn_Variedade.Name = "btn_Variedade"
        Me.btn_Variedade.Size = New System.Drawing.Size(25, 23)
        Me.btn_Variedade.TabIndex = 10
        Me.btn_Variedade.TabStop = False
        Me.btn_Variedade.Text = "..."
        Me.btn_Variedade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Variedade.UseVisualStyleBackColor = True
        '
        'lbl_Variedade
        '
        Me.lbl_Variedade.AutoSize = True
        Me.lbl_Variedade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Variedade.Location = New System.Drawing.Point(319, 120)
        Me.lbl_Variedade.Name = "lbl_Variedade"
        Me.lbl_Variedade.Size = New System.Drawing.Size(71, 13)
        Me.lbl_Variedade.TabIndex = 205
        Me.lbl_Variedade.Text = "VARIEDADE"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(158, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 201
        Me.Label1.Text = "% Impureza"
        '
        'txt_Impureza
        '
        Me.txt_Impureza.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Impureza.Location = New System.Drawing.Point(232, 44)
        Me.txt_Impureza.Name = "txt_Impureza"
        Me.txt_Impureza.Size = New System.Drawing.Size(86, 21)
        Me.txt_Impureza.TabIndex = 6
        Me.txt_Impureza.Text = "0,00"
        Me.txt_Impureza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Grau
        '
        Me.txt_Grau.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Grau.Location = New System.Drawing.Point(232, 20)
        Me.txt_Grau.Name = "txt_Grau"
        Me.txt_Grau.Size = New System.Drawing.Size(86, 21)
        Me.txt_Grau.TabIndex = 5
        Me.txt_Grau.Text = "0,00"
        Me.txt_Grau.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Secagem
        '
        Me.txt_Secagem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Secagem.Location = New System.Drawing.Point(232, 92)
        Me.txt_Secagem.Name = "txt_Secagem"
        Me.txt_Secagem.Size = New System.Drawing.Size(86, 21)
        Me.txt_Secagem.TabIndex = 8
        Me.txt_Secagem.Text = "0,00"
        Me.txt_Secagem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(162, 72)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(62, 13)
        Me.Label39.TabIndex = 197
        Me.Label39.Text = "% Umidade"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(160, 96)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(64, 13)
        Me.Label46.TabIndex = 199
        Me.Label46.Text = "% Secagem"
        '
        'txt_Umidade
        '
        Me.txt_Umidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Umidade.Location = New System.Drawing.Point(232, 68)
        Me.txt_Umidade.Name = "txt_Umidade"
        Me.txt_Umidade.Size = New System.Drawing.Size(86, 21)
        Me.txt_Umidade.TabIndex = 7
        Me.txt_Umidade.Text = "0,00"
        Me.txt_Umidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(131, 24)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(93, 13)
        Me.Label40.TabIndex = 198
        Me.Label40.Text = "Grau de Desconto"
        '
        'dgvTabelaDescontos
        '
        Me.dgvTabelaDescontos.AllowUserToAddRows = False
        Me.dgvTabelaDescontos.AllowUserToDeleteRows = False
        Me.dgvTabelaDescontos.AllowUserToOrderColumns = True
        Me.dgvTabelaDescontos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.dgvTabelaDescontos.BackgroundColor = System.Drawing.Color.White
        Me.dgvTabelaDescontos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvTabelaDescontos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CD_TABELA, Me.NR_GRAU, Me.NR_PR_DESCONTO_UMIDADE, Me.NR_PR_DESCONTO_IMPUREZA, Me.NR_PR_DESCONTO_SECAGEM, Me.CD_DESCONTO, Me.DS_DESCONTO, Me.VL_PERCENTUAL_DESCONTO, Me.CD_VARIEDADE, Me.NR_TOLERANCIA, Me.NR_GRAU_FINAL})
        Me.dgvTabelaDescontos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTabelaDescontos.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvTabelaDescontos.Location = New System.Drawing.Point(0, 468)
        Me.dgvTabelaDescontos.MultiSelect = False
        Me.dgvTabelaDescontos.Name = "dgvTabelaDescontos"
        Me.dgvTabelaDescontos.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvTabelaDescontos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvTabelaDescontos.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvTabelaDescontos.RowTemplate.Height = 16
        Me.dgvTabelaDescontos.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvTabelaDescontos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTabelaDescontos.Size = New System.Drawing.Size(1760, 123)
        Me.dgvTabelaDescontos.TabIndex = 5
        '
        'CD_TABELA
        '
        Me.CD_TABELA.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.CD_TABELA.DataPropertyName = "CD_TABELA"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CD_TABELA.DefaultCellStyle = DataGridViewCellStyle2
        Me.CD_TABELA.FillWeight = 47.70442!
        Me.CD_TABELA.HeaderText = "Código"
        Me.CD_TABELA.Name = "CD_TABELA"
        Me.CD_TABELA.Width = 200
        '
        'NR_GRAU
        '
        Me.NR_GRAU.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.NR_GRAU.DataPropertyName = "NR_GRAU"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.NR_GRAU.DefaultCellStyle = DataGridViewCellStyle3
        Me.NR_GRAU.FillWeight = 83.60603!
        Me.NR_GRAU.HeaderText = "Grau Inicial"
        Me.NR_GRAU.Name = "NR_GRAU"
        Me.NR_GRAU.Width = 80
        '
        'NR_PR_DESCONTO_UMIDADE
        '
        Me.NR_PR_DESCONTO_UMIDADE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.NR_PR_DESCONTO_UMIDADE.DataPropertyName = "NR_PR_DESCONTO_UMIDADE"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.NR_PR_DESCONTO_UMIDADE.DefaultCellStyle = DataGridViewCellStyle4
        Me.NR_PR_DESCONTO_UMIDADE.FillWeight = 77.7769!
        Me.NR_PR_DESCONTO_UMIDADE.HeaderText = "% Desc. Umidade"
        Me.NR_PR_DESCONTO_UMIDADE.Name = "NR_PR_DESCONTO_UMIDADE"
        Me.NR_PR_DESCONTO_UMIDADE.Width = 200
        '
        'NR_PR_DESCONTO_IMPUREZA
        '
        Me.NR_PR_DESCONTO_IMPUREZA.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.NR_PR_DESCONTO_IMPUREZA.DataPropertyName = "NR_PR_DESCONTO_IMPUREZA"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NR_PR_DESCONTO_IMPUREZA.DefaultCellStyle = DataGridViewCellStyle5
        Me.NR_PR_DESCONTO_IMPUREZA.HeaderText = "% Desc. Impureza"
        Me.NR_PR_DESCONTO_IMPUREZA.Name = "NR_PR_DESCONTO_IMPUREZA"
        Me.NR_PR_DESCONTO_IMPUREZA.Width = 200
        '
        'NR_PR_DESCONTO_SECAGEM
        '
        Me.NR_PR_DESCONTO_SECAGEM.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.NR_PR_DESCONTO_SECAGEM.DataPropertyName = "NR_PR_DESCONTO_SECAGEM"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NR_PR_DESCONTO_SECAGEM.DefaultCellStyle = DataGridViewCellStyle6
        Me.NR_PR_DESCONTO_SECAGEM.HeaderText = "% Desc. Secagem"
        Me.NR_PR_DESCONTO_SECAGEM.Name = "NR_PR_DESCONTO_SECAGEM"
        Me.NR_PR_DESCONTO_SECAGEM.Width = 200
        '
        'CD_DESCONTO
        '
        Me.CD_DESCONTO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.CD_DESCONTO.DataPropertyName = "CD_DESCONTO"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CD_DESCONTO.DefaultCellStyle = DataGridViewCellStyle7
        Me.CD_DESCONTO.HeaderText = "Código Desconto"
        Me.CD_DESCONTO.Name = "CD_DESCONTO"
        Me.CD_DESCONTO.Width = 200
        '
        'DS_DESCONTO
        '
        Me.DS_DESCONTO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DS_DESCONTO.DataPropertyName = "DS_DESCONTO"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DS_DESCONTO.DefaultCellStyle = DataGridViewCellStyle8
        Me.DS_DESCONTO.HeaderText = "Descrição Desconto"
        Me.DS_DESCONTO.Name = "DS_DESCONTO"
        Me.DS_DESCONTO.Width = 200
        '
        'VL_PERCENTUAL_DESCONTO
        '
        Me.VL_PERCENTUAL_DESCONTO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.VL_PERCENTUAL_DESCONTO.DataPropertyName = "VL_PERCENTUAL_DESCONTO"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.VL_PERCENTUAL_DESCONTO.DefaultCellStyle = DataGridViewCellStyle9
        Me.VL_PERCENTUAL_DESCONTO.HeaderText = "% Desconto"
        Me.VL_PERCENTUAL_DESCONTO.Name = "VL_PERCENTUAL_DESCONTO"
        Me.VL_PERCENTUAL_DESCONTO.ReadOnly = True
        Me.VL_PERCENTUAL_DESCONTO.Width = 200
        '
        'CD_VARIEDADE
        '
        Me.CD_VARIEDADE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.CD_VARIEDADE.DataPropertyName = "CD_VARIEDADE"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.CD_VARIEDADE.DefaultCellStyle = DataGridViewCellStyle10
        Me.CD_VARIEDADE.HeaderText = "Cod. Variedade"
        Me.CD_VARIEDADE.Name = "CD_VARIEDADE"
        Me.CD_VARIEDADE.ReadOnly = True
        Me.CD_VARIEDADE.Width = 200
        '
        'NR_TOLERANCIA
        '
        Me.NR_TOLERANCIA.DataPropertyName = "NR_TOLERANCIA"
        Me.NR_TOLERANCIA.HeaderText = "Tolerancia"
        Me.NR_TOLERANCIA.Name = "NR_TOLERANCIA"
        Me.NR_TOLERANCIA.Width = 81
        '
        'NR_GRAU_FINAL
        '
        Me.NR_GRAU_FINAL.DataPropertyName = "NR_GRAU_FINAL"
        Me.NR_GRAU_FINAL.HeaderText = "Grau Final"
        Me.NR_GRAU_FINAL.Name = "NR_GRAU_FINAL"
        Me.NR_GRAU_FINAL.Width = 80
        '
        'frm_Cereais_Tabela_Descontos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1760, 616)
        Me.Controls.Add(Me.dgvTabelaDescontos)
        Me.Controls.Add(Me.Panel)
        Me.Controls.Add(Me.Nav_Bar)
        Me.Controls.Add(Me.bar_Menu)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "frm_Cereais_Tabela_Descontos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Tabela de Descontos"
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        CType(Me.Nav_Bar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Nav_Bar.ResumeLayout(False)
        Me.Nav_Bar.PerformLayout()
        Me.Panel.ResumeLayout(False)
        Me.Panel.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.stb_Usuarios.ResumeLayout(False)
        Me.stb_Usuarios.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvTabelaDescontos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
