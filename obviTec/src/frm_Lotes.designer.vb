Partial Class frm_Lotes
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Lotes))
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
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Importar_Doc = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_Lote = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_Cod = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_OBS = New System.Windows.Forms.TextBox()
        Me.txt_DtValidade = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt_DtFabricacao = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_NrPrazo = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_NrLote = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_NrEmbalagem = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txt_NrPeso_Embalagem = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txt_NrBoletim = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txt_DtBoletim = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txt_PrSementes_Pura = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txt_PrGerminacao = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txt_PrSementes_Dura = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txt_NrExame_Nocivas = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txt_NrOutras_Cultivares = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txt_NrOutras_Especies = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txt_NrSementes_Domentes = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txt_NrPlantulas = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txt_NrPMS = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txt_DtValidade_Gereminacao = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txt_PrVigor = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txt_NrSementes_Mortas = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.pnl_Principal = New System.Windows.Forms.Panel()
        Me.stb_Usuarios = New System.Windows.Forms.StatusStrip()
        Me.ed_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_DtCadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_Usuario_Cadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_Usuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_DtAtualizacao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ed_Usuario_Atualizou = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbl_UsuarioAt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.txt_Safra = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.btn_Safra = New System.Windows.Forms.Button()
        Me.lbl_Safra = New System.Windows.Forms.Label()
        Me.txt_Especie = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txt_NrCertificado = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txt_Peneira = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txt_Marca = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.btn_Marca = New System.Windows.Forms.Button()
        Me.lbl_Marca = New System.Windows.Forms.Label()
        Me.lbl_Classe = New System.Windows.Forms.Label()
        Me.btn_Classe = New System.Windows.Forms.Button()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txt_Classe = New System.Windows.Forms.TextBox()
        Me.txt_Variedade = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.btn_Variedade = New System.Windows.Forms.Button()
        Me.lbl_Variedade = New System.Windows.Forms.Label()
        Me.btn_Historico_Alteracoes = New System.Windows.Forms.ToolStripButton()
        Me.bar_Menu.SuspendLayout()
        Me.pnl_Principal.SuspendLayout()
        Me.stb_Usuarios.SuspendLayout()
        Me.SuspendLayout()
        '
        'bar_Menu
        '
        Me.bar_Menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Novo, Me.btn_Editar, Me.btn_Excluir, Me.separador1, Me.btn_Pesquisar, Me.btn_Imprimir, Me.separador2, Me.btn_Salvar, Me.btn_Cancelar, Me.separador3, Me.btn_Ajuda, Me.btn_Informacao, Me.btn_Historico_Alteracoes, Me.separador4, Me.btn_Sair, Me.ToolStripSeparator1, Me.btn_Importar_Doc})
        Me.bar_Menu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.bar_Menu.Location = New System.Drawing.Point(0, 0)
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.bar_Menu.Size = New System.Drawing.Size(790, 25)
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(97, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Código"
        '
        'txt_Lote
        '
        Me.txt_Lote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Lote.Location = New System.Drawing.Point(161, 47)
        Me.txt_Lote.Name = "txt_Lote"
        Me.txt_Lote.Size = New System.Drawing.Size(595, 21)
        Me.txt_Lote.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(110, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Lote"
        '
        'lbl_Cod
        '
        Me.lbl_Cod.AutoSize = True
        Me.lbl_Cod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cod.Location = New System.Drawing.Point(158, 29)
        Me.lbl_Cod.Name = "lbl_Cod"
        Me.lbl_Cod.Size = New System.Drawing.Size(42, 13)
        Me.lbl_Cod.TabIndex = 7
        Me.lbl_Cod.Text = "00000"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(74, 723)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Observações"
        '
        'txt_OBS
        '
        Me.txt_OBS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_OBS.Location = New System.Drawing.Point(161, 720)
        Me.txt_OBS.Multiline = True
        Me.txt_OBS.Name = "txt_OBS"
        Me.txt_OBS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_OBS.Size = New System.Drawing.Size(595, 50)
        Me.txt_OBS.TabIndex = 28
        '
        'txt_DtValidade
        '
        Me.txt_DtValidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DtValidade.Location = New System.Drawing.Point(161, 95)
        Me.txt_DtValidade.Name = "txt_DtValidade"
        Me.txt_DtValidade.Size = New System.Drawing.Size(86, 21)
        Me.txt_DtValidade.TabIndex = 2
        Me.txt_DtValidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(69, 99)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 13)
        Me.Label12.TabIndex = 82
        Me.Label12.Text = "Data Validade"
        '
        'txt_DtFabricacao
        '
        Me.txt_DtFabricacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DtFabricacao.Location = New System.Drawing.Point(161, 71)
        Me.txt_DtFabricacao.Name = "txt_DtFabricacao"
        Me.txt_DtFabricacao.Size = New System.Drawing.Size(86, 21)
        Me.txt_DtFabricacao.TabIndex = 1
        Me.txt_DtFabricacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(57, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 84
        Me.Label6.Text = "Data Fabricação"
        '
        'txt_NrPrazo
        '
        Me.txt_NrPrazo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrPrazo.Location = New System.Drawing.Point(161, 119)
        Me.txt_NrPrazo.Name = "txt_NrPrazo"
        Me.txt_NrPrazo.Size = New System.Drawing.Size(86, 21)
        Me.txt_NrPrazo.TabIndex = 3
        Me.txt_NrPrazo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(47, 123)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 13)
        Me.Label7.TabIndex = 86
        Me.Label7.Text = "Meses de Validade"
        '
        'txt_NrLote
        '
        Me.txt_NrLote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrLote.Location = New System.Drawing.Point(161, 143)
        Me.txt_NrLote.Name = "txt_NrLote"
        Me.txt_NrLote.Size = New System.Drawing.Size(86, 21)
        Me.txt_NrLote.TabIndex = 4
        Me.txt_NrLote.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(74, 147)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 13)
        Me.Label10.TabIndex = 88
        Me.Label10.Text = "Número Lote"
        '
        'txt_NrEmbalagem
        '
        Me.txt_NrEmbalagem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrEmbalagem.Location = New System.Drawing.Point(161, 263)
        Me.txt_NrEmbalagem.Name = "txt_NrEmbalagem"
        Me.txt_NrEmbalagem.Size = New System.Drawing.Size(86, 21)
        Me.txt_NrEmbalagem.TabIndex = 9
        Me.txt_NrEmbalagem.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(62, 267)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 13)
        Me.Label11.TabIndex = 90
        Me.Label11.Text = "Nr. Embalagens"
        '
        'txt_NrPeso_Embalagem
        '
        Me.txt_NrPeso_Embalagem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrPeso_Embalagem.Location = New System.Drawing.Point(161, 287)
        Me.txt_NrPeso_Embalagem.Name = "txt_NrPeso_Embalagem"
        Me.txt_NrPeso_Embalagem.Size = New System.Drawing.Size(86, 21)
        Me.txt_NrPeso_Embalagem.TabIndex = 10
        Me.txt_NrPeso_Embalagem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(16, 291)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(128, 13)
        Me.Label13.TabIndex = 92
        Me.Label13.Text = "Peso por Embalagem (kg)"
        '
        'txt_NrBoletim
        '
        Me.txt_NrBoletim.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrBoletim.Location = New System.Drawing.Point(161, 311)
        Me.txt_NrBoletim.Name = "txt_NrBoletim"
        Me.txt_NrBoletim.Size = New System.Drawing.Size(86, 21)
        Me.txt_NrBoletim.TabIndex = 11
        Me.txt_NrBoletim.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(63, 315)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(81, 13)
        Me.Label14.TabIndex = 94
        Me.Label14.Text = "Número Boletim"
        '
        'txt_DtBoletim
        '
        Me.txt_DtBoletim.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DtBoletim.Location = New System.Drawing.Point(161, 335)
        Me.txt_DtBoletim.Name = "txt_DtBoletim"
        Me.txt_DtBoletim.Size = New System.Drawing.Size(86, 21)
        Me.txt_DtBoletim.TabIndex = 12
        Me.txt_DtBoletim.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(77, 339)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(67, 13)
        Me.Label15.TabIndex = 96
        Me.Label15.Text = "Data Boletim"
        '
        'txt_PrSementes_Pura
        '
        Me.txt_PrSementes_Pura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_PrSementes_Pura.Location = New System.Drawing.Point(161, 359)
        Me.txt_PrSementes_Pura.Name = "txt_PrSementes_Pura"
        Me.txt_PrSementes_Pura.Size = New System.Drawing.Size(86, 21)
        Me.txt_PrSementes_Pura.TabIndex = 13
        Me.txt_PrSementes_Pura.Text = "0,00"
        Me.txt_PrSementes_Pura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(38, 363)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(106, 13)
        Me.Label29.TabIndex = 169
        Me.Label29.Text = "Sementes Puras (%)"
        '
        'txt_PrGerminacao
        '
        Me.txt_PrGerminacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_PrGerminacao.Location = New System.Drawing.Point(161, 383)
        Me.txt_PrGerminacao.Name = "txt_PrGerminacao"
        Me.txt_PrGerminacao.Size = New System.Drawing.Size(86, 21)
        Me.txt_PrGerminacao.TabIndex = 14
        Me.txt_PrGerminacao.Text = "0,00"
        Me.txt_PrGerminacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(59, 387)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(85, 13)
        Me.Label16.TabIndex = 171
        Me.Label16.Text = "Germinação (%)"
        '
        'txt_PrSementes_Dura
        '
        Me.txt_PrSementes_Dura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_PrSementes_Dura.Location = New System.Drawing.Point(161, 407)
        Me.txt_PrSementes_Dura.Name = "txt_PrSementes_Dura"
        Me.txt_PrSementes_Dura.Size = New System.Drawing.Size(86, 21)
        Me.txt_PrSementes_Dura.TabIndex = 15
        Me.txt_PrSementes_Dura.Text = "0,00"
        Me.txt_PrSementes_Dura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(37, 411)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(107, 13)
        Me.Label17.TabIndex = 173
        Me.Label17.Text = "Sementes Duras (%)"
        '
        'txt_NrExame_Nocivas
        '
        Me.txt_NrExame_Nocivas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrExame_Nocivas.Location = New System.Drawing.Point(161, 479)
        Me.txt_NrExame_Nocivas.Name = "txt_NrExame_Nocivas"
        Me.txt_NrExame_Nocivas.Size = New System.Drawing.Size(86, 21)
        Me.txt_NrExame_Nocivas.TabIndex = 18
        Me.txt_NrExame_Nocivas.Text = "0,00"
        Me.txt_NrExame_Nocivas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(50, 483)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(94, 13)
        Me.Label18.TabIndex = 179
        Me.Label18.Text = "Exame de Nocivas"
        '
        'txt_NrOutras_Cultivares
        '
        Me.txt_NrOutras_Cultivares.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrOutras_Cultivares.Location = New System.Drawing.Point(161, 455)
        Me.txt_NrOutras_Cultivares.Name = "txt_NrOutras_Cultivares"
        Me.txt_NrOutras_Cultivares.Size = New System.Drawing.Size(86, 21)
        Me.txt_NrOutras_Cultivares.TabIndex = 17
        Me.txt_NrOutras_Cultivares.Text = "0,00"
        Me.txt_NrOutras_Cultivares.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(55, 459)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(89, 13)
        Me.Label19.TabIndex = 177
        Me.Label19.Text = "Outras Cutivares"
        '
        'txt_NrOutras_Especies
        '
        Me.txt_NrOutras_Especies.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrOutras_Especies.Location = New System.Drawing.Point(161, 431)
        Me.txt_NrOutras_Especies.Name = "txt_NrOutras_Especies"
        Me.txt_NrOutras_Especies.Size = New System.Drawing.Size(86, 21)
        Me.txt_NrOutras_Especies.TabIndex = 16
        Me.txt_NrOutras_Especies.Text = "0,00"
        Me.txt_NrOutras_Especies.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(60, 435)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(84, 13)
        Me.Label20.TabIndex = 175
        Me.Label20.Text = "Outras Espécies"
        '
        'txt_NrSementes_Domentes
        '
        Me.txt_NrSementes_Domentes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrSementes_Domentes.Location = New System.Drawing.Point(161, 551)
        Me.txt_NrSementes_Domentes.Name = "txt_NrSementes_Domentes"
        Me.txt_NrSementes_Domentes.Size = New System.Drawing.Size(86, 21)
        Me.txt_NrSementes_Domentes.TabIndex = 21
        Me.txt_NrSementes_Domentes.Text = "0,00"
        Me.txt_NrSementes_Domentes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(35, 555)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(109, 13)
        Me.Label21.TabIndex = 185
        Me.Label21.Text = "Sementes Dormentes"
        '
        'txt_NrPlantulas
        '
        Me.txt_NrPlantulas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrPlantulas.Location = New System.Drawing.Point(161, 527)
        Me.txt_NrPlantulas.Name = "txt_NrPlantulas"
        Me.txt_NrPlantulas.Size = New System.Drawing.Size(86, 21)
        Me.txt_NrPlantulas.TabIndex = 20
        Me.txt_NrPlantulas.Text = "0,00"
        Me.txt_NrPlantulas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(47, 531)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(97, 13)
        Me.Label22.TabIndex = 183
        Me.Label22.Text = "Plântulas Anormais"
        '
        'txt_NrPMS
        '
        Me.txt_NrPMS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrPMS.Location = New System.Drawing.Point(161, 503)
        Me.txt_NrPMS.Name = "txt_NrPMS"
        Me.txt_NrPMS.Size = New System.Drawing.Size(86, 21)
        Me.txt_NrPMS.TabIndex = 19
        Me.txt_NrPMS.Text = "0,00"
        Me.txt_NrPMS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(83, 507)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(61, 13)
        Me.Label23.TabIndex = 181
        Me.Label23.Text = "PMS (g) (1)"
        '
        'txt_DtValidade_Gereminacao
        '
        Me.txt_DtValidade_Gereminacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DtValidade_Gereminacao.Location = New System.Drawing.Point(161, 623)
        Me.txt_DtValidade_Gereminacao.Name = "txt_DtValidade_Gereminacao"
        Me.txt_DtValidade_Gereminacao.Size = New System.Drawing.Size(86, 21)
        Me.txt_DtValidade_Gereminacao.TabIndex = 24
        Me.txt_DtValidade_Gereminacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(8, 627)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(136, 13)
        Me.Label24.TabIndex = 191
        Me.Label24.Text = "Validade Teste Germinação"
        '
        'txt_PrVigor
        '
        Me.txt_PrVigor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_PrVigor.Location = New System.Drawing.Point(161, 599)
        Me.txt_PrVigor.Name = "txt_PrVigor"
        Me.txt_PrVigor.Size = New System.Drawing.Size(86, 21)
        Me.txt_PrVigor.TabIndex = 23
        Me.txt_PrVigor.Text = "0,00"
        Me.txt_PrVigor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(74, 603)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(70, 13)
        Me.Label25.TabIndex = 189
        Me.Label25.Text = "Vigor (%) (2)"
        '
        'txt_NrSementes_Mortas
        '
        Me.txt_NrSementes_Mortas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrSementes_Mortas.Location = New System.Drawing.Point(161, 575)
        Me.txt_NrSementes_Mortas.Name = "txt_NrSementes_Mortas"
        Me.txt_NrSementes_Mortas.Size = New System.Drawing.Size(86, 21)
        Me.txt_NrSementes_Mortas.TabIndex = 22
        Me.txt_NrSementes_Mortas.Text = "0,00"
        Me.txt_NrSementes_Mortas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(54, 579)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(90, 13)
        Me.Label26.TabIndex = 187
        Me.Label26.Text = "Sementes Mortas"
        '
        'pnl_Principal
        '
        Me.pnl_Principal.AutoScroll = True
        Me.pnl_Principal.AutoScrollMargin = New System.Drawing.Size(0, 10)
        Me.pnl_Principal.Controls.Add(Me.stb_Usuarios)
        Me.pnl_Principal.Controls.Add(Me.txt_Safra)
        Me.pnl_Principal.Controls.Add(Me.Label33)
        Me.pnl_Principal.Controls.Add(Me.btn_Safra)
        Me.pnl_Principal.Controls.Add(Me.lbl_Safra)
        Me.pnl_Principal.Controls.Add(Me.txt_Especie)
        Me.pnl_Principal.Controls.Add(Me.Label32)
        Me.pnl_Principal.Controls.Add(Me.txt_NrCertificado)
        Me.pnl_Principal.Controls.Add(Me.Label31)
        Me.pnl_Principal.Controls.Add(Me.txt_Peneira)
        Me.pnl_Principal.Controls.Add(Me.Label30)
        Me.pnl_Principal.Controls.Add(Me.txt_Marca)
        Me.pnl_Principal.Controls.Add(Me.Label28)
        Me.pnl_Principal.Controls.Add(Me.btn_Marca)
        Me.pnl_Principal.Controls.Add(Me.lbl_Marca)
        Me.pnl_Principal.Controls.Add(Me.lbl_Classe)
        Me.pnl_Principal.Controls.Add(Me.btn_Classe)
        Me.pnl_Principal.Controls.Add(Me.Label60)
        Me.pnl_Principal.Controls.Add(Me.txt_Classe)
        Me.pnl_Principal.Controls.Add(Me.txt_Variedade)
        Me.pnl_Principal.Controls.Add(Me.Label27)
        Me.pnl_Principal.Controls.Add(Me.btn_Variedade)
        Me.pnl_Principal.Controls.Add(Me.lbl_Variedade)
        Me.pnl_Principal.Controls.Add(Me.Label1)
        Me.pnl_Principal.Controls.Add(Me.txt_DtValidade_Gereminacao)
        Me.pnl_Principal.Controls.Add(Me.txt_Lote)
        Me.pnl_Principal.Controls.Add(Me.Label24)
        Me.pnl_Principal.Controls.Add(Me.Label2)
        Me.pnl_Principal.Controls.Add(Me.txt_PrVigor)
        Me.pnl_Principal.Controls.Add(Me.lbl_Cod)
        Me.pnl_Principal.Controls.Add(Me.Label25)
        Me.pnl_Principal.Controls.Add(Me.txt_NrSementes_Mortas)
        Me.pnl_Principal.Controls.Add(Me.Label26)
        Me.pnl_Principal.Controls.Add(Me.txt_NrSementes_Domentes)
        Me.pnl_Principal.Controls.Add(Me.Label21)
        Me.pnl_Principal.Controls.Add(Me.txt_NrPlantulas)
        Me.pnl_Principal.Controls.Add(Me.Label22)
        Me.pnl_Principal.Controls.Add(Me.txt_NrPMS)
        Me.pnl_Principal.Controls.Add(Me.Label23)
        Me.pnl_Principal.Controls.Add(Me.txt_OBS)
        Me.pnl_Principal.Controls.Add(Me.txt_NrExame_Nocivas)
        Me.pnl_Principal.Controls.Add(Me.Label3)
        Me.pnl_Principal.Controls.Add(Me.Label18)
        Me.pnl_Principal.Controls.Add(Me.Label12)
        Me.pnl_Principal.Controls.Add(Me.txt_NrOutras_Cultivares)
        Me.pnl_Principal.Controls.Add(Me.txt_DtValidade)
        Me.pnl_Principal.Controls.Add(Me.Label19)
        Me.pnl_Principal.Controls.Add(Me.Label6)
        Me.pnl_Principal.Controls.Add(Me.txt_NrOutras_Especies)
        Me.pnl_Principal.Controls.Add(Me.txt_DtFabricacao)
        Me.pnl_Principal.Controls.Add(Me.Label20)
        Me.pnl_Principal.Controls.Add(Me.Label7)
        Me.pnl_Principal.Controls.Add(Me.txt_PrSementes_Dura)
        Me.pnl_Principal.Controls.Add(Me.txt_NrPrazo)
        Me.pnl_Principal.Controls.Add(Me.Label17)
        Me.pnl_Principal.Controls.Add(Me.Label10)
        Me.pnl_Principal.Controls.Add(Me.txt_PrGerminacao)
        Me.pnl_Principal.Controls.Add(Me.txt_NrLote)
        Me.pnl_Principal.Controls.Add(Me.Label16)
        Me.pnl_Principal.Controls.Add(Me.Label11)
        Me.pnl_Principal.Controls.Add(Me.txt_PrSementes_Pura)
        Me.pnl_Principal.Controls.Add(Me.txt_NrEmbalagem)
        Me.pnl_Principal.Controls.Add(Me.Label29)
        Me.pnl_Principal.Controls.Add(Me.Label13)
        Me.pnl_Principal.Controls.Add(Me.txt_DtBoletim)
        Me.pnl_Principal.Controls.Add(Me.txt_NrPeso_Embalagem)
        Me.pnl_Principal.Controls.Add(Me.Label15)
        Me.pnl_Principal.Controls.Add(Me.Label14)
        Me.pnl_Principal.Controls.Add(Me.txt_NrBoletim)
        Me.pnl_Principal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Principal.Location = New System.Drawing.Point(0, 25)
        Me.pnl_Principal.Name = "pnl_Principal"
        Me.pnl_Principal.Size = New System.Drawing.Size(790, 720)
        Me.pnl_Principal.TabIndex = 1
        '
        'stb_Usuarios
        '
        Me.stb_Usuarios.Dock = System.Windows.Forms.DockStyle.Top
        Me.stb_Usuarios.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ed_DtCadastro, Me.lbl_DtCadastro, Me.ed_Usuario_Cadastro, Me.lbl_Usuario, Me.ed_DtAtualizacao, Me.lbl_DtAtualizacao, Me.ed_Usuario_Atualizou, Me.lbl_UsuarioAt})
        Me.stb_Usuarios.Location = New System.Drawing.Point(0, 0)
        Me.stb_Usuarios.Name = "stb_Usuarios"
        Me.stb_Usuarios.Size = New System.Drawing.Size(773, 22)
        Me.stb_Usuarios.TabIndex = 248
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
        'txt_Safra
        '
        Me.txt_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Safra.Location = New System.Drawing.Point(161, 239)
        Me.txt_Safra.MaxLength = 6
        Me.txt_Safra.Name = "txt_Safra"
        Me.txt_Safra.Size = New System.Drawing.Size(60, 21)
        Me.txt_Safra.TabIndex = 8
        Me.txt_Safra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(111, 243)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(33, 13)
        Me.Label33.TabIndex = 246
        Me.Label33.Text = "Safra"
        '
        'btn_Safra
        '
        Me.btn_Safra.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Safra.Location = New System.Drawing.Point(221, 238)
        Me.btn_Safra.Name = "btn_Safra"
        Me.btn_Safra.Size = New System.Drawing.Size(25, 23)
        Me.btn_Safra.TabIndex = 245
        Me.btn_Safra.TabStop = False
        Me.btn_Safra.Text = "..."
        Me.btn_Safra.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Safra.UseVisualStyleBackColor = True
        '
        'lbl_Safra
        '
        Me.lbl_Safra.AutoSize = True
        Me.lbl_Safra.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Safra.Location = New System.Drawing.Point(248, 243)
        Me.lbl_Safra.Name = "lbl_Safra"
        Me.lbl_Safra.Size = New System.Drawing.Size(44, 13)
        Me.lbl_Safra.TabIndex = 247
        Me.lbl_Safra.Text = "SAFRA"
        '
        'txt_Especie
        '
        Me.txt_Especie.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Especie.Location = New System.Drawing.Point(161, 696)
        Me.txt_Especie.Name = "txt_Especie"
        Me.txt_Especie.Size = New System.Drawing.Size(158, 21)
        Me.txt_Especie.TabIndex = 27
        Me.txt_Especie.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(101, 696)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(43, 13)
        Me.Label32.TabIndex = 243
        Me.Label32.Text = "Espécie"
        '
        'txt_NrCertificado
        '
        Me.txt_NrCertificado.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NrCertificado.Location = New System.Drawing.Point(161, 648)
        Me.txt_NrCertificado.Name = "txt_NrCertificado"
        Me.txt_NrCertificado.Size = New System.Drawing.Size(158, 21)
        Me.txt_NrCertificado.TabIndex = 25
        Me.txt_NrCertificado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(45, 652)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(99, 13)
        Me.Label31.TabIndex = 241
        Me.Label31.Text = "Número Certificado"
        '
        'txt_Peneira
        '
        Me.txt_Peneira.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Peneira.Location = New System.Drawing.Point(161, 672)
        Me.txt_Peneira.Name = "txt_Peneira"
        Me.txt_Peneira.Size = New System.Drawing.Size(158, 21)
        Me.txt_Peneira.TabIndex = 26
        Me.txt_Peneira.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(101, 672)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(43, 13)
        Me.Label30.TabIndex = 239
        Me.Label30.Text = "Peneira"
        '
        'txt_Marca
        '
        Me.txt_Marca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Marca.Location = New System.Drawing.Point(161, 191)
        Me.txt_Marca.Name = "txt_Marca"
        Me.txt_Marca.Size = New System.Drawing.Size(60, 21)
        Me.txt_Marca.TabIndex = 6
        Me.txt_Marca.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(106, 195)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(36, 13)
        Me.Label28.TabIndex = 236
        Me.Label28.Text = "Marca"
        '
        'btn_Marca
        '
        Me.btn_Marca.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Marca.Location = New System.Drawing.Point(221, 190)
        Me.btn_Marca.Name = "btn_Marca"
        Me.btn_Marca.Size = New System.Drawing.Size(25, 23)
        Me.btn_Marca.TabIndex = 8
        Me.btn_Marca.Text = "..."
        Me.btn_Marca.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Marca.UseVisualStyleBackColor = True
        '
        'lbl_Marca
        '
        Me.lbl_Marca.AutoSize = True
        Me.lbl_Marca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Marca.Location = New System.Drawing.Point(248, 195)
        Me.lbl_Marca.Name = "lbl_Marca"
        Me.lbl_Marca.Size = New System.Drawing.Size(48, 13)
        Me.lbl_Marca.TabIndex = 237
        Me.lbl_Marca.Text = "MARCA"
        '
        'lbl_Classe
        '
        Me.lbl_Classe.AutoSize = True
        Me.lbl_Classe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Classe.Location = New System.Drawing.Point(248, 171)
        Me.lbl_Classe.Name = "lbl_Classe"
        Me.lbl_Classe.Size = New System.Drawing.Size(48, 13)
        Me.lbl_Classe.TabIndex = 233
        Me.lbl_Classe.Text = "CLASSE"
        '
        'btn_Classe
        '
        Me.btn_Classe.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Classe.Location = New System.Drawing.Point(221, 166)
        Me.btn_Classe.Name = "btn_Classe"
        Me.btn_Classe.Size = New System.Drawing.Size(25, 23)
        Me.btn_Classe.TabIndex = 6
        Me.btn_Classe.TabStop = False
        Me.btn_Classe.Text = "..."
        Me.btn_Classe.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Classe.UseVisualStyleBackColor = True
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(106, 171)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(38, 13)
        Me.Label60.TabIndex = 232
        Me.Label60.Text = "Classe"
        '
        'txt_Classe
        '
        Me.txt_Classe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Classe.Location = New System.Drawing.Point(161, 167)
        Me.txt_Classe.MaxLength = 6
        Me.txt_Classe.Name = "txt_Classe"
        Me.txt_Classe.Size = New System.Drawing.Size(60, 21)
        Me.txt_Classe.TabIndex = 5
        Me.txt_Classe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Variedade
        '
        Me.txt_Variedade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Variedade.Location = New System.Drawing.Point(161, 215)
        Me.txt_Variedade.MaxLength = 6
        Me.txt_Variedade.Name = "txt_Variedade"
        Me.txt_Variedade.Size = New System.Drawing.Size(60, 21)
        Me.txt_Variedade.TabIndex = 7
        Me.txt_Variedade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(89, 219)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(55, 13)
        Me.Label27.TabIndex = 194
        Me.Label27.Text = "Variedade"
        '
        'btn_Variedade
        '
        Me.btn_Variedade.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Variedade.Location = New System.Drawing.Point(221, 214)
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
        Me.lbl_Variedade.Location = New System.Drawing.Point(248, 219)
        Me.lbl_Variedade.Name = "lbl_Variedade"
        Me.lbl_Variedade.Size = New System.Drawing.Size(71, 13)
        Me.lbl_Variedade.TabIndex = 195
        Me.lbl_Variedade.Text = "VARIEDADE"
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
        'frm_Lotes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 745)
        Me.Controls.Add(Me.pnl_Principal)
        Me.Controls.Add(Me.bar_Menu)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "frm_Lotes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "3"
        Me.Text = "Cadastro de Lotes"
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        Me.pnl_Principal.ResumeLayout(False)
        Me.pnl_Principal.PerformLayout()
        Me.stb_Usuarios.ResumeLayout(False)
        Me.stb_Usuarios.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
