Partial Class frm_Rel_Agricola
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Rel_Agricola))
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
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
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
        Me.cmb_Modo_Impressao = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnl_Principal = New System.Windows.Forms.Panel()
        Me.gb_Filtro = New System.Windows.Forms.GroupBox()
        Me.txtSilo = New System.Windows.Forms.TextBox()
        Me.labSilo = New System.Windows.Forms.Label()
        Me.btnSilo = New System.Windows.Forms.Button()
        Me.lblSilo = New System.Windows.Forms.Label()
        Me.lblVeiculo = New System.Windows.Forms.Label()
        Me.btnVeiculo = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtVeiculo = New System.Windows.Forms.TextBox()
        Me.lblUnidadeProdutiva = New System.Windows.Forms.Label()
        Me.btnUnidadeProdutiva = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtUnidadeProdutiva = New System.Windows.Forms.TextBox()
        Me.cmb_Resultado_Teste = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmb_Soja_Monsanto = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl_Outro_Recebedor = New System.Windows.Forms.Label()
        Me.lbl_Contrato = New System.Windows.Forms.Label()
        Me.btn_Contrato = New System.Windows.Forms.Button()
        Me.btn_Outro_Recebedor = New System.Windows.Forms.Button()
        Me.lab_Contrato = New System.Windows.Forms.Label()
        Me.lab_Outro_Recebedor = New System.Windows.Forms.Label()
        Me.txt_Contrato = New System.Windows.Forms.TextBox()
        Me.txt_Outro_Recebedor = New System.Windows.Forms.TextBox()
        Me.bar_Menu.SuspendLayout()
        Me.pnl_Principal.SuspendLayout()
        Me.gb_Filtro.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(54, 31)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 13)
        Me.Label15.TabIndex = 50
        Me.Label15.Text = "Data Final"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(49, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 13)
        Me.Label14.TabIndex = 49
        Me.Label14.Text = "Data Inicial"
        '
        'cmb_Modelo
        '
        Me.cmb_Modelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Modelo.FormattingEnabled = True
        Me.cmb_Modelo.Items.AddRange(New Object() {"Análitico", "Sintético"})
        Me.cmb_Modelo.Location = New System.Drawing.Point(133, 51)
        Me.cmb_Modelo.Name = "cmb_Modelo"
        Me.cmb_Modelo.Size = New System.Drawing.Size(173, 21)
        Me.cmb_Modelo.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(68, 54)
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
        Me.cmb_Layout.Location = New System.Drawing.Point(133, 75)
        Me.cmb_Layout.Name = "cmb_Layout"
        Me.cmb_Layout.Size = New System.Drawing.Size(173, 21)
        Me.cmb_Layout.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(69, 78)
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
        Me.cmb_Relatorio.Items.AddRange(New Object() {"Extrato - Produtor", "Reporte Mensal", "Diário de Pesagem", "Saldos", "Movimentação de Produto"})
        Me.cmb_Relatorio.Location = New System.Drawing.Point(133, 99)
        Me.cmb_Relatorio.Name = "cmb_Relatorio"
        Me.cmb_Relatorio.Size = New System.Drawing.Size(173, 21)
        Me.cmb_Relatorio.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(59, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Relatório"
        '
        'bar_Menu
        '
        Me.bar_Menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Ajuda, Me.btn_Executar, Me.ToolStripSeparator1, Me.btn_Informacao, Me.btn_Sair, Me.ToolStripButton1})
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
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'lbl_Empresa
        '
        Me.lbl_Empresa.AutoSize = True
        Me.lbl_Empresa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Empresa.Location = New System.Drawing.Point(210, 23)
        Me.lbl_Empresa.Name = "lbl_Empresa"
        Me.lbl_Empresa.Size = New System.Drawing.Size(59, 13)
        Me.lbl_Empresa.TabIndex = 61
        Me.lbl_Empresa.Text = "EMPRESA"
        '
        'btn_Empresa
        '
        Me.btn_Empresa.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Empresa.Location = New System.Drawing.Point(182, 18)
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
        Me.lab_Empresa.Location = New System.Drawing.Point(50, 23)
        Me.lab_Empresa.Name = "lab_Empresa"
        Me.lab_Empresa.Size = New System.Drawing.Size(48, 13)
        Me.lab_Empresa.TabIndex = 60
        Me.lab_Empresa.Text = "Empresa"
        '
        'txt_Empresa
        '
        Me.txt_Empresa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Empresa.Location = New System.Drawing.Point(122, 19)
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
        Me.lbl_Filial.Location = New System.Drawing.Point(210, 47)
        Me.lbl_Filial.Name = "lbl_Filial"
        Me.lbl_Filial.Size = New System.Drawing.Size(43, 13)
        Me.lbl_Filial.TabIndex = 65
        Me.lbl_Filial.Text = "FILIAL"
        '
        'btn_Filial
        '
        Me.btn_Filial.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Filial.Location = New System.Drawing.Point(182, 42)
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
        Me.lab_Filial.Location = New System.Drawing.Point(71, 47)
        Me.lab_Filial.Name = "lab_Filial"
        Me.lab_Filial.Size = New System.Drawing.Size(27, 13)
        Me.lab_Filial.TabIndex = 64
        Me.lab_Filial.Text = "Filial"
        '
        'txt_Filial
        '
        Me.txt_Filial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Filial.Location = New System.Drawing.Point(122, 43)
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
        Me.lbl_SubGrupo.Location = New System.Drawing.Point(210, 95)
        Me.lbl_SubGrupo.Name = "lbl_SubGrupo"
        Me.lbl_SubGrupo.Size = New System.Drawing.Size(68, 13)
        Me.lbl_SubGrupo.TabIndex = 69
        Me.lbl_SubGrupo.Text = "SUBGRUPO"
        '
        'btn_SubGrupo
        '
        Me.btn_SubGrupo.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_SubGrupo.Location = New System.Drawing.Point(182, 90)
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
        Me.lab_SubGrupo.Location = New System.Drawing.Point(44, 95)
        Me.lab_SubGrupo.Name = "lab_SubGrupo"
        Me.lab_SubGrupo.Size = New System.Drawing.Size(54, 13)
        Me.lab_SubGrupo.TabIndex = 68
        Me.lab_SubGrupo.Text = "SubGrupo"
        '
        'txt_SubGrupo
        '
        Me.txt_SubGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SubGrupo.Location = New System.Drawing.Point(122, 91)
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
        Me.lbl_Entidade.Location = New System.Drawing.Point(210, 119)
        Me.lbl_Entidade.Name = "lbl_Entidade"
        Me.lbl_Entidade.Size = New System.Drawing.Size(69, 13)
        Me.lbl_Entidade.TabIndex = 77
        Me.lbl_Entidade.Text = "PRODUTOR"
        '
        'btn_Entidade
        '
        Me.btn_Entidade.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Entidade.Location = New System.Drawing.Point(182, 114)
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
        Me.lab_Entidade.Location = New System.Drawing.Point(41, 119)
        Me.lab_Entidade.Name = "lab_Entidade"
        Me.lab_Entidade.Size = New System.Drawing.Size(57, 13)
        Me.lab_Entidade.TabIndex = 76
        Me.lab_Entidade.Text = "Produtor"
        '
        'txt_Entidade
        '
        Me.txt_Entidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Entidade.Location = New System.Drawing.Point(122, 115)
        Me.txt_Entidade.MaxLength = 6
        Me.txt_Entidade.Name = "txt_Entidade"
        Me.txt_Entidade.Size = New System.Drawing.Size(60, 21)
        Me.txt_Entidade.TabIndex = 13
        Me.txt_Entidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Produto
        '
        Me.lbl_Produto.AutoSize = True
        Me.lbl_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Produto.Location = New System.Drawing.Point(209, 71)
        Me.lbl_Produto.Name = "lbl_Produto"
        Me.lbl_Produto.Size = New System.Drawing.Size(61, 13)
        Me.lbl_Produto.TabIndex = 82
        Me.lbl_Produto.Text = "PRODUTO"
        '
        'btn_Produto
        '
        Me.btn_Produto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Produto.Location = New System.Drawing.Point(182, 66)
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
        Me.lab_Produto.Location = New System.Drawing.Point(53, 71)
        Me.lab_Produto.Name = "lab_Produto"
        Me.lab_Produto.Size = New System.Drawing.Size(45, 13)
        Me.lab_Produto.TabIndex = 81
        Me.lab_Produto.Text = "Produto"
        '
        'txt_Produto
        '
        Me.txt_Produto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Produto.Location = New System.Drawing.Point(122, 67)
        Me.txt_Produto.MaxLength = 6
        Me.txt_Produto.Name = "txt_Produto"
        Me.txt_Produto.Size = New System.Drawing.Size(60, 21)
        Me.txt_Produto.TabIndex = 9
        Me.txt_Produto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_DtInicial
        '
        Me.txt_DtInicial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DtInicial.Location = New System.Drawing.Point(132, 3)
        Me.txt_DtInicial.MaxLength = 10
        Me.txt_DtInicial.Name = "txt_DtInicial"
        Me.txt_DtInicial.Size = New System.Drawing.Size(86, 21)
        Me.txt_DtInicial.TabIndex = 0
        Me.txt_DtInicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_DtFinal
        '
        Me.txt_DtFinal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DtFinal.Location = New System.Drawing.Point(132, 27)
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
        Me.lbl_Operacao.Location = New System.Drawing.Point(209, 143)
        Me.lbl_Operacao.Name = "lbl_Operacao"
        Me.lbl_Operacao.Size = New System.Drawing.Size(67, 13)
        Me.lbl_Operacao.TabIndex = 118
        Me.lbl_Operacao.Text = "OPERACAO"
        '
        'btn_Operacao
        '
        Me.btn_Operacao.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Operacao.Location = New System.Drawing.Point(182, 138)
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
        Me.Label7.Location = New System.Drawing.Point(44, 143)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 117
        Me.Label7.Text = "Operação"
        '
        'txt_Operacao
        '
        Me.txt_Operacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Operacao.Location = New System.Drawing.Point(122, 139)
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
        Me.lbl_Status.Location = New System.Drawing.Point(188, 167)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(51, 13)
        Me.lbl_Status.TabIndex = 18
        Me.lbl_Status.Text = "STATUS"
        '
        'lab_Status
        '
        Me.lab_Status.AutoSize = True
        Me.lab_Status.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Status.Location = New System.Drawing.Point(60, 167)
        Me.lab_Status.Name = "lab_Status"
        Me.lab_Status.Size = New System.Drawing.Size(38, 13)
        Me.lab_Status.TabIndex = 121
        Me.lab_Status.Text = "Status"
        '
        'txt_Status
        '
        Me.txt_Status.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Status.Location = New System.Drawing.Point(122, 163)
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
        Me.lbl_Classe.Location = New System.Drawing.Point(209, 215)
        Me.lbl_Classe.Name = "lbl_Classe"
        Me.lbl_Classe.Size = New System.Drawing.Size(48, 13)
        Me.lbl_Classe.TabIndex = 237
        Me.lbl_Classe.Text = "CLASSE"
        '
        'btn_Classe
        '
        Me.btn_Classe.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Classe.Location = New System.Drawing.Point(182, 210)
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
        Me.lab_Classe.Location = New System.Drawing.Point(60, 215)
        Me.lab_Classe.Name = "lab_Classe"
        Me.lab_Classe.Size = New System.Drawing.Size(38, 13)
        Me.lab_Classe.TabIndex = 236
        Me.lab_Classe.Text = "Classe"
        '
        'txt_Classe
        '
        Me.txt_Classe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Classe.Location = New System.Drawing.Point(122, 211)
        Me.txt_Classe.MaxLength = 6
        Me.txt_Classe.Name = "txt_Classe"
        Me.txt_Classe.Size = New System.Drawing.Size(60, 21)
        Me.txt_Classe.TabIndex = 21
        Me.txt_Classe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Variedade
        '
        Me.txt_Variedade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Variedade.Location = New System.Drawing.Point(122, 187)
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
        Me.lab_Variedade.Location = New System.Drawing.Point(43, 191)
        Me.lab_Variedade.Name = "lab_Variedade"
        Me.lab_Variedade.Size = New System.Drawing.Size(55, 13)
        Me.lab_Variedade.TabIndex = 234
        Me.lab_Variedade.Text = "Variedade"
        '
        'btn_Variedade
        '
        Me.btn_Variedade.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Variedade.Location = New System.Drawing.Point(182, 186)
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
        Me.lbl_Variedade.Location = New System.Drawing.Point(209, 191)
        Me.lbl_Variedade.Name = "lbl_Variedade"
        Me.lbl_Variedade.Size = New System.Drawing.Size(71, 13)
        Me.lbl_Variedade.TabIndex = 235
        Me.lbl_Variedade.Text = "VARIEDADE"
        '
        'txt_Safra
        '
        Me.txt_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Safra.Location = New System.Drawing.Point(122, 235)
        Me.txt_Safra.MaxLength = 6
        Me.txt_Safra.Name = "txt_Safra"
        Me.txt_Safra.Size = New System.Drawing.Size(60, 21)
        Me.txt_Safra.TabIndex = 23
        Me.txt_Safra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Servicos
        '
        Me.txt_Servicos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Servicos.Location = New System.Drawing.Point(122, 357)
        Me.txt_Servicos.Name = "txt_Servicos"
        Me.txt_Servicos.Size = New System.Drawing.Size(86, 21)
        Me.txt_Servicos.TabIndex = 29
        Me.txt_Servicos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lab_Safra
        '
        Me.lab_Safra.AutoSize = True
        Me.lab_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Safra.Location = New System.Drawing.Point(65, 239)
        Me.lab_Safra.Name = "lab_Safra"
        Me.lab_Safra.Size = New System.Drawing.Size(33, 13)
        Me.lab_Safra.TabIndex = 241
        Me.lab_Safra.Text = "Safra"
        '
        'lbl_Safra
        '
        Me.lbl_Safra.AutoSize = True
        Me.lbl_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Safra.Location = New System.Drawing.Point(209, 239)
        Me.lbl_Safra.Name = "lbl_Safra"
        Me.lbl_Safra.Size = New System.Drawing.Size(44, 13)
        Me.lbl_Safra.TabIndex = 242
        Me.lbl_Safra.Text = "SAFRA"
        '
        'lab_PrServicos
        '
        Me.lab_PrServicos.AutoSize = True
        Me.lab_PrServicos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_PrServicos.Location = New System.Drawing.Point(8, 361)
        Me.lab_PrServicos.Name = "lab_PrServicos"
        Me.lab_PrServicos.Size = New System.Drawing.Size(91, 13)
        Me.lab_PrServicos.TabIndex = 243
        Me.lab_PrServicos.Text = "% Desc. Serviços"
        '
        'btn_Safra
        '
        Me.btn_Safra.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Safra.Location = New System.Drawing.Point(182, 234)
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
        Me.txt_Area.Location = New System.Drawing.Point(122, 259)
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
        Me.lab_Area.Location = New System.Drawing.Point(68, 263)
        Me.lab_Area.Name = "lab_Area"
        Me.lab_Area.Size = New System.Drawing.Size(30, 13)
        Me.lab_Area.TabIndex = 246
        Me.lab_Area.Text = "Area"
        '
        'btn_Area
        '
        Me.btn_Area.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Area.Location = New System.Drawing.Point(182, 258)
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
        Me.lbl_Area.Location = New System.Drawing.Point(209, 263)
        Me.lbl_Area.Name = "lbl_Area"
        Me.lbl_Area.Size = New System.Drawing.Size(37, 13)
        Me.lbl_Area.TabIndex = 247
        Me.lbl_Area.Text = "AREA"
        '
        'lbl_Transportador
        '
        Me.lbl_Transportador.AutoSize = True
        Me.lbl_Transportador.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Transportador.Location = New System.Drawing.Point(208, 313)
        Me.lbl_Transportador.Name = "lbl_Transportador"
        Me.lbl_Transportador.Size = New System.Drawing.Size(106, 13)
        Me.lbl_Transportador.TabIndex = 251
        Me.lbl_Transportador.Text = "TRANSPORTADOR"
        '
        'btn_Transportador
        '
        Me.btn_Transportador.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Transportador.Location = New System.Drawing.Point(181, 308)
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
        Me.lab_Transportador.Location = New System.Drawing.Point(22, 313)
        Me.lab_Transportador.Name = "lab_Transportador"
        Me.lab_Transportador.Size = New System.Drawing.Size(76, 13)
        Me.lab_Transportador.TabIndex = 250
        Me.lab_Transportador.Text = "Transportador"
        '
        'txt_Transportador
        '
        Me.txt_Transportador.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Transportador.Location = New System.Drawing.Point(121, 309)
        Me.txt_Transportador.MaxLength = 6
        Me.txt_Transportador.Name = "txt_Transportador"
        Me.txt_Transportador.Size = New System.Drawing.Size(60, 21)
        Me.txt_Transportador.TabIndex = 28
        Me.txt_Transportador.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Lavoura
        '
        Me.txt_Lavoura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Lavoura.Location = New System.Drawing.Point(122, 381)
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
        Me.Label20.Location = New System.Drawing.Point(53, 385)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(46, 13)
        Me.Label20.TabIndex = 254
        Me.Label20.Text = "Lavoura"
        '
        'btn_Lavoura
        '
        Me.btn_Lavoura.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Lavoura.Location = New System.Drawing.Point(182, 380)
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
        Me.lbl_Lavoura.Location = New System.Drawing.Point(209, 385)
        Me.lbl_Lavoura.Name = "lbl_Lavoura"
        Me.lbl_Lavoura.Size = New System.Drawing.Size(60, 13)
        Me.lbl_Lavoura.TabIndex = 255
        Me.lbl_Lavoura.Text = "LAVOURA"
        '
        'cmb_Modo_Impressao
        '
        Me.cmb_Modo_Impressao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Modo_Impressao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_Modo_Impressao.FormattingEnabled = True
        Me.cmb_Modo_Impressao.Items.AddRange(New Object() {"Gráfico", "Texto"})
        Me.cmb_Modo_Impressao.Location = New System.Drawing.Point(133, 123)
        Me.cmb_Modo_Impressao.Name = "cmb_Modo_Impressao"
        Me.cmb_Modo_Impressao.Size = New System.Drawing.Size(173, 21)
        Me.cmb_Modo_Impressao.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 13)
        Me.Label4.TabIndex = 257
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
        Me.pnl_Principal.Size = New System.Drawing.Size(788, 699)
        Me.pnl_Principal.TabIndex = 1
        '
        'gb_Filtro
        '
        Me.gb_Filtro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Filtro.Controls.Add(Me.txtSilo)
        Me.gb_Filtro.Controls.Add(Me.labSilo)
        Me.gb_Filtro.Controls.Add(Me.btnSilo)
        Me.gb_Filtro.Controls.Add(Me.lblSilo)
        Me.gb_Filtro.Controls.Add(Me.lblVeiculo)
        Me.gb_Filtro.Controls.Add(Me.btnVeiculo)
        Me.gb_Filtro.Controls.Add(Me.Label10)
        Me.gb_Filtro.Controls.Add(Me.txtVeiculo)
        Me.gb_Filtro.Controls.Add(Me.lblUnidadeProdutiva)
        Me.gb_Filtro.Controls.Add(Me.btnUnidadeProdutiva)
        Me.gb_Filtro.Controls.Add(Me.Label9)
        Me.gb_Filtro.Controls.Add(Me.txtUnidadeProdutiva)
        Me.gb_Filtro.Controls.Add(Me.cmb_Resultado_Teste)
        Me.gb_Filtro.Controls.Add(Me.Label6)
        Me.gb_Filtro.Controls.Add(Me.cmb_Soja_Monsanto)
        Me.gb_Filtro.Controls.Add(Me.Label5)
        Me.gb_Filtro.Controls.Add(Me.lbl_Outro_Recebedor)
        Me.gb_Filtro.Controls.Add(Me.lbl_Contrato)
        Me.gb_Filtro.Controls.Add(Me.btn_Contrato)
        Me.gb_Filtro.Controls.Add(Me.btn_Outro_Recebedor)
        Me.gb_Filtro.Controls.Add(Me.lab_Contrato)
        Me.gb_Filtro.Controls.Add(Me.lab_Outro_Recebedor)
        Me.gb_Filtro.Controls.Add(Me.txt_Contrato)
        Me.gb_Filtro.Controls.Add(Me.txt_Lavoura)
        Me.gb_Filtro.Controls.Add(Me.txt_Outro_Recebedor)
        Me.gb_Filtro.Controls.Add(Me.btn_Operacao)
        Me.gb_Filtro.Controls.Add(Me.Label7)
        Me.gb_Filtro.Controls.Add(Me.lbl_Operacao)
        Me.gb_Filtro.Controls.Add(Me.txt_Operacao)
        Me.gb_Filtro.Controls.Add(Me.txt_Status)
        Me.gb_Filtro.Controls.Add(Me.lab_Status)
        Me.gb_Filtro.Controls.Add(Me.lbl_Produto)
        Me.gb_Filtro.Controls.Add(Me.Label20)
        Me.gb_Filtro.Controls.Add(Me.lbl_Status)
        Me.gb_Filtro.Controls.Add(Me.btn_Produto)
        Me.gb_Filtro.Controls.Add(Me.btn_Lavoura)
        Me.gb_Filtro.Controls.Add(Me.lbl_Variedade)
        Me.gb_Filtro.Controls.Add(Me.lab_Produto)
        Me.gb_Filtro.Controls.Add(Me.lbl_Lavoura)
        Me.gb_Filtro.Controls.Add(Me.btn_Variedade)
        Me.gb_Filtro.Controls.Add(Me.txt_Produto)
        Me.gb_Filtro.Controls.Add(Me.lbl_Transportador)
        Me.gb_Filtro.Controls.Add(Me.lab_Variedade)
        Me.gb_Filtro.Controls.Add(Me.txt_Variedade)
        Me.gb_Filtro.Controls.Add(Me.btn_Transportador)
        Me.gb_Filtro.Controls.Add(Me.lbl_Entidade)
        Me.gb_Filtro.Controls.Add(Me.txt_Classe)
        Me.gb_Filtro.Controls.Add(Me.lab_Transportador)
        Me.gb_Filtro.Controls.Add(Me.btn_Entidade)
        Me.gb_Filtro.Controls.Add(Me.txt_Empresa)
        Me.gb_Filtro.Controls.Add(Me.lab_Classe)
        Me.gb_Filtro.Controls.Add(Me.txt_Transportador)
        Me.gb_Filtro.Controls.Add(Me.lab_Entidade)
        Me.gb_Filtro.Controls.Add(Me.lab_Empresa)
        Me.gb_Filtro.Controls.Add(Me.btn_Classe)
        Me.gb_Filtro.Controls.Add(Me.txt_Area)
        Me.gb_Filtro.Controls.Add(Me.txt_Entidade)
        Me.gb_Filtro.Controls.Add(Me.btn_Empresa)
        Me.gb_Filtro.Controls.Add(Me.lbl_Classe)
        Me.gb_Filtro.Controls.Add(Me.lab_Area)
        Me.gb_Filtro.Controls.Add(Me.lbl_SubGrupo)
        Me.gb_Filtro.Controls.Add(Me.lbl_Empresa)
        Me.gb_Filtro.Controls.Add(Me.btn_Safra)
        Me.gb_Filtro.Controls.Add(Me.btn_Area)
        Me.gb_Filtro.Controls.Add(Me.btn_SubGrupo)
        Me.gb_Filtro.Controls.Add(Me.txt_Filial)
        Me.gb_Filtro.Controls.Add(Me.lab_PrServicos)
        Me.gb_Filtro.Controls.Add(Me.lbl_Area)
        Me.gb_Filtro.Controls.Add(Me.lab_SubGrupo)
        Me.gb_Filtro.Controls.Add(Me.lab_Filial)
        Me.gb_Filtro.Controls.Add(Me.lbl_Safra)
        Me.gb_Filtro.Controls.Add(Me.txt_Safra)
        Me.gb_Filtro.Controls.Add(Me.txt_SubGrupo)
        Me.gb_Filtro.Controls.Add(Me.btn_Filial)
        Me.gb_Filtro.Controls.Add(Me.lab_Safra)
        Me.gb_Filtro.Controls.Add(Me.txt_Servicos)
        Me.gb_Filtro.Controls.Add(Me.lbl_Filial)
        Me.gb_Filtro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Filtro.Location = New System.Drawing.Point(12, 158)
        Me.gb_Filtro.Name = "gb_Filtro"
        Me.gb_Filtro.Size = New System.Drawing.Size(779, 536)
        Me.gb_Filtro.TabIndex = 6
        Me.gb_Filtro.TabStop = False
        Me.gb_Filtro.Text = "Opções de Filtro"
        '
        'txtSilo
        '
        Me.txtSilo.Enabled = False
        Me.txtSilo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSilo.Location = New System.Drawing.Point(121, 284)
        Me.txtSilo.MaxLength = 6
        Me.txtSilo.Name = "txtSilo"
        Me.txtSilo.Size = New System.Drawing.Size(60, 21)
        Me.txtSilo.TabIndex = 27
        Me.txtSilo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'labSilo
        '
        Me.labSilo.AutoSize = True
        Me.labSilo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labSilo.Location = New System.Drawing.Point(75, 288)
        Me.labSilo.Name = "labSilo"
        Me.labSilo.Size = New System.Drawing.Size(23, 13)
        Me.labSilo.TabIndex = 277
        Me.labSilo.Text = "Silo"
        '
        'btnSilo
        '
        Me.btnSilo.Enabled = False
        Me.btnSilo.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSilo.Location = New System.Drawing.Point(181, 283)
        Me.btnSilo.Name = "btnSilo"
        Me.btnSilo.Size = New System.Drawing.Size(25, 23)
        Me.btnSilo.TabIndex = 27
        Me.btnSilo.TabStop = False
        Me.btnSilo.Text = "..."
        Me.btnSilo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSilo.UseVisualStyleBackColor = True
        '
        'lblSilo
        '
        Me.lblSilo.AutoSize = True
        Me.lblSilo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSilo.Location = New System.Drawing.Point(209, 288)
        Me.lblSilo.Name = "lblSilo"
        Me.lblSilo.Size = New System.Drawing.Size(33, 13)
        Me.lblSilo.TabIndex = 278
        Me.lblSilo.Text = "SILO"
        '
        'lblVeiculo
        '
        Me.lblVeiculo.AutoSize = True
        Me.lblVeiculo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVeiculo.Location = New System.Drawing.Point(208, 337)
        Me.lblVeiculo.Name = "lblVeiculo"
        Me.lblVeiculo.Size = New System.Drawing.Size(47, 13)
        Me.lblVeiculo.TabIndex = 274
        Me.lblVeiculo.Text = "Veiculo"
        '
        'btnVeiculo
        '
        Me.btnVeiculo.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVeiculo.Location = New System.Drawing.Point(181, 332)
        Me.btnVeiculo.Name = "btnVeiculo"
        Me.btnVeiculo.Size = New System.Drawing.Size(25, 23)
        Me.btnVeiculo.TabIndex = 272
        Me.btnVeiculo.TabStop = False
        Me.btnVeiculo.Text = "..."
        Me.btnVeiculo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnVeiculo.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(58, 336)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 13)
        Me.Label10.TabIndex = 273
        Me.Label10.Text = "Veiculo"
        '
        'txtVeiculo
        '
        Me.txtVeiculo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVeiculo.Location = New System.Drawing.Point(121, 333)
        Me.txtVeiculo.MaxLength = 6
        Me.txtVeiculo.Name = "txtVeiculo"
        Me.txtVeiculo.Size = New System.Drawing.Size(60, 21)
        Me.txtVeiculo.TabIndex = 271
        Me.txtVeiculo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblUnidadeProdutiva
        '
        Me.lblUnidadeProdutiva.AutoSize = True
        Me.lblUnidadeProdutiva.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnidadeProdutiva.Location = New System.Drawing.Point(209, 433)
        Me.lblUnidadeProdutiva.Name = "lblUnidadeProdutiva"
        Me.lblUnidadeProdutiva.Size = New System.Drawing.Size(111, 13)
        Me.lblUnidadeProdutiva.TabIndex = 270
        Me.lblUnidadeProdutiva.Tag = "DS_UNIDADE_PRODUTIVA"
        Me.lblUnidadeProdutiva.Text = "Unidade Produtiva"
        '
        'btnUnidadeProdutiva
        '
        Me.btnUnidadeProdutiva.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnidadeProdutiva.Location = New System.Drawing.Point(182, 428)
        Me.btnUnidadeProdutiva.Name = "btnUnidadeProdutiva"
        Me.btnUnidadeProdutiva.Size = New System.Drawing.Size(25, 23)
        Me.btnUnidadeProdutiva.TabIndex = 268
        Me.btnUnidadeProdutiva.Text = "..."
        Me.btnUnidadeProdutiva.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUnidadeProdutiva.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 433)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(95, 13)
        Me.Label9.TabIndex = 269
        Me.Label9.Text = "Unidade Produtiva"
        '
        'txtUnidadeProdutiva
        '
        Me.txtUnidadeProdutiva.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnidadeProdutiva.Location = New System.Drawing.Point(122, 429)
        Me.txtUnidadeProdutiva.MaxLength = 6
        Me.txtUnidadeProdutiva.Name = "txtUnidadeProdutiva"
        Me.txtUnidadeProdutiva.Size = New System.Drawing.Size(60, 21)
        Me.txtUnidadeProdutiva.TabIndex = 267
        Me.txtUnidadeProdutiva.Tag = "CD_UNIDADE_PRODUTIVA"
        Me.txtUnidadeProdutiva.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmb_Resultado_Teste
        '
        Me.cmb_Resultado_Teste.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Resultado_Teste.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_Resultado_Teste.FormattingEnabled = True
        Me.cmb_Resultado_Teste.Items.AddRange(New Object() {"Negativo", "Positivo", "Aguardando Análise", " "})
        Me.cmb_Resultado_Teste.Location = New System.Drawing.Point(122, 479)
        Me.cmb_Resultado_Teste.Name = "cmb_Resultado_Teste"
        Me.cmb_Resultado_Teste.Size = New System.Drawing.Size(121, 21)
        Me.cmb_Resultado_Teste.TabIndex = 34
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 482)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 266
        Me.Label6.Text = "Resultado Teste"
        '
        'cmb_Soja_Monsanto
        '
        Me.cmb_Soja_Monsanto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Soja_Monsanto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_Soja_Monsanto.FormattingEnabled = True
        Me.cmb_Soja_Monsanto.Items.AddRange(New Object() {"Nenhum", "Declarado", "Teste", "Todos"})
        Me.cmb_Soja_Monsanto.Location = New System.Drawing.Point(122, 454)
        Me.cmb_Soja_Monsanto.Name = "cmb_Soja_Monsanto"
        Me.cmb_Soja_Monsanto.Size = New System.Drawing.Size(121, 21)
        Me.cmb_Soja_Monsanto.TabIndex = 33
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(21, 457)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 13)
        Me.Label5.TabIndex = 264
        Me.Label5.Text = "Soja Monsanto"
        '
        'lbl_Outro_Recebedor
        '
        Me.lbl_Outro_Recebedor.AutoSize = True
        Me.lbl_Outro_Recebedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Outro_Recebedor.Location = New System.Drawing.Point(209, 508)
        Me.lbl_Outro_Recebedor.Name = "lbl_Outro_Recebedor"
        Me.lbl_Outro_Recebedor.Size = New System.Drawing.Size(62, 13)
        Me.lbl_Outro_Recebedor.TabIndex = 263
        Me.lbl_Outro_Recebedor.Text = "ENTIDADE"
        '
        'lbl_Contrato
        '
        Me.lbl_Contrato.AutoSize = True
        Me.lbl_Contrato.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Contrato.Location = New System.Drawing.Point(209, 409)
        Me.lbl_Contrato.Name = "lbl_Contrato"
        Me.lbl_Contrato.Size = New System.Drawing.Size(67, 13)
        Me.lbl_Contrato.TabIndex = 259
        Me.lbl_Contrato.Text = "CONTRATO"
        '
        'btn_Contrato
        '
        Me.btn_Contrato.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Contrato.Location = New System.Drawing.Point(182, 404)
        Me.btn_Contrato.Name = "btn_Contrato"
        Me.btn_Contrato.Size = New System.Drawing.Size(25, 23)
        Me.btn_Contrato.TabIndex = 33
        Me.btn_Contrato.TabStop = False
        Me.btn_Contrato.Text = "..."
        Me.btn_Contrato.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Contrato.UseVisualStyleBackColor = True
        '
        'btn_Outro_Recebedor
        '
        Me.btn_Outro_Recebedor.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Outro_Recebedor.Location = New System.Drawing.Point(182, 503)
        Me.btn_Outro_Recebedor.Name = "btn_Outro_Recebedor"
        Me.btn_Outro_Recebedor.Size = New System.Drawing.Size(25, 23)
        Me.btn_Outro_Recebedor.TabIndex = 261
        Me.btn_Outro_Recebedor.TabStop = False
        Me.btn_Outro_Recebedor.Text = "..."
        Me.btn_Outro_Recebedor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Outro_Recebedor.UseVisualStyleBackColor = True
        '
        'lab_Contrato
        '
        Me.lab_Contrato.AutoSize = True
        Me.lab_Contrato.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Contrato.Location = New System.Drawing.Point(19, 409)
        Me.lab_Contrato.Name = "lab_Contrato"
        Me.lab_Contrato.Size = New System.Drawing.Size(80, 13)
        Me.lab_Contrato.TabIndex = 258
        Me.lab_Contrato.Text = "Contrato - RCV"
        '
        'lab_Outro_Recebedor
        '
        Me.lab_Outro_Recebedor.AutoSize = True
        Me.lab_Outro_Recebedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Outro_Recebedor.Location = New System.Drawing.Point(9, 507)
        Me.lab_Outro_Recebedor.Name = "lab_Outro_Recebedor"
        Me.lab_Outro_Recebedor.Size = New System.Drawing.Size(90, 13)
        Me.lab_Outro_Recebedor.TabIndex = 262
        Me.lab_Outro_Recebedor.Text = "Outro Recebedor"
        '
        'txt_Contrato
        '
        Me.txt_Contrato.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Contrato.Location = New System.Drawing.Point(122, 405)
        Me.txt_Contrato.MaxLength = 9
        Me.txt_Contrato.Name = "txt_Contrato"
        Me.txt_Contrato.Size = New System.Drawing.Size(60, 21)
        Me.txt_Contrato.TabIndex = 32
        Me.txt_Contrato.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Outro_Recebedor
        '
        Me.txt_Outro_Recebedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Outro_Recebedor.Location = New System.Drawing.Point(122, 504)
        Me.txt_Outro_Recebedor.MaxLength = 9
        Me.txt_Outro_Recebedor.Name = "txt_Outro_Recebedor"
        Me.txt_Outro_Recebedor.Size = New System.Drawing.Size(60, 21)
        Me.txt_Outro_Recebedor.TabIndex = 35
        Me.txt_Outro_Recebedor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frm_Rel_Agricola
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(788, 724)
        Me.Controls.Add(Me.pnl_Principal)
        Me.Controls.Add(Me.bar_Menu)
        Me.KeyPreview = True
        Me.Name = "frm_Rel_Agricola"
        Me.Tag = "3"
        Me.Text = "Relatórios de Cereais"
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
