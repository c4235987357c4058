Partial Class frm_Rel_Agricola_OLD
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Rel_Agricola_OLD))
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
        Me.lbl_SubGrupo = New System.Windows.Forms.Label()
        Me.btn_SubGrupo = New System.Windows.Forms.Button()
        Me.lab_SubGrupo = New System.Windows.Forms.Label()
        Me.txt_SubGrupo = New System.Windows.Forms.TextBox()
        Me.lbl_Entidade = New System.Windows.Forms.Label()
        Me.btn_Entidade = New System.Windows.Forms.Button()
        Me.lab_Entidade = New System.Windows.Forms.Label()
        Me.txt_Entidade = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lbl_Produto = New System.Windows.Forms.Label()
        Me.btn_Produto = New System.Windows.Forms.Button()
        Me.lab_Produto = New System.Windows.Forms.Label()
        Me.txt_Produto = New System.Windows.Forms.TextBox()
        Me.txt_DtInicial = New System.Windows.Forms.TextBox()
        Me.txt_DtFinal = New System.Windows.Forms.TextBox()
        Me.lbl_Operacao = New System.Windows.Forms.Label()
        Me.btn_Operacao = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_Operacao = New System.Windows.Forms.TextBox()
        Me.lbl_Status = New System.Windows.Forms.Label()
        Me.lab_Status = New System.Windows.Forms.Label()
        Me.txt_Status = New System.Windows.Forms.TextBox()
        Me.lbl_Classe = New System.Windows.Forms.Label()
        Me.btn_Classe = New System.Windows.Forms.Button()
        Me.lab_Classe = New System.Windows.Forms.Label()
        Me.txt_Classe = New System.Windows.Forms.TextBox()
        Me.txt_Variedade = New System.Windows.Forms.TextBox()
        Me.lab_Variedade = New System.Windows.Forms.Label()
        Me.btn_Variedade = New System.Windows.Forms.Button()
        Me.lbl_Variedade = New System.Windows.Forms.Label()
        Me.txt_Safra = New System.Windows.Forms.TextBox()
        Me.txt_Servicos = New System.Windows.Forms.TextBox()
        Me.lab_Safra = New System.Windows.Forms.Label()
        Me.lbl_Safra = New System.Windows.Forms.Label()
        Me.lab_PrServicos = New System.Windows.Forms.Label()
        Me.btn_Safra = New System.Windows.Forms.Button()
        Me.txt_Area = New System.Windows.Forms.TextBox()
        Me.lab_Area = New System.Windows.Forms.Label()
        Me.btn_Area = New System.Windows.Forms.Button()
        Me.lbl_Area = New System.Windows.Forms.Label()
        Me.lbl_Transportador = New System.Windows.Forms.Label()
        Me.btn_Transportador = New System.Windows.Forms.Button()
        Me.lab_Transportador = New System.Windows.Forms.Label()
        Me.txt_Transportador = New System.Windows.Forms.TextBox()
        Me.txt_Lavoura = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btn_Lavoura = New System.Windows.Forms.Button()
        Me.lbl_Lavoura = New System.Windows.Forms.Label()
        Me.bar_Menu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(43, 63)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 13)
        Me.Label15.TabIndex = 50
        Me.Label15.Text = "Data Final"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(38, 39)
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
        Me.cmb_Modelo.Location = New System.Drawing.Point(122, 83)
        Me.cmb_Modelo.Name = "cmb_Modelo"
        Me.cmb_Modelo.Size = New System.Drawing.Size(173, 21)
        Me.cmb_Modelo.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(57, 86)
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
        Me.cmb_Layout.Location = New System.Drawing.Point(122, 107)
        Me.cmb_Layout.Name = "cmb_Layout"
        Me.cmb_Layout.Size = New System.Drawing.Size(173, 21)
        Me.cmb_Layout.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(58, 110)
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
        Me.cmb_Relatorio.Items.AddRange(New Object() {"Extrato - Produtor", "Diário de Pesagem", "Saldos", "Movimentação de Produto"})
        Me.cmb_Relatorio.Location = New System.Drawing.Point(122, 131)
        Me.cmb_Relatorio.Name = "cmb_Relatorio"
        Me.cmb_Relatorio.Size = New System.Drawing.Size(173, 21)
        Me.cmb_Relatorio.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(48, 134)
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
        Me.bar_Menu.Size = New System.Drawing.Size(788, 25)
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
        Me.lbl_Empresa.Location = New System.Drawing.Point(210, 179)
        Me.lbl_Empresa.Name = "lbl_Empresa"
        Me.lbl_Empresa.Size = New System.Drawing.Size(59, 13)
        Me.lbl_Empresa.TabIndex = 61
        Me.lbl_Empresa.Text = "EMPRESA"
        '
        'btn_Empresa
        '
        Me.btn_Empresa.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Empresa.Location = New System.Drawing.Point(182, 174)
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
        Me.lab_Empresa.Location = New System.Drawing.Point(49, 179)
        Me.lab_Empresa.Name = "lab_Empresa"
        Me.lab_Empresa.Size = New System.Drawing.Size(48, 13)
        Me.lab_Empresa.TabIndex = 60
        Me.lab_Empresa.Text = "Empresa"
        '
        'txt_Empresa
        '
        Me.txt_Empresa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Empresa.Location = New System.Drawing.Point(122, 175)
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
        Me.lbl_Filial.Location = New System.Drawing.Point(210, 203)
        Me.lbl_Filial.Name = "lbl_Filial"
        Me.lbl_Filial.Size = New System.Drawing.Size(43, 13)
        Me.lbl_Filial.TabIndex = 65
        Me.lbl_Filial.Text = "FILIAL"
        '
        'btn_Filial
        '
        Me.btn_Filial.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Filial.Location = New System.Drawing.Point(182, 198)
        Me.btn_Filial.Name = "btn_Filial"
        Me.btn_Filial.Size = New System.Drawing.Size(25, 23)
        Me.btn_Filial.TabIndex = 8
        Me.btn_Filial.TabStop = False
        Me.btn_Filial.Text = "..."
        Me.btn_Filial.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Filial.UseVisualStyleBackColor = True
        '
        'lab_Filial
        '
        Me.lab_Filial.AutoSize = True
        Me.lab_Filial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Filial.Location = New System.Drawing.Point(70, 203)
        Me.lab_Filial.Name = "lab_Filial"
        Me.lab_Filial.Size = New System.Drawing.Size(27, 13)
        Me.lab_Filial.TabIndex = 64
        Me.lab_Filial.Text = "Filial"
        '
        'txt_Filial
        '
        Me.txt_Filial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Filial.Location = New System.Drawing.Point(122, 199)
        Me.txt_Filial.MaxLength = 6
        Me.txt_Filial.Name = "txt_Filial"
        Me.txt_Filial.Size = New System.Drawing.Size(60, 21)
        Me.txt_Filial.TabIndex = 7
        Me.txt_Filial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_SubGrupo
        '
        Me.lbl_SubGrupo.AutoSize = True
        Me.lbl_SubGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_SubGrupo.Location = New System.Drawing.Point(210, 251)
        Me.lbl_SubGrupo.Name = "lbl_SubGrupo"
        Me.lbl_SubGrupo.Size = New System.Drawing.Size(68, 13)
        Me.lbl_SubGrupo.TabIndex = 69
        Me.lbl_SubGrupo.Text = "SUBGRUPO"
        '
        'btn_SubGrupo
        '
        Me.btn_SubGrupo.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_SubGrupo.Location = New System.Drawing.Point(182, 246)
        Me.btn_SubGrupo.Name = "btn_SubGrupo"
        Me.btn_SubGrupo.Size = New System.Drawing.Size(25, 23)
        Me.btn_SubGrupo.TabIndex = 12
        Me.btn_SubGrupo.Text = "..."
        Me.btn_SubGrupo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_SubGrupo.UseVisualStyleBackColor = True
        '
        'lab_SubGrupo
        '
        Me.lab_SubGrupo.AutoSize = True
        Me.lab_SubGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_SubGrupo.Location = New System.Drawing.Point(43, 251)
        Me.lab_SubGrupo.Name = "lab_SubGrupo"
        Me.lab_SubGrupo.Size = New System.Drawing.Size(54, 13)
        Me.lab_SubGrupo.TabIndex = 68
        Me.lab_SubGrupo.Text = "SubGrupo"
        '
        'txt_SubGrupo
        '
        Me.txt_SubGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SubGrupo.Location = New System.Drawing.Point(122, 247)
        Me.txt_SubGrupo.MaxLength = 6
        Me.txt_SubGrupo.Name = "txt_SubGrupo"
        Me.txt_SubGrupo.Size = New System.Drawing.Size(60, 21)
        Me.txt_SubGrupo.TabIndex = 11
        Me.txt_SubGrupo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Entidade
        '
        Me.lbl_Entidade.AutoSize = True
        Me.lbl_Entidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Entidade.Location = New System.Drawing.Point(210, 275)
        Me.lbl_Entidade.Name = "lbl_Entidade"
        Me.lbl_Entidade.Size = New System.Drawing.Size(69, 13)
        Me.lbl_Entidade.TabIndex = 77
        Me.lbl_Entidade.Text = "PRODUTOR"
        '
        'btn_Entidade
        '
        Me.btn_Entidade.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Entidade.Location = New System.Drawing.Point(182, 270)
        Me.btn_Entidade.Name = "btn_Entidade"
        Me.btn_Entidade.Size = New System.Drawing.Size(25, 23)
        Me.btn_Entidade.TabIndex = 14
        Me.btn_Entidade.Text = "..."
        Me.btn_Entidade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Entidade.UseVisualStyleBackColor = True
        '
        'lab_Entidade
        '
        Me.lab_Entidade.AutoSize = True
        Me.lab_Entidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Entidade.Location = New System.Drawing.Point(40, 275)
        Me.lab_Entidade.Name = "lab_Entidade"
        Me.lab_Entidade.Size = New System.Drawing.Size(57, 13)
        Me.lab_Entidade.TabIndex = 76
        Me.lab_Entidade.Text = "Produtor"
        '
        'txt_Entidade
        '
        Me.txt_Entidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Entidade.Location = New System.Drawing.Point(122, 271)
        Me.txt_Entidade.MaxLength = 6
        Me.txt_Entidade.Name = "txt_Entidade"
        Me.txt_Entidade.Size = New System.Drawing.Size(60, 21)
        Me.txt_Entidade.TabIndex = 13
        Me.txt_Entidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(-2, 155)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(691, 13)
        Me.Label9.TabIndex = 78
        Me.Label9.Text = "__________________________________________________________________________________________________________________"
        '
        'lbl_Produto
        '
        Me.lbl_Produto.AutoSize = True
        Me.lbl_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Produto.Location = New System.Drawing.Point(209, 227)
        Me.lbl_Produto.Name = "lbl_Produto"
        Me.lbl_Produto.Size = New System.Drawing.Size(61, 13)
        Me.lbl_Produto.TabIndex = 82
        Me.lbl_Produto.Text = "PRODUTO"
        '
        'btn_Produto
        '
        Me.btn_Produto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Produto.Location = New System.Drawing.Point(182, 222)
        Me.btn_Produto.Name = "btn_Produto"
        Me.btn_Produto.Size = New System.Drawing.Size(25, 23)
        Me.btn_Produto.TabIndex = 10
        Me.btn_Produto.Text = "..."
        Me.btn_Produto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Produto.UseVisualStyleBackColor = True
        '
        'lab_Produto
        '
        Me.lab_Produto.AutoSize = True
        Me.lab_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Produto.Location = New System.Drawing.Point(52, 227)
        Me.lab_Produto.Name = "lab_Produto"
        Me.lab_Produto.Size = New System.Drawing.Size(45, 13)
        Me.lab_Produto.TabIndex = 81
        Me.lab_Produto.Text = "Produto"
        '
        'txt_Produto
        '
        Me.txt_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Produto.Location = New System.Drawing.Point(122, 223)
        Me.txt_Produto.MaxLength = 6
        Me.txt_Produto.Name = "txt_Produto"
        Me.txt_Produto.Size = New System.Drawing.Size(60, 21)
        Me.txt_Produto.TabIndex = 9
        Me.txt_Produto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_DtInicial
        '
        Me.txt_DtInicial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DtInicial.Location = New System.Drawing.Point(121, 35)
        Me.txt_DtInicial.MaxLength = 10
        Me.txt_DtInicial.Name = "txt_DtInicial"
        Me.txt_DtInicial.Size = New System.Drawing.Size(86, 21)
        Me.txt_DtInicial.TabIndex = 0
        Me.txt_DtInicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_DtFinal
        '
        Me.txt_DtFinal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DtFinal.Location = New System.Drawing.Point(121, 59)
        Me.txt_DtFinal.MaxLength = 10
        Me.txt_DtFinal.Name = "txt_DtFinal"
        Me.txt_DtFinal.Size = New System.Drawing.Size(86, 21)
        Me.txt_DtFinal.TabIndex = 1
        Me.txt_DtFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Operacao
        '
        Me.lbl_Operacao.AutoSize = True
        Me.lbl_Operacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Operacao.Location = New System.Drawing.Point(209, 299)
        Me.lbl_Operacao.Name = "lbl_Operacao"
        Me.lbl_Operacao.Size = New System.Drawing.Size(67, 13)
        Me.lbl_Operacao.TabIndex = 118
        Me.lbl_Operacao.Text = "OPERACAO"
        '
        'btn_Operacao
        '
        Me.btn_Operacao.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Operacao.Location = New System.Drawing.Point(182, 294)
        Me.btn_Operacao.Name = "btn_Operacao"
        Me.btn_Operacao.Size = New System.Drawing.Size(25, 23)
        Me.btn_Operacao.TabIndex = 16
        Me.btn_Operacao.TabStop = False
        Me.btn_Operacao.Text = "..."
        Me.btn_Operacao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Operacao.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(43, 299)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 117
        Me.Label7.Text = "Operação"
        '
        'txt_Operacao
        '
        Me.txt_Operacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Operacao.Location = New System.Drawing.Point(122, 295)
        Me.txt_Operacao.MaxLength = 6
        Me.txt_Operacao.Name = "txt_Operacao"
        Me.txt_Operacao.Size = New System.Drawing.Size(60, 21)
        Me.txt_Operacao.TabIndex = 15
        Me.txt_Operacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Status
        '
        Me.lbl_Status.AutoSize = True
        Me.lbl_Status.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Status.Location = New System.Drawing.Point(188, 323)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(51, 13)
        Me.lbl_Status.TabIndex = 18
        Me.lbl_Status.Text = "STATUS"
        '
        'lab_Status
        '
        Me.lab_Status.AutoSize = True
        Me.lab_Status.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Status.Location = New System.Drawing.Point(59, 323)
        Me.lab_Status.Name = "lab_Status"
        Me.lab_Status.Size = New System.Drawing.Size(38, 13)
        Me.lab_Status.TabIndex = 121
        Me.lab_Status.Text = "Status"
        '
        'txt_Status
        '
        Me.txt_Status.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Status.Location = New System.Drawing.Point(122, 319)
        Me.txt_Status.MaxLength = 6
        Me.txt_Status.Name = "txt_Status"
        Me.txt_Status.Size = New System.Drawing.Size(60, 21)
        Me.txt_Status.TabIndex = 17
        Me.txt_Status.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Classe
        '
        Me.lbl_Classe.AutoSize = True
        Me.lbl_Classe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Classe.Location = New System.Drawing.Point(209, 371)
        Me.lbl_Classe.Name = "lbl_Classe"
        Me.lbl_Classe.Size = New System.Drawing.Size(48, 13)
        Me.lbl_Classe.TabIndex = 237
        Me.lbl_Classe.Text = "CLASSE"
        '
        'btn_Classe
        '
        Me.btn_Classe.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Classe.Location = New System.Drawing.Point(182, 366)
        Me.btn_Classe.Name = "btn_Classe"
        Me.btn_Classe.Size = New System.Drawing.Size(25, 23)
        Me.btn_Classe.TabIndex = 22
        Me.btn_Classe.TabStop = False
        Me.btn_Classe.Text = "..."
        Me.btn_Classe.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Classe.UseVisualStyleBackColor = True
        '
        'lab_Classe
        '
        Me.lab_Classe.AutoSize = True
        Me.lab_Classe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Classe.Location = New System.Drawing.Point(59, 371)
        Me.lab_Classe.Name = "lab_Classe"
        Me.lab_Classe.Size = New System.Drawing.Size(38, 13)
        Me.lab_Classe.TabIndex = 236
        Me.lab_Classe.Text = "Classe"
        '
        'txt_Classe
        '
        Me.txt_Classe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Classe.Location = New System.Drawing.Point(122, 367)
        Me.txt_Classe.MaxLength = 6
        Me.txt_Classe.Name = "txt_Classe"
        Me.txt_Classe.Size = New System.Drawing.Size(60, 21)
        Me.txt_Classe.TabIndex = 21
        Me.txt_Classe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Variedade
        '
        Me.txt_Variedade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Variedade.Location = New System.Drawing.Point(122, 343)
        Me.txt_Variedade.MaxLength = 6
        Me.txt_Variedade.Name = "txt_Variedade"
        Me.txt_Variedade.Size = New System.Drawing.Size(60, 21)
        Me.txt_Variedade.TabIndex = 19
        Me.txt_Variedade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lab_Variedade
        '
        Me.lab_Variedade.AutoSize = True
        Me.lab_Variedade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Variedade.Location = New System.Drawing.Point(42, 347)
        Me.lab_Variedade.Name = "lab_Variedade"
        Me.lab_Variedade.Size = New System.Drawing.Size(55, 13)
        Me.lab_Variedade.TabIndex = 234
        Me.lab_Variedade.Text = "Variedade"
        '
        'btn_Variedade
        '
        Me.btn_Variedade.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Variedade.Location = New System.Drawing.Point(182, 342)
        Me.btn_Variedade.Name = "btn_Variedade"
        Me.btn_Variedade.Size = New System.Drawing.Size(25, 23)
        Me.btn_Variedade.TabIndex = 20
        Me.btn_Variedade.TabStop = False
        Me.btn_Variedade.Text = "..."
        Me.btn_Variedade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Variedade.UseVisualStyleBackColor = True
        '
        'lbl_Variedade
        '
        Me.lbl_Variedade.AutoSize = True
        Me.lbl_Variedade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Variedade.Location = New System.Drawing.Point(209, 347)
        Me.lbl_Variedade.Name = "lbl_Variedade"
        Me.lbl_Variedade.Size = New System.Drawing.Size(71, 13)
        Me.lbl_Variedade.TabIndex = 235
        Me.lbl_Variedade.Text = "VARIEDADE"
        '
        'txt_Safra
        '
        Me.txt_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Safra.Location = New System.Drawing.Point(122, 391)
        Me.txt_Safra.MaxLength = 6
        Me.txt_Safra.Name = "txt_Safra"
        Me.txt_Safra.Size = New System.Drawing.Size(60, 21)
        Me.txt_Safra.TabIndex = 23
        Me.txt_Safra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Servicos
        '
        Me.txt_Servicos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Servicos.Location = New System.Drawing.Point(121, 463)
        Me.txt_Servicos.Name = "txt_Servicos"
        Me.txt_Servicos.Size = New System.Drawing.Size(86, 21)
        Me.txt_Servicos.TabIndex = 29
        Me.txt_Servicos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lab_Safra
        '
        Me.lab_Safra.AutoSize = True
        Me.lab_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Safra.Location = New System.Drawing.Point(64, 395)
        Me.lab_Safra.Name = "lab_Safra"
        Me.lab_Safra.Size = New System.Drawing.Size(33, 13)
        Me.lab_Safra.TabIndex = 241
        Me.lab_Safra.Text = "Safra"
        '
        'lbl_Safra
        '
        Me.lbl_Safra.AutoSize = True
        Me.lbl_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Safra.Location = New System.Drawing.Point(209, 395)
        Me.lbl_Safra.Name = "lbl_Safra"
        Me.lbl_Safra.Size = New System.Drawing.Size(44, 13)
        Me.lbl_Safra.TabIndex = 242
        Me.lbl_Safra.Text = "SAFRA"
        '
        'lab_PrServicos
        '
        Me.lab_PrServicos.AutoSize = True
        Me.lab_PrServicos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_PrServicos.Location = New System.Drawing.Point(6, 467)
        Me.lab_PrServicos.Name = "lab_PrServicos"
        Me.lab_PrServicos.Size = New System.Drawing.Size(91, 13)
        Me.lab_PrServicos.TabIndex = 243
        Me.lab_PrServicos.Text = "% Desc. Serviços"
        '
        'btn_Safra
        '
        Me.btn_Safra.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Safra.Location = New System.Drawing.Point(182, 390)
        Me.btn_Safra.Name = "btn_Safra"
        Me.btn_Safra.Size = New System.Drawing.Size(25, 23)
        Me.btn_Safra.TabIndex = 24
        Me.btn_Safra.TabStop = False
        Me.btn_Safra.Text = "..."
        Me.btn_Safra.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Safra.UseVisualStyleBackColor = True
        '
        'txt_Area
        '
        Me.txt_Area.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Area.Location = New System.Drawing.Point(122, 415)
        Me.txt_Area.MaxLength = 6
        Me.txt_Area.Name = "txt_Area"
        Me.txt_Area.Size = New System.Drawing.Size(60, 21)
        Me.txt_Area.TabIndex = 25
        Me.txt_Area.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lab_Area
        '
        Me.lab_Area.AutoSize = True
        Me.lab_Area.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Area.Location = New System.Drawing.Point(67, 419)
        Me.lab_Area.Name = "lab_Area"
        Me.lab_Area.Size = New System.Drawing.Size(30, 13)
        Me.lab_Area.TabIndex = 246
        Me.lab_Area.Text = "Area"
        '
        'btn_Area
        '
        Me.btn_Area.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Area.Location = New System.Drawing.Point(182, 414)
        Me.btn_Area.Name = "btn_Area"
        Me.btn_Area.Size = New System.Drawing.Size(25, 23)
        Me.btn_Area.TabIndex = 26
        Me.btn_Area.TabStop = False
        Me.btn_Area.Text = "..."
        Me.btn_Area.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Area.UseVisualStyleBackColor = True
        '
        'lbl_Area
        '
        Me.lbl_Area.AutoSize = True
        Me.lbl_Area.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Area.Location = New System.Drawing.Point(209, 419)
        Me.lbl_Area.Name = "lbl_Area"
        Me.lbl_Area.Size = New System.Drawing.Size(37, 13)
        Me.lbl_Area.TabIndex = 247
        Me.lbl_Area.Text = "AREA"
        '
        'lbl_Transportador
        '
        Me.lbl_Transportador.AutoSize = True
        Me.lbl_Transportador.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Transportador.Location = New System.Drawing.Point(208, 443)
        Me.lbl_Transportador.Name = "lbl_Transportador"
        Me.lbl_Transportador.Size = New System.Drawing.Size(106, 13)
        Me.lbl_Transportador.TabIndex = 251
        Me.lbl_Transportador.Text = "TRANSPORTADOR"
        '
        'btn_Transportador
        '
        Me.btn_Transportador.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Transportador.Location = New System.Drawing.Point(181, 438)
        Me.btn_Transportador.Name = "btn_Transportador"
        Me.btn_Transportador.Size = New System.Drawing.Size(25, 23)
        Me.btn_Transportador.TabIndex = 28
        Me.btn_Transportador.TabStop = False
        Me.btn_Transportador.Text = "..."
        Me.btn_Transportador.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Transportador.UseVisualStyleBackColor = True
        '
        'lab_Transportador
        '
        Me.lab_Transportador.AutoSize = True
        Me.lab_Transportador.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Transportador.Location = New System.Drawing.Point(21, 443)
        Me.lab_Transportador.Name = "lab_Transportador"
        Me.lab_Transportador.Size = New System.Drawing.Size(76, 13)
        Me.lab_Transportador.TabIndex = 250
        Me.lab_Transportador.Text = "Transportador"
        '
        'txt_Transportador
        '
        Me.txt_Transportador.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Transportador.Location = New System.Drawing.Point(121, 439)
        Me.txt_Transportador.MaxLength = 6
        Me.txt_Transportador.Name = "txt_Transportador"
        Me.txt_Transportador.Size = New System.Drawing.Size(60, 21)
        Me.txt_Transportador.TabIndex = 27
        Me.txt_Transportador.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Lavoura
        '
        Me.txt_Lavoura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Lavoura.Location = New System.Drawing.Point(121, 487)
        Me.txt_Lavoura.MaxLength = 9
        Me.txt_Lavoura.Name = "txt_Lavoura"
        Me.txt_Lavoura.Size = New System.Drawing.Size(60, 21)
        Me.txt_Lavoura.TabIndex = 30
        Me.txt_Lavoura.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(51, 491)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(46, 13)
        Me.Label20.TabIndex = 254
        Me.Label20.Text = "Lavoura"
        '
        'btn_Lavoura
        '
        Me.btn_Lavoura.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Lavoura.Location = New System.Drawing.Point(181, 486)
        Me.btn_Lavoura.Name = "btn_Lavoura"
        Me.btn_Lavoura.Size = New System.Drawing.Size(25, 23)
        Me.btn_Lavoura.TabIndex = 31
        Me.btn_Lavoura.TabStop = False
        Me.btn_Lavoura.Text = "..."
        Me.btn_Lavoura.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Lavoura.UseVisualStyleBackColor = True
        '
        'lbl_Lavoura
        '
        Me.lbl_Lavoura.AutoSize = True
        Me.lbl_Lavoura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Lavoura.Location = New System.Drawing.Point(208, 491)
        Me.lbl_Lavoura.Name = "lbl_Lavoura"
        Me.lbl_Lavoura.Size = New System.Drawing.Size(60, 13)
        Me.lbl_Lavoura.TabIndex = 255
        Me.lbl_Lavoura.Text = "LAVOURA"
        '
        'frm_Rel_Agricola
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(788, 570)
        Me.Controls.Add(Me.txt_Lavoura)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.btn_Lavoura)
        Me.Controls.Add(Me.lbl_Lavoura)
        Me.Controls.Add(Me.lbl_Transportador)
        Me.Controls.Add(Me.btn_Transportador)
        Me.Controls.Add(Me.lab_Transportador)
        Me.Controls.Add(Me.txt_Transportador)
        Me.Controls.Add(Me.txt_Area)
        Me.Controls.Add(Me.lab_Area)
        Me.Controls.Add(Me.btn_Area)
        Me.Controls.Add(Me.lbl_Area)
        Me.Controls.Add(Me.txt_Safra)
        Me.Controls.Add(Me.txt_Servicos)
        Me.Controls.Add(Me.lab_Safra)
        Me.Controls.Add(Me.lbl_Safra)
        Me.Controls.Add(Me.lab_PrServicos)
        Me.Controls.Add(Me.btn_Safra)
        Me.Controls.Add(Me.lbl_Classe)
        Me.Controls.Add(Me.btn_Classe)
        Me.Controls.Add(Me.lab_Classe)
        Me.Controls.Add(Me.txt_Classe)
        Me.Controls.Add(Me.txt_Variedade)
        Me.Controls.Add(Me.lab_Variedade)
        Me.Controls.Add(Me.btn_Variedade)
        Me.Controls.Add(Me.lbl_Variedade)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.lab_Status)
        Me.Controls.Add(Me.txt_Status)
        Me.Controls.Add(Me.lbl_Operacao)
        Me.Controls.Add(Me.btn_Operacao)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txt_Operacao)
        Me.Controls.Add(Me.txt_DtInicial)
        Me.Controls.Add(Me.txt_DtFinal)
        Me.Controls.Add(Me.lbl_Produto)
        Me.Controls.Add(Me.btn_Produto)
        Me.Controls.Add(Me.lab_Produto)
        Me.Controls.Add(Me.txt_Produto)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lbl_Entidade)
        Me.Controls.Add(Me.btn_Entidade)
        Me.Controls.Add(Me.lab_Entidade)
        Me.Controls.Add(Me.txt_Entidade)
        Me.Controls.Add(Me.lbl_SubGrupo)
        Me.Controls.Add(Me.btn_SubGrupo)
        Me.Controls.Add(Me.lab_SubGrupo)
        Me.Controls.Add(Me.txt_SubGrupo)
        Me.Controls.Add(Me.lbl_Filial)
        Me.Controls.Add(Me.btn_Filial)
        Me.Controls.Add(Me.lab_Filial)
        Me.Controls.Add(Me.txt_Filial)
        Me.Controls.Add(Me.lbl_Empresa)
        Me.Controls.Add(Me.btn_Empresa)
        Me.Controls.Add(Me.lab_Empresa)
        Me.Controls.Add(Me.txt_Empresa)
        Me.Controls.Add(Me.bar_Menu)
        Me.Controls.Add(Me.cmb_Relatorio)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmb_Layout)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmb_Modelo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.KeyPreview = True
        Me.Name = "frm_Rel_Agricola"
        Me.Tag = "3"
        Me.Text = "Relatórios de Cereais"
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
