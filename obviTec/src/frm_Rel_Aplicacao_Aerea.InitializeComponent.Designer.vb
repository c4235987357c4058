Partial Class frm_Rel_Aplicacao_Aerea
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Rel_Aplicacao_Aerea))
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmb_Modelo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmb_Layout = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmb_Relatorio = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.bar_Menu = New System.Windows.Forms.ToolStrip()
        Me.btn_Ajuda = New System.Windows.Forms.ToolStripButton()
        Me.btn_Executar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Informacao = New System.Windows.Forms.ToolStripButton()
        Me.btn_Sair = New System.Windows.Forms.ToolStripButton()
        Me.lbl_Empresa = New System.Windows.Forms.Label()
        Me.btn_Empresa = New System.Windows.Forms.Button()
        Me.lab_Empresa = New System.Windows.Forms.Label()
        Me.txt_Empresa = New System.Windows.Forms.TextBox()
        Me.lbl_Filial = New System.Windows.Forms.Label()
        Me.btn_Filial = New System.Windows.Forms.Button()
        Me.lab_Filial = New System.Windows.Forms.Label()
        Me.txt_Filial = New System.Windows.Forms.TextBox()
        Me.lbl_Cidade = New System.Windows.Forms.Label()
        Me.btn_Cidade = New System.Windows.Forms.Button()
        Me.lab_Cidade = New System.Windows.Forms.Label()
        Me.txt_Cidade = New System.Windows.Forms.TextBox()
        Me.lbl_Entidade = New System.Windows.Forms.Label()
        Me.btn_Entidade = New System.Windows.Forms.Button()
        Me.lab_Entidade = New System.Windows.Forms.Label()
        Me.txt_Entidade = New System.Windows.Forms.TextBox()
        Me.txt_DtInicial = New System.Windows.Forms.TextBox()
        Me.txt_DtFinal = New System.Windows.Forms.TextBox()
        Me.lbl_Produto = New System.Windows.Forms.Label()
        Me.btn_Produto = New System.Windows.Forms.Button()
        Me.lab_Produto = New System.Windows.Forms.Label()
        Me.txt_Produto = New System.Windows.Forms.TextBox()
        Me.lbl_Piloto = New System.Windows.Forms.Label()
        Me.btn_Piloto = New System.Windows.Forms.Button()
        Me.lab_Piloto = New System.Windows.Forms.Label()
        Me.txt_Piloto = New System.Windows.Forms.TextBox()
        Me.txt_Executor = New System.Windows.Forms.TextBox()
        Me.lab_Executor = New System.Windows.Forms.Label()
        Me.btn_Executor = New System.Windows.Forms.Button()
        Me.lbl_Executor = New System.Windows.Forms.Label()
        Me.txt_Safra = New System.Windows.Forms.TextBox()
        Me.lab_Safra = New System.Windows.Forms.Label()
        Me.lbl_Safra = New System.Windows.Forms.Label()
        Me.btn_Safra = New System.Windows.Forms.Button()
        Me.txt_Responsavel = New System.Windows.Forms.TextBox()
        Me.lab_Responsavel = New System.Windows.Forms.Label()
        Me.btn_Responsavel = New System.Windows.Forms.Button()
        Me.lbl_Responsavel = New System.Windows.Forms.Label()
        Me.lbl_Tipo_Servico = New System.Windows.Forms.Label()
        Me.btn_Tipo_Servico = New System.Windows.Forms.Button()
        Me.lab_Tipo_Servico = New System.Windows.Forms.Label()
        Me.txt_Tipo_Servico = New System.Windows.Forms.TextBox()
        Me.lbl_Status = New System.Windows.Forms.Label()
        Me.lab_Status = New System.Windows.Forms.Label()
        Me.txt_Status = New System.Windows.Forms.TextBox()
        Me.lbl_Aeronave = New System.Windows.Forms.Label()
        Me.btn_Aeronave = New System.Windows.Forms.Button()
        Me.lab_Aeronave = New System.Windows.Forms.Label()
        Me.txt_Aeronave = New System.Windows.Forms.TextBox()
        Me.lbl_Equipe = New System.Windows.Forms.Label()
        Me.btn_Equipe = New System.Windows.Forms.Button()
        Me.lab_Equipe = New System.Windows.Forms.Label()
        Me.txt_Equipe = New System.Windows.Forms.TextBox()
        Me.btn_Status = New System.Windows.Forms.Button()
        Me.cmb_Modo_Impressao = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnl_Principal = New System.Windows.Forms.Panel()
        Me.gb_Filtro = New System.Windows.Forms.GroupBox()
        Me.bar_Menu.SuspendLayout()
        Me.pnl_Principal.SuspendLayout()
        Me.gb_Filtro.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(58, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 13)
        Me.Label15.TabIndex = 50
        Me.Label15.Text = "Data Final"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(53, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 13)
        Me.Label14.TabIndex = 49
        Me.Label14.Text = "Data Inicial"
        '
        'cmb_Modelo
        '
        Me.cmb_Modelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Modelo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_Modelo.FormattingEnabled = True
        Me.cmb_Modelo.Items.AddRange(New Object() {"Análitico", "Sintético"})
        Me.cmb_Modelo.Location = New System.Drawing.Point(132, 60)
        Me.cmb_Modelo.Name = "cmb_Modelo"
        Me.cmb_Modelo.Size = New System.Drawing.Size(173, 21)
        Me.cmb_Modelo.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(72, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Modelo"
        '
        'cmb_Layout
        '
        Me.cmb_Layout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Layout.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_Layout.FormattingEnabled = True
        Me.cmb_Layout.Items.AddRange(New Object() {"Avião"})
        Me.cmb_Layout.Location = New System.Drawing.Point(132, 84)
        Me.cmb_Layout.Name = "cmb_Layout"
        Me.cmb_Layout.Size = New System.Drawing.Size(173, 21)
        Me.cmb_Layout.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(73, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Layout"
        '
        'cmb_Relatorio
        '
        Me.cmb_Relatorio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Relatorio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_Relatorio.FormattingEnabled = True
        Me.cmb_Relatorio.Items.AddRange(New Object() {"Aviação"})
        Me.cmb_Relatorio.Location = New System.Drawing.Point(132, 108)
        Me.cmb_Relatorio.Name = "cmb_Relatorio"
        Me.cmb_Relatorio.Size = New System.Drawing.Size(173, 21)
        Me.cmb_Relatorio.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(63, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Relatório"
        '
        'bar_Menu
        '
        Me.bar_Menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Ajuda, Me.btn_Executar, Me.ToolStripSeparator1, Me.btn_Informacao, Me.btn_Sair})
        Me.bar_Menu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.bar_Menu.Location = New System.Drawing.Point(0, 0)
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.bar_Menu.Size = New System.Drawing.Size(777, 25)
        Me.bar_Menu.TabIndex = 0
        '
        'btn_Ajuda
        '
        Me.btn_Ajuda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Ajuda.Image = CType(resources.GetObject("btn_Ajuda.Image"), System.Drawing.Image)
        Me.btn_Ajuda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Ajuda.Name = "btn_Ajuda"
        Me.btn_Ajuda.Size = New System.Drawing.Size(23, 22)
        '
        'btn_Executar
        '
        Me.btn_Executar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Executar.Image = CType(resources.GetObject("btn_Executar.Image"), System.Drawing.Image)
        Me.btn_Executar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Executar.Name = "btn_Executar"
        Me.btn_Executar.Size = New System.Drawing.Size(23, 22)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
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
        'btn_Sair
        '
        Me.btn_Sair.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Sair.Image = CType(resources.GetObject("btn_Sair.Image"), System.Drawing.Image)
        Me.btn_Sair.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Sair.Name = "btn_Sair"
        Me.btn_Sair.Size = New System.Drawing.Size(23, 22)
        '
        'lbl_Empresa
        '
        Me.lbl_Empresa.AutoSize = True
        Me.lbl_Empresa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Empresa.Location = New System.Drawing.Point(211, 26)
        Me.lbl_Empresa.Name = "lbl_Empresa"
        Me.lbl_Empresa.Size = New System.Drawing.Size(59, 13)
        Me.lbl_Empresa.TabIndex = 7
        Me.lbl_Empresa.Text = "EMPRESA"
        '
        'btn_Empresa
        '
        Me.btn_Empresa.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Empresa.Location = New System.Drawing.Point(183, 21)
        Me.btn_Empresa.Name = "btn_Empresa"
        Me.btn_Empresa.Size = New System.Drawing.Size(25, 23)
        Me.btn_Empresa.TabIndex = 6
        Me.btn_Empresa.Text = "..."
        Me.btn_Empresa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Empresa.UseVisualStyleBackColor = True
        '
        'lab_Empresa
        '
        Me.lab_Empresa.AutoSize = True
        Me.lab_Empresa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Empresa.Location = New System.Drawing.Point(54, 26)
        Me.lab_Empresa.Name = "lab_Empresa"
        Me.lab_Empresa.Size = New System.Drawing.Size(48, 13)
        Me.lab_Empresa.TabIndex = 60
        Me.lab_Empresa.Text = "Empresa"
        '
        'txt_Empresa
        '
        Me.txt_Empresa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Empresa.Location = New System.Drawing.Point(121, 22)
        Me.txt_Empresa.MaxLength = 6
        Me.txt_Empresa.Name = "txt_Empresa"
        Me.txt_Empresa.Size = New System.Drawing.Size(60, 21)
        Me.txt_Empresa.TabIndex = 5
        Me.txt_Empresa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Filial
        '
        Me.lbl_Filial.AutoSize = True
        Me.lbl_Filial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Filial.Location = New System.Drawing.Point(211, 50)
        Me.lbl_Filial.Name = "lbl_Filial"
        Me.lbl_Filial.Size = New System.Drawing.Size(43, 13)
        Me.lbl_Filial.TabIndex = 10
        Me.lbl_Filial.Text = "FILIAL"
        '
        'btn_Filial
        '
        Me.btn_Filial.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Filial.Location = New System.Drawing.Point(183, 45)
        Me.btn_Filial.Name = "btn_Filial"
        Me.btn_Filial.Size = New System.Drawing.Size(25, 23)
        Me.btn_Filial.TabIndex = 9
        Me.btn_Filial.TabStop = False
        Me.btn_Filial.Text = "..."
        Me.btn_Filial.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Filial.UseVisualStyleBackColor = True
        '
        'lab_Filial
        '
        Me.lab_Filial.AutoSize = True
        Me.lab_Filial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Filial.Location = New System.Drawing.Point(75, 50)
        Me.lab_Filial.Name = "lab_Filial"
        Me.lab_Filial.Size = New System.Drawing.Size(27, 13)
        Me.lab_Filial.TabIndex = 64
        Me.lab_Filial.Text = "Filial"
        '
        'txt_Filial
        '
        Me.txt_Filial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Filial.Location = New System.Drawing.Point(121, 46)
        Me.txt_Filial.MaxLength = 6
        Me.txt_Filial.Name = "txt_Filial"
        Me.txt_Filial.Size = New System.Drawing.Size(60, 21)
        Me.txt_Filial.TabIndex = 8
        Me.txt_Filial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Cidade
        '
        Me.lbl_Cidade.AutoSize = True
        Me.lbl_Cidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cidade.Location = New System.Drawing.Point(211, 74)
        Me.lbl_Cidade.Name = "lbl_Cidade"
        Me.lbl_Cidade.Size = New System.Drawing.Size(49, 13)
        Me.lbl_Cidade.TabIndex = 13
        Me.lbl_Cidade.Text = "CIDADE"
        '
        'btn_Cidade
        '
        Me.btn_Cidade.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Cidade.Location = New System.Drawing.Point(183, 69)
        Me.btn_Cidade.Name = "btn_Cidade"
        Me.btn_Cidade.Size = New System.Drawing.Size(25, 23)
        Me.btn_Cidade.TabIndex = 12
        Me.btn_Cidade.Text = "..."
        Me.btn_Cidade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Cidade.UseVisualStyleBackColor = True
        '
        'lab_Cidade
        '
        Me.lab_Cidade.AutoSize = True
        Me.lab_Cidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Cidade.Location = New System.Drawing.Point(62, 74)
        Me.lab_Cidade.Name = "lab_Cidade"
        Me.lab_Cidade.Size = New System.Drawing.Size(40, 13)
        Me.lab_Cidade.TabIndex = 68
        Me.lab_Cidade.Text = "Cidade"
        '
        'txt_Cidade
        '
        Me.txt_Cidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Cidade.Location = New System.Drawing.Point(121, 70)
        Me.txt_Cidade.MaxLength = 6
        Me.txt_Cidade.Name = "txt_Cidade"
        Me.txt_Cidade.Size = New System.Drawing.Size(60, 21)
        Me.txt_Cidade.TabIndex = 11
        Me.txt_Cidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Entidade
        '
        Me.lbl_Entidade.AutoSize = True
        Me.lbl_Entidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Entidade.Location = New System.Drawing.Point(211, 98)
        Me.lbl_Entidade.Name = "lbl_Entidade"
        Me.lbl_Entidade.Size = New System.Drawing.Size(62, 13)
        Me.lbl_Entidade.TabIndex = 16
        Me.lbl_Entidade.Text = "ENTIDADE"
        '
        'btn_Entidade
        '
        Me.btn_Entidade.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Entidade.Location = New System.Drawing.Point(182, 93)
        Me.btn_Entidade.Name = "btn_Entidade"
        Me.btn_Entidade.Size = New System.Drawing.Size(26, 23)
        Me.btn_Entidade.TabIndex = 15
        Me.btn_Entidade.Text = "..."
        Me.btn_Entidade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Entidade.UseVisualStyleBackColor = True
        '
        'lab_Entidade
        '
        Me.lab_Entidade.AutoSize = True
        Me.lab_Entidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Entidade.Location = New System.Drawing.Point(53, 98)
        Me.lab_Entidade.Name = "lab_Entidade"
        Me.lab_Entidade.Size = New System.Drawing.Size(49, 13)
        Me.lab_Entidade.TabIndex = 76
        Me.lab_Entidade.Text = "Entidade"
        '
        'txt_Entidade
        '
        Me.txt_Entidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Entidade.Location = New System.Drawing.Point(121, 94)
        Me.txt_Entidade.MaxLength = 6
        Me.txt_Entidade.Name = "txt_Entidade"
        Me.txt_Entidade.Size = New System.Drawing.Size(59, 21)
        Me.txt_Entidade.TabIndex = 14
        Me.txt_Entidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_DtInicial
        '
        Me.txt_DtInicial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DtInicial.Location = New System.Drawing.Point(131, 12)
        Me.txt_DtInicial.MaxLength = 10
        Me.txt_DtInicial.Name = "txt_DtInicial"
        Me.txt_DtInicial.Size = New System.Drawing.Size(86, 21)
        Me.txt_DtInicial.TabIndex = 0
        Me.txt_DtInicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_DtFinal
        '
        Me.txt_DtFinal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DtFinal.Location = New System.Drawing.Point(131, 36)
        Me.txt_DtFinal.MaxLength = 10
        Me.txt_DtFinal.Name = "txt_DtFinal"
        Me.txt_DtFinal.Size = New System.Drawing.Size(86, 21)
        Me.txt_DtFinal.TabIndex = 1
        Me.txt_DtFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Produto
        '
        Me.lbl_Produto.AutoSize = True
        Me.lbl_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Produto.Location = New System.Drawing.Point(211, 192)
        Me.lbl_Produto.Name = "lbl_Produto"
        Me.lbl_Produto.Size = New System.Drawing.Size(61, 13)
        Me.lbl_Produto.TabIndex = 27
        Me.lbl_Produto.Text = "PRODUTO"
        '
        'btn_Produto
        '
        Me.btn_Produto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Produto.Location = New System.Drawing.Point(182, 187)
        Me.btn_Produto.Name = "btn_Produto"
        Me.btn_Produto.Size = New System.Drawing.Size(25, 23)
        Me.btn_Produto.TabIndex = 26
        Me.btn_Produto.TabStop = False
        Me.btn_Produto.Text = "..."
        Me.btn_Produto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Produto.UseVisualStyleBackColor = True
        '
        'lab_Produto
        '
        Me.lab_Produto.AutoSize = True
        Me.lab_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Produto.Location = New System.Drawing.Point(57, 192)
        Me.lab_Produto.Name = "lab_Produto"
        Me.lab_Produto.Size = New System.Drawing.Size(45, 13)
        Me.lab_Produto.TabIndex = 117
        Me.lab_Produto.Text = "Produto"
        '
        'txt_Produto
        '
        Me.txt_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Produto.Location = New System.Drawing.Point(121, 188)
        Me.txt_Produto.MaxLength = 6
        Me.txt_Produto.Name = "txt_Produto"
        Me.txt_Produto.Size = New System.Drawing.Size(60, 21)
        Me.txt_Produto.TabIndex = 25
        Me.txt_Produto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Piloto
        '
        Me.lbl_Piloto.AutoSize = True
        Me.lbl_Piloto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Piloto.Location = New System.Drawing.Point(211, 238)
        Me.lbl_Piloto.Name = "lbl_Piloto"
        Me.lbl_Piloto.Size = New System.Drawing.Size(48, 13)
        Me.lbl_Piloto.TabIndex = 33
        Me.lbl_Piloto.Text = "PILOTO"
        '
        'btn_Piloto
        '
        Me.btn_Piloto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Piloto.Location = New System.Drawing.Point(182, 233)
        Me.btn_Piloto.Name = "btn_Piloto"
        Me.btn_Piloto.Size = New System.Drawing.Size(25, 23)
        Me.btn_Piloto.TabIndex = 32
        Me.btn_Piloto.TabStop = False
        Me.btn_Piloto.Text = "..."
        Me.btn_Piloto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Piloto.UseVisualStyleBackColor = True
        '
        'lab_Piloto
        '
        Me.lab_Piloto.AutoSize = True
        Me.lab_Piloto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Piloto.Location = New System.Drawing.Point(69, 238)
        Me.lab_Piloto.Name = "lab_Piloto"
        Me.lab_Piloto.Size = New System.Drawing.Size(33, 13)
        Me.lab_Piloto.TabIndex = 236
        Me.lab_Piloto.Text = "Piloto"
        '
        'txt_Piloto
        '
        Me.txt_Piloto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Piloto.Location = New System.Drawing.Point(121, 234)
        Me.txt_Piloto.MaxLength = 6
        Me.txt_Piloto.Name = "txt_Piloto"
        Me.txt_Piloto.Size = New System.Drawing.Size(60, 21)
        Me.txt_Piloto.TabIndex = 31
        Me.txt_Piloto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Executor
        '
        Me.txt_Executor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Executor.Location = New System.Drawing.Point(121, 210)
        Me.txt_Executor.MaxLength = 6
        Me.txt_Executor.Name = "txt_Executor"
        Me.txt_Executor.Size = New System.Drawing.Size(60, 21)
        Me.txt_Executor.TabIndex = 28
        Me.txt_Executor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lab_Executor
        '
        Me.lab_Executor.AutoSize = True
        Me.lab_Executor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Executor.Location = New System.Drawing.Point(52, 214)
        Me.lab_Executor.Name = "lab_Executor"
        Me.lab_Executor.Size = New System.Drawing.Size(50, 13)
        Me.lab_Executor.TabIndex = 234
        Me.lab_Executor.Text = "Executor"
        '
        'btn_Executor
        '
        Me.btn_Executor.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Executor.Location = New System.Drawing.Point(182, 209)
        Me.btn_Executor.Name = "btn_Executor"
        Me.btn_Executor.Size = New System.Drawing.Size(25, 23)
        Me.btn_Executor.TabIndex = 29
        Me.btn_Executor.TabStop = False
        Me.btn_Executor.Text = "..."
        Me.btn_Executor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Executor.UseVisualStyleBackColor = True
        '
        'lbl_Executor
        '
        Me.lbl_Executor.AutoSize = True
        Me.lbl_Executor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Executor.Location = New System.Drawing.Point(211, 214)
        Me.lbl_Executor.Name = "lbl_Executor"
        Me.lbl_Executor.Size = New System.Drawing.Size(64, 13)
        Me.lbl_Executor.TabIndex = 30
        Me.lbl_Executor.Text = "EXECUTOR"
        '
        'txt_Safra
        '
        Me.txt_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Safra.Location = New System.Drawing.Point(121, 141)
        Me.txt_Safra.MaxLength = 6
        Me.txt_Safra.Name = "txt_Safra"
        Me.txt_Safra.Size = New System.Drawing.Size(60, 21)
        Me.txt_Safra.TabIndex = 19
        Me.txt_Safra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lab_Safra
        '
        Me.lab_Safra.AutoSize = True
        Me.lab_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Safra.Location = New System.Drawing.Point(69, 145)
        Me.lab_Safra.Name = "lab_Safra"
        Me.lab_Safra.Size = New System.Drawing.Size(33, 13)
        Me.lab_Safra.TabIndex = 241
        Me.lab_Safra.Text = "Safra"
        '
        'lbl_Safra
        '
        Me.lbl_Safra.AutoSize = True
        Me.lbl_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Safra.Location = New System.Drawing.Point(211, 145)
        Me.lbl_Safra.Name = "lbl_Safra"
        Me.lbl_Safra.Size = New System.Drawing.Size(44, 13)
        Me.lbl_Safra.TabIndex = 21
        Me.lbl_Safra.Text = "SAFRA"
        '
        'btn_Safra
        '
        Me.btn_Safra.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Safra.Location = New System.Drawing.Point(182, 140)
        Me.btn_Safra.Name = "btn_Safra"
        Me.btn_Safra.Size = New System.Drawing.Size(25, 23)
        Me.btn_Safra.TabIndex = 20
        Me.btn_Safra.TabStop = False
        Me.btn_Safra.Text = "..."
        Me.btn_Safra.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Safra.UseVisualStyleBackColor = True
        '
        'txt_Responsavel
        '
        Me.txt_Responsavel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Responsavel.Location = New System.Drawing.Point(121, 257)
        Me.txt_Responsavel.MaxLength = 6
        Me.txt_Responsavel.Name = "txt_Responsavel"
        Me.txt_Responsavel.Size = New System.Drawing.Size(60, 21)
        Me.txt_Responsavel.TabIndex = 34
        Me.txt_Responsavel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lab_Responsavel
        '
        Me.lab_Responsavel.AutoSize = True
        Me.lab_Responsavel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Responsavel.Location = New System.Drawing.Point(34, 261)
        Me.lab_Responsavel.Name = "lab_Responsavel"
        Me.lab_Responsavel.Size = New System.Drawing.Size(68, 13)
        Me.lab_Responsavel.TabIndex = 246
        Me.lab_Responsavel.Text = "Responsavel"
        '
        'btn_Responsavel
        '
        Me.btn_Responsavel.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Responsavel.Location = New System.Drawing.Point(182, 256)
        Me.btn_Responsavel.Name = "btn_Responsavel"
        Me.btn_Responsavel.Size = New System.Drawing.Size(25, 23)
        Me.btn_Responsavel.TabIndex = 35
        Me.btn_Responsavel.TabStop = False
        Me.btn_Responsavel.Text = "..."
        Me.btn_Responsavel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Responsavel.UseVisualStyleBackColor = True
        '
        'lbl_Responsavel
        '
        Me.lbl_Responsavel.AutoSize = True
        Me.lbl_Responsavel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Responsavel.Location = New System.Drawing.Point(211, 261)
        Me.lbl_Responsavel.Name = "lbl_Responsavel"
        Me.lbl_Responsavel.Size = New System.Drawing.Size(84, 13)
        Me.lbl_Responsavel.TabIndex = 36
        Me.lbl_Responsavel.Text = "RESPONSAVEL"
        '
        'lbl_Tipo_Servico
        '
        Me.lbl_Tipo_Servico.AutoSize = True
        Me.lbl_Tipo_Servico.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Tipo_Servico.Location = New System.Drawing.Point(211, 168)
        Me.lbl_Tipo_Servico.Name = "lbl_Tipo_Servico"
        Me.lbl_Tipo_Servico.Size = New System.Drawing.Size(85, 13)
        Me.lbl_Tipo_Servico.TabIndex = 24
        Me.lbl_Tipo_Servico.Text = "TIPO SERVIÇO"
        '
        'btn_Tipo_Servico
        '
        Me.btn_Tipo_Servico.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Tipo_Servico.Location = New System.Drawing.Point(182, 163)
        Me.btn_Tipo_Servico.Name = "btn_Tipo_Servico"
        Me.btn_Tipo_Servico.Size = New System.Drawing.Size(25, 23)
        Me.btn_Tipo_Servico.TabIndex = 23
        Me.btn_Tipo_Servico.Text = "..."
        Me.btn_Tipo_Servico.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Tipo_Servico.UseVisualStyleBackColor = True
        '
        'lab_Tipo_Servico
        '
        Me.lab_Tipo_Servico.AutoSize = True
        Me.lab_Tipo_Servico.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Tipo_Servico.Location = New System.Drawing.Point(22, 168)
        Me.lab_Tipo_Servico.Name = "lab_Tipo_Servico"
        Me.lab_Tipo_Servico.Size = New System.Drawing.Size(80, 13)
        Me.lab_Tipo_Servico.TabIndex = 254
        Me.lab_Tipo_Servico.Text = "Tipo de Serviço"
        '
        'txt_Tipo_Servico
        '
        Me.txt_Tipo_Servico.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tipo_Servico.Location = New System.Drawing.Point(121, 164)
        Me.txt_Tipo_Servico.MaxLength = 6
        Me.txt_Tipo_Servico.Name = "txt_Tipo_Servico"
        Me.txt_Tipo_Servico.Size = New System.Drawing.Size(60, 21)
        Me.txt_Tipo_Servico.TabIndex = 22
        Me.txt_Tipo_Servico.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Status
        '
        Me.lbl_Status.AutoSize = True
        Me.lbl_Status.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Status.Location = New System.Drawing.Point(211, 122)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(51, 13)
        Me.lbl_Status.TabIndex = 18
        Me.lbl_Status.Text = "STATUS"
        '
        'lab_Status
        '
        Me.lab_Status.AutoSize = True
        Me.lab_Status.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Status.Location = New System.Drawing.Point(64, 122)
        Me.lab_Status.Name = "lab_Status"
        Me.lab_Status.Size = New System.Drawing.Size(38, 13)
        Me.lab_Status.TabIndex = 258
        Me.lab_Status.Text = "Status"
        '
        'txt_Status
        '
        Me.txt_Status.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Status.Location = New System.Drawing.Point(121, 118)
        Me.txt_Status.MaxLength = 6
        Me.txt_Status.Name = "txt_Status"
        Me.txt_Status.Size = New System.Drawing.Size(60, 21)
        Me.txt_Status.TabIndex = 17
        Me.txt_Status.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Aeronave
        '
        Me.lbl_Aeronave.AutoSize = True
        Me.lbl_Aeronave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Aeronave.Location = New System.Drawing.Point(211, 284)
        Me.lbl_Aeronave.Name = "lbl_Aeronave"
        Me.lbl_Aeronave.Size = New System.Drawing.Size(65, 13)
        Me.lbl_Aeronave.TabIndex = 39
        Me.lbl_Aeronave.Text = "AERONAVE"
        '
        'btn_Aeronave
        '
        Me.btn_Aeronave.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Aeronave.Location = New System.Drawing.Point(182, 279)
        Me.btn_Aeronave.Name = "btn_Aeronave"
        Me.btn_Aeronave.Size = New System.Drawing.Size(25, 23)
        Me.btn_Aeronave.TabIndex = 38
        Me.btn_Aeronave.TabStop = False
        Me.btn_Aeronave.Text = "..."
        Me.btn_Aeronave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Aeronave.UseVisualStyleBackColor = True
        '
        'lab_Aeronave
        '
        Me.lab_Aeronave.AutoSize = True
        Me.lab_Aeronave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Aeronave.Location = New System.Drawing.Point(48, 284)
        Me.lab_Aeronave.Name = "lab_Aeronave"
        Me.lab_Aeronave.Size = New System.Drawing.Size(54, 13)
        Me.lab_Aeronave.TabIndex = 262
        Me.lab_Aeronave.Text = "Aeronave"
        '
        'txt_Aeronave
        '
        Me.txt_Aeronave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Aeronave.Location = New System.Drawing.Point(121, 280)
        Me.txt_Aeronave.MaxLength = 6
        Me.txt_Aeronave.Name = "txt_Aeronave"
        Me.txt_Aeronave.Size = New System.Drawing.Size(60, 21)
        Me.txt_Aeronave.TabIndex = 37
        Me.txt_Aeronave.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Equipe
        '
        Me.lbl_Equipe.AutoSize = True
        Me.lbl_Equipe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Equipe.Location = New System.Drawing.Point(211, 308)
        Me.lbl_Equipe.Name = "lbl_Equipe"
        Me.lbl_Equipe.Size = New System.Drawing.Size(47, 13)
        Me.lbl_Equipe.TabIndex = 42
        Me.lbl_Equipe.Text = "EQUIPE"
        '
        'btn_Equipe
        '
        Me.btn_Equipe.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Equipe.Location = New System.Drawing.Point(182, 303)
        Me.btn_Equipe.Name = "btn_Equipe"
        Me.btn_Equipe.Size = New System.Drawing.Size(25, 23)
        Me.btn_Equipe.TabIndex = 41
        Me.btn_Equipe.TabStop = False
        Me.btn_Equipe.Text = "..."
        Me.btn_Equipe.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Equipe.UseVisualStyleBackColor = True
        '
        'lab_Equipe
        '
        Me.lab_Equipe.AutoSize = True
        Me.lab_Equipe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Equipe.Location = New System.Drawing.Point(63, 308)
        Me.lab_Equipe.Name = "lab_Equipe"
        Me.lab_Equipe.Size = New System.Drawing.Size(39, 13)
        Me.lab_Equipe.TabIndex = 266
        Me.lab_Equipe.Text = "Equipe"
        '
        'txt_Equipe
        '
        Me.txt_Equipe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Equipe.Location = New System.Drawing.Point(121, 304)
        Me.txt_Equipe.MaxLength = 6
        Me.txt_Equipe.Name = "txt_Equipe"
        Me.txt_Equipe.Size = New System.Drawing.Size(60, 21)
        Me.txt_Equipe.TabIndex = 40
        Me.txt_Equipe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btn_Status
        '
        Me.btn_Status.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Status.Location = New System.Drawing.Point(182, 118)
        Me.btn_Status.Name = "btn_Status"
        Me.btn_Status.Size = New System.Drawing.Size(26, 23)
        Me.btn_Status.TabIndex = 267
        Me.btn_Status.Text = "..."
        Me.btn_Status.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Status.UseVisualStyleBackColor = True
        '
        'cmb_Modo_Impressao
        '
        Me.cmb_Modo_Impressao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Modo_Impressao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_Modo_Impressao.FormattingEnabled = True
        Me.cmb_Modo_Impressao.Items.AddRange(New Object() {"Gráfico", "Texto"})
        Me.cmb_Modo_Impressao.Location = New System.Drawing.Point(132, 132)
        Me.cmb_Modo_Impressao.Name = "cmb_Modo_Impressao"
        Me.cmb_Modo_Impressao.Size = New System.Drawing.Size(173, 21)
        Me.cmb_Modo_Impressao.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 13)
        Me.Label4.TabIndex = 269
        Me.Label4.Text = "Modo de Impressão"
        '
        'pnl_Principal
        '
        Me.pnl_Principal.AutoScroll = True
        Me.pnl_Principal.Controls.Add(Me.gb_Filtro)
        Me.pnl_Principal.Controls.Add(Me.txt_DtInicial)
        Me.pnl_Principal.Controls.Add(Me.cmb_Modo_Impressao)
        Me.pnl_Principal.Controls.Add(Me.Label14)
        Me.pnl_Principal.Controls.Add(Me.Label4)
        Me.pnl_Principal.Controls.Add(Me.Label15)
        Me.pnl_Principal.Controls.Add(Me.Label1)
        Me.pnl_Principal.Controls.Add(Me.cmb_Modelo)
        Me.pnl_Principal.Controls.Add(Me.Label2)
        Me.pnl_Principal.Controls.Add(Me.cmb_Layout)
        Me.pnl_Principal.Controls.Add(Me.Label3)
        Me.pnl_Principal.Controls.Add(Me.cmb_Relatorio)
        Me.pnl_Principal.Controls.Add(Me.txt_DtFinal)
        Me.pnl_Principal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Principal.Location = New System.Drawing.Point(0, 25)
        Me.pnl_Principal.Name = "pnl_Principal"
        Me.pnl_Principal.Size = New System.Drawing.Size(777, 552)
        Me.pnl_Principal.TabIndex = 1
        '
        'gb_Filtro
        '
        Me.gb_Filtro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Filtro.Controls.Add(Me.txt_Empresa)
        Me.gb_Filtro.Controls.Add(Me.btn_Executor)
        Me.gb_Filtro.Controls.Add(Me.lab_Executor)
        Me.gb_Filtro.Controls.Add(Me.lbl_Executor)
        Me.gb_Filtro.Controls.Add(Me.txt_Executor)
        Me.gb_Filtro.Controls.Add(Me.lbl_Produto)
        Me.gb_Filtro.Controls.Add(Me.btn_Status)
        Me.gb_Filtro.Controls.Add(Me.txt_Piloto)
        Me.gb_Filtro.Controls.Add(Me.btn_Produto)
        Me.gb_Filtro.Controls.Add(Me.lbl_Equipe)
        Me.gb_Filtro.Controls.Add(Me.lab_Piloto)
        Me.gb_Filtro.Controls.Add(Me.lab_Produto)
        Me.gb_Filtro.Controls.Add(Me.btn_Equipe)
        Me.gb_Filtro.Controls.Add(Me.btn_Piloto)
        Me.gb_Filtro.Controls.Add(Me.txt_Produto)
        Me.gb_Filtro.Controls.Add(Me.lab_Equipe)
        Me.gb_Filtro.Controls.Add(Me.lbl_Piloto)
        Me.gb_Filtro.Controls.Add(Me.btn_Safra)
        Me.gb_Filtro.Controls.Add(Me.txt_Equipe)
        Me.gb_Filtro.Controls.Add(Me.lbl_Safra)
        Me.gb_Filtro.Controls.Add(Me.lbl_Entidade)
        Me.gb_Filtro.Controls.Add(Me.lbl_Aeronave)
        Me.gb_Filtro.Controls.Add(Me.lab_Safra)
        Me.gb_Filtro.Controls.Add(Me.btn_Entidade)
        Me.gb_Filtro.Controls.Add(Me.btn_Aeronave)
        Me.gb_Filtro.Controls.Add(Me.txt_Safra)
        Me.gb_Filtro.Controls.Add(Me.lab_Entidade)
        Me.gb_Filtro.Controls.Add(Me.lab_Aeronave)
        Me.gb_Filtro.Controls.Add(Me.lbl_Responsavel)
        Me.gb_Filtro.Controls.Add(Me.lab_Empresa)
        Me.gb_Filtro.Controls.Add(Me.txt_Entidade)
        Me.gb_Filtro.Controls.Add(Me.txt_Aeronave)
        Me.gb_Filtro.Controls.Add(Me.btn_Responsavel)
        Me.gb_Filtro.Controls.Add(Me.btn_Empresa)
        Me.gb_Filtro.Controls.Add(Me.lbl_Cidade)
        Me.gb_Filtro.Controls.Add(Me.lbl_Status)
        Me.gb_Filtro.Controls.Add(Me.lab_Responsavel)
        Me.gb_Filtro.Controls.Add(Me.lbl_Empresa)
        Me.gb_Filtro.Controls.Add(Me.btn_Cidade)
        Me.gb_Filtro.Controls.Add(Me.lab_Status)
        Me.gb_Filtro.Controls.Add(Me.txt_Responsavel)
        Me.gb_Filtro.Controls.Add(Me.txt_Filial)
        Me.gb_Filtro.Controls.Add(Me.lab_Cidade)
        Me.gb_Filtro.Controls.Add(Me.txt_Status)
        Me.gb_Filtro.Controls.Add(Me.txt_Tipo_Servico)
        Me.gb_Filtro.Controls.Add(Me.lab_Filial)
        Me.gb_Filtro.Controls.Add(Me.txt_Cidade)
        Me.gb_Filtro.Controls.Add(Me.lbl_Tipo_Servico)
        Me.gb_Filtro.Controls.Add(Me.lab_Tipo_Servico)
        Me.gb_Filtro.Controls.Add(Me.btn_Filial)
        Me.gb_Filtro.Controls.Add(Me.lbl_Filial)
        Me.gb_Filtro.Controls.Add(Me.btn_Tipo_Servico)
        Me.gb_Filtro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Filtro.Location = New System.Drawing.Point(11, 159)
        Me.gb_Filtro.Name = "gb_Filtro"
        Me.gb_Filtro.Size = New System.Drawing.Size(754, 381)
        Me.gb_Filtro.TabIndex = 6
        Me.gb_Filtro.TabStop = False
        Me.gb_Filtro.Text = "Opções de Filtro"
        '
        'frm_Rel_Aplicacao_Aerea
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(777, 577)
        Me.Controls.Add(Me.pnl_Principal)
        Me.Controls.Add(Me.bar_Menu)
        Me.KeyPreview = True
        Me.Name = "frm_Rel_Aplicacao_Aerea"
        Me.Tag = "3"
        Me.Text = "Relatórios de Aplicação Aérea"
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        Me.pnl_Principal.ResumeLayout(False)
        Me.pnl_Principal.PerformLayout()
        Me.gb_Filtro.ResumeLayout(False)
        Me.gb_Filtro.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
