<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_Cereais_Movimento_Entrada_Saida
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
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
        Me.lbl_Cod = New System.Windows.Forms.Label()
        Me.Label_Status = New System.Windows.Forms.Label()
        Me.lbl_Status = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_Filial = New System.Windows.Forms.TextBox()
        Me.lbl_Filial = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_Operacao = New System.Windows.Forms.TextBox()
        Me.lbl_Operacao = New System.Windows.Forms.Label()
        Me.btn_Operacao = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_Entidade = New System.Windows.Forms.TextBox()
        Me.lbl_Entidade = New System.Windows.Forms.Label()
        Me.btn_Entidade = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_Produto = New System.Windows.Forms.TextBox()
        Me.lbl_Produto = New System.Windows.Forms.Label()
        Me.btn_Produto = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_Safra = New System.Windows.Forms.TextBox()
        Me.lbl_Safra = New System.Windows.Forms.Label()
        Me.btn_Safra = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_Area = New System.Windows.Forms.TextBox()
        Me.lbl_Area = New System.Windows.Forms.Label()
        Me.btn_Area = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txt_Lavoura = New System.Windows.Forms.TextBox()
        Me.lbl_Lavoura = New System.Windows.Forms.Label()
        Me.btn_Lavoura = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txt_Variedade = New System.Windows.Forms.TextBox()
        Me.lbl_Variedade = New System.Windows.Forms.Label()
        Me.btn_Variedade = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_Classe = New System.Windows.Forms.TextBox()
        Me.lbl_Classe = New System.Windows.Forms.Label()
        Me.btn_Classe = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txt_Silo = New System.Windows.Forms.TextBox()
        Me.lbl_Silo = New System.Windows.Forms.Label()
        Me.btn_Silo = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt_Lote = New System.Windows.Forms.TextBox()
        Me.lbl_Lote = New System.Windows.Forms.Label()
        Me.btn_Lote = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txt_Contrato = New System.Windows.Forms.TextBox()
        Me.lbl_Contrato = New System.Windows.Forms.Label()
        Me.btn_Contrato = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txt_Frete = New System.Windows.Forms.TextBox()
        Me.lbl_Frete = New System.Windows.Forms.Label()
        Me.btn_Frete = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txt_Carteira = New System.Windows.Forms.TextBox()
        Me.lbl_Carteira = New System.Windows.Forms.Label()
        Me.btn_Carteira = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txt_FrPagto = New System.Windows.Forms.TextBox()
        Me.lbl_FrPagto = New System.Windows.Forms.Label()
        Me.btn_FrPagto = New System.Windows.Forms.Button()
        Me.lbl_Saldo_Contrato = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txt_Transportador = New System.Windows.Forms.TextBox()
        Me.lbl_Transportador = New System.Windows.Forms.Label()
        Me.btn_Transportador = New System.Windows.Forms.Button()
        Me.btn_Cadastro_Transportador = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txt_Motorista = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txt_Veiculo = New System.Windows.Forms.TextBox()
        Me.lbl_Veiculo = New System.Windows.Forms.Label()
        Me.btn_Veiculo = New System.Windows.Forms.Button()
        Me.btn_Cadastro_Veiculo = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txt_Placa = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txt_UFVeiculo = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txt_ANTT = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txt_NFP = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txt_Peso_NFP = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txt_Peso_Entrada = New System.Windows.Forms.TextBox()
        Me.lbl_DtEntrada = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txt_Peso_Saida = New System.Windows.Forms.TextBox()
        Me.lbl_DtSaida = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txt_Umidade = New System.Windows.Forms.TextBox()
        Me.lbl_Pr_Umidade = New System.Windows.Forms.Label()
        Me.lbl_Desc_Umidade = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txt_Impureza = New System.Windows.Forms.TextBox()
        Me.lbl_Pr_Impureza = New System.Windows.Forms.Label()
        Me.lbl_Desc_Impureza = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lbl_Pr_Secagem = New System.Windows.Forms.Label()
        Me.lbl_Desc_Secagem = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lbl_Peso_Total = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lbl_Descontos = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lbl_Peso_Liquido = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txt_VlUnitario = New System.Windows.Forms.TextBox()
        Me.lbl_VlTotal = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txt_Obs = New System.Windows.Forms.TextBox()
        Me.dgv_Pesquisa = New System.Windows.Forms.DataGridView()
        Me.CD_LANCAMENTO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CD_STATUS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DS_STATUS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DT_ENTRADA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DS_ENTIDADE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DS_PRODUTO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NR_PESO_ENTRADA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NR_PESO_SAIDA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NR_PESO_LIQUIDO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NR_PLACA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NR_NFP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bar_Menu.SuspendLayout()
        CType(Me.dgv_Pesquisa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bar_Menu
        '
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Novo, Me.btn_Editar, Me.btn_Excluir, Me.separador1, Me.btn_Pesquisar, Me.btn_Imprimir, Me.separador2, Me.btn_Salvar, Me.btn_Cancelar, Me.separador3, Me.btn_Ajuda, Me.btn_Informacao, Me.btn_Historico_Alteracoes, Me.separador4, Me.btn_Sair})
        Me.bar_Menu.Location = New System.Drawing.Point(0, 0)
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.bar_Menu.Size = New System.Drawing.Size(1040, 25)
        Me.bar_Menu.TabIndex = 100
        '
        'btn_Novo
        '
        Me.btn_Novo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Novo.Name = "btn_Novo"
        Me.btn_Novo.Size = New System.Drawing.Size(23, 22)
        Me.btn_Novo.Text = "Novo"
        '
        'btn_Editar
        '
        Me.btn_Editar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Editar.Name = "btn_Editar"
        Me.btn_Editar.Size = New System.Drawing.Size(23, 22)
        Me.btn_Editar.Text = "Editar"
        '
        'btn_Excluir
        '
        Me.btn_Excluir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Excluir.Name = "btn_Excluir"
        Me.btn_Excluir.Size = New System.Drawing.Size(23, 22)
        Me.btn_Excluir.Text = "Excluir"
        '
        'separador1
        '
        Me.separador1.Name = "separador1"
        '
        'btn_Pesquisar
        '
        Me.btn_Pesquisar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Pesquisar.Name = "btn_Pesquisar"
        Me.btn_Pesquisar.Size = New System.Drawing.Size(23, 22)
        Me.btn_Pesquisar.Text = "Pesquisar"
        '
        'btn_Imprimir
        '
        Me.btn_Imprimir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Imprimir.Name = "btn_Imprimir"
        Me.btn_Imprimir.Size = New System.Drawing.Size(23, 22)
        Me.btn_Imprimir.Text = "Imprimir"
        '
        'separador2
        '
        Me.separador2.Name = "separador2"
        '
        'btn_Salvar
        '
        Me.btn_Salvar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Salvar.Name = "btn_Salvar"
        Me.btn_Salvar.Size = New System.Drawing.Size(23, 22)
        Me.btn_Salvar.Text = "Salvar"
        '
        'btn_Cancelar
        '
        Me.btn_Cancelar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Cancelar.Name = "btn_Cancelar"
        Me.btn_Cancelar.Size = New System.Drawing.Size(23, 22)
        Me.btn_Cancelar.Text = "Cancelar"
        '
        'separador3
        '
        Me.separador3.Name = "separador3"
        '
        'btn_Ajuda
        '
        Me.btn_Ajuda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Ajuda.Name = "btn_Ajuda"
        Me.btn_Ajuda.Size = New System.Drawing.Size(23, 22)
        Me.btn_Ajuda.Text = "Ajuda"
        '
        'btn_Informacao
        '
        Me.btn_Informacao.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Informacao.Name = "btn_Informacao"
        Me.btn_Informacao.Size = New System.Drawing.Size(23, 22)
        Me.btn_Informacao.Text = "Informações da Tabela"
        '
        'btn_Historico_Alteracoes
        '
        Me.btn_Historico_Alteracoes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Historico_Alteracoes.Name = "btn_Historico_Alteracoes"
        Me.btn_Historico_Alteracoes.Size = New System.Drawing.Size(23, 22)
        Me.btn_Historico_Alteracoes.Text = "Histórico de Alterações"
        '
        'separador4
        '
        Me.separador4.Name = "separador4"
        '
        'btn_Sair
        '
        Me.btn_Sair.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Sair.Name = "btn_Sair"
        Me.btn_Sair.Size = New System.Drawing.Size(23, 22)
        Me.btn_Sair.Text = "Sair"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Código"
        '
        'lbl_Cod
        '
        Me.lbl_Cod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Cod.Location = New System.Drawing.Point(100, 33)
        Me.lbl_Cod.Name = "lbl_Cod"
        Me.lbl_Cod.Size = New System.Drawing.Size(80, 21)
        Me.lbl_Cod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Status
        '
        Me.Label_Status.AutoSize = True
        Me.Label_Status.Location = New System.Drawing.Point(200, 36)
        Me.Label_Status.Name = "Label_Status"
        Me.Label_Status.Text = "Status"
        '
        'lbl_Status
        '
        Me.lbl_Status.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Status.Location = New System.Drawing.Point(250, 33)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(186, 21)
        Me.lbl_Status.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Filial"
        '
        'txt_Filial
        '
        Me.txt_Filial.Location = New System.Drawing.Point(100, 58)
        Me.txt_Filial.Name = "txt_Filial"
        Me.txt_Filial.Size = New System.Drawing.Size(80, 21)
        Me.txt_Filial.TabIndex = 0
        '
        'lbl_Filial
        '
        Me.lbl_Filial.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Filial.Location = New System.Drawing.Point(186, 58)
        Me.lbl_Filial.Name = "lbl_Filial"
        Me.lbl_Filial.Size = New System.Drawing.Size(250, 21)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Operação"
        '
        'txt_Operacao
        '
        Me.txt_Operacao.Location = New System.Drawing.Point(100, 83)
        Me.txt_Operacao.Name = "txt_Operacao"
        Me.txt_Operacao.Size = New System.Drawing.Size(80, 21)
        Me.txt_Operacao.TabIndex = 1
        '
        'lbl_Operacao
        '
        Me.lbl_Operacao.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Operacao.Location = New System.Drawing.Point(186, 83)
        Me.lbl_Operacao.Name = "lbl_Operacao"
        Me.lbl_Operacao.Size = New System.Drawing.Size(250, 21)
        '
        'btn_Operacao
        '
        Me.btn_Operacao.Location = New System.Drawing.Point(440, 83)
        Me.btn_Operacao.Name = "btn_Operacao"
        Me.btn_Operacao.Size = New System.Drawing.Size(24, 21)
        Me.btn_Operacao.TabStop = False
        Me.btn_Operacao.Text = "..."
        Me.btn_Operacao.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Produtor"
        '
        'txt_Entidade
        '
        Me.txt_Entidade.Location = New System.Drawing.Point(100, 108)
        Me.txt_Entidade.Name = "txt_Entidade"
        Me.txt_Entidade.Size = New System.Drawing.Size(80, 21)
        Me.txt_Entidade.TabIndex = 2
        '
        'lbl_Entidade
        '
        Me.lbl_Entidade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Entidade.Location = New System.Drawing.Point(186, 108)
        Me.lbl_Entidade.Name = "lbl_Entidade"
        Me.lbl_Entidade.Size = New System.Drawing.Size(250, 21)
        '
        'btn_Entidade
        '
        Me.btn_Entidade.Location = New System.Drawing.Point(440, 108)
        Me.btn_Entidade.Name = "btn_Entidade"
        Me.btn_Entidade.Size = New System.Drawing.Size(24, 21)
        Me.btn_Entidade.TabStop = False
        Me.btn_Entidade.Text = "..."
        Me.btn_Entidade.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Produto"
        '
        'txt_Produto
        '
        Me.txt_Produto.Location = New System.Drawing.Point(100, 133)
        Me.txt_Produto.Name = "txt_Produto"
        Me.txt_Produto.Size = New System.Drawing.Size(80, 21)
        Me.txt_Produto.TabIndex = 3
        '
        'lbl_Produto
        '
        Me.lbl_Produto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Produto.Location = New System.Drawing.Point(186, 133)
        Me.lbl_Produto.Name = "lbl_Produto"
        Me.lbl_Produto.Size = New System.Drawing.Size(250, 21)
        '
        'btn_Produto
        '
        Me.btn_Produto.Location = New System.Drawing.Point(440, 133)
        Me.btn_Produto.Name = "btn_Produto"
        Me.btn_Produto.Size = New System.Drawing.Size(24, 21)
        Me.btn_Produto.TabStop = False
        Me.btn_Produto.Text = "..."
        Me.btn_Produto.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 161)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Safra"
        '
        'txt_Safra
        '
        Me.txt_Safra.Location = New System.Drawing.Point(100, 158)
        Me.txt_Safra.Name = "txt_Safra"
        Me.txt_Safra.Size = New System.Drawing.Size(80, 21)
        Me.txt_Safra.TabIndex = 4
        '
        'lbl_Safra
        '
        Me.lbl_Safra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Safra.Location = New System.Drawing.Point(186, 158)
        Me.lbl_Safra.Name = "lbl_Safra"
        Me.lbl_Safra.Size = New System.Drawing.Size(250, 21)
        '
        'btn_Safra
        '
        Me.btn_Safra.Location = New System.Drawing.Point(440, 158)
        Me.btn_Safra.Name = "btn_Safra"
        Me.btn_Safra.Size = New System.Drawing.Size(24, 21)
        Me.btn_Safra.TabStop = False
        Me.btn_Safra.Text = "..."
        Me.btn_Safra.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 186)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Área"
        '
        'txt_Area
        '
        Me.txt_Area.Location = New System.Drawing.Point(100, 183)
        Me.txt_Area.Name = "txt_Area"
        Me.txt_Area.Size = New System.Drawing.Size(80, 21)
        Me.txt_Area.TabIndex = 5
        '
        'lbl_Area
        '
        Me.lbl_Area.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Area.Location = New System.Drawing.Point(186, 183)
        Me.lbl_Area.Name = "lbl_Area"
        Me.lbl_Area.Size = New System.Drawing.Size(250, 21)
        '
        'btn_Area
        '
        Me.btn_Area.Location = New System.Drawing.Point(440, 183)
        Me.btn_Area.Name = "btn_Area"
        Me.btn_Area.Size = New System.Drawing.Size(24, 21)
        Me.btn_Area.TabStop = False
        Me.btn_Area.Text = "..."
        Me.btn_Area.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 211)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Lavoura"
        '
        'txt_Lavoura
        '
        Me.txt_Lavoura.Location = New System.Drawing.Point(100, 208)
        Me.txt_Lavoura.Name = "txt_Lavoura"
        Me.txt_Lavoura.Size = New System.Drawing.Size(80, 21)
        Me.txt_Lavoura.TabIndex = 6
        '
        'lbl_Lavoura
        '
        Me.lbl_Lavoura.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Lavoura.Location = New System.Drawing.Point(186, 208)
        Me.lbl_Lavoura.Name = "lbl_Lavoura"
        Me.lbl_Lavoura.Size = New System.Drawing.Size(250, 21)
        '
        'btn_Lavoura
        '
        Me.btn_Lavoura.Location = New System.Drawing.Point(440, 208)
        Me.btn_Lavoura.Name = "btn_Lavoura"
        Me.btn_Lavoura.Size = New System.Drawing.Size(24, 21)
        Me.btn_Lavoura.TabStop = False
        Me.btn_Lavoura.Text = "..."
        Me.btn_Lavoura.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 236)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Variedade"
        '
        'txt_Variedade
        '
        Me.txt_Variedade.Location = New System.Drawing.Point(100, 233)
        Me.txt_Variedade.Name = "txt_Variedade"
        Me.txt_Variedade.Size = New System.Drawing.Size(80, 21)
        Me.txt_Variedade.TabIndex = 7
        '
        'lbl_Variedade
        '
        Me.lbl_Variedade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Variedade.Location = New System.Drawing.Point(186, 233)
        Me.lbl_Variedade.Name = "lbl_Variedade"
        Me.lbl_Variedade.Size = New System.Drawing.Size(250, 21)
        '
        'btn_Variedade
        '
        Me.btn_Variedade.Location = New System.Drawing.Point(440, 233)
        Me.btn_Variedade.Name = "btn_Variedade"
        Me.btn_Variedade.Size = New System.Drawing.Size(24, 21)
        Me.btn_Variedade.TabStop = False
        Me.btn_Variedade.Text = "..."
        Me.btn_Variedade.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 261)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Classe"
        '
        'txt_Classe
        '
        Me.txt_Classe.Location = New System.Drawing.Point(100, 258)
        Me.txt_Classe.Name = "txt_Classe"
        Me.txt_Classe.Size = New System.Drawing.Size(80, 21)
        Me.txt_Classe.TabIndex = 8
        '
        'lbl_Classe
        '
        Me.lbl_Classe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Classe.Location = New System.Drawing.Point(186, 258)
        Me.lbl_Classe.Name = "lbl_Classe"
        Me.lbl_Classe.Size = New System.Drawing.Size(250, 21)
        '
        'btn_Classe
        '
        Me.btn_Classe.Location = New System.Drawing.Point(440, 258)
        Me.btn_Classe.Name = "btn_Classe"
        Me.btn_Classe.Size = New System.Drawing.Size(24, 21)
        Me.btn_Classe.TabStop = False
        Me.btn_Classe.Text = "..."
        Me.btn_Classe.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 286)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Silo"
        '
        'txt_Silo
        '
        Me.txt_Silo.Location = New System.Drawing.Point(100, 283)
        Me.txt_Silo.Name = "txt_Silo"
        Me.txt_Silo.Size = New System.Drawing.Size(80, 21)
        Me.txt_Silo.TabIndex = 9
        '
        'lbl_Silo
        '
        Me.lbl_Silo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Silo.Location = New System.Drawing.Point(186, 283)
        Me.lbl_Silo.Name = "lbl_Silo"
        Me.lbl_Silo.Size = New System.Drawing.Size(250, 21)
        '
        'btn_Silo
        '
        Me.btn_Silo.Location = New System.Drawing.Point(440, 283)
        Me.btn_Silo.Name = "btn_Silo"
        Me.btn_Silo.Size = New System.Drawing.Size(24, 21)
        Me.btn_Silo.TabStop = False
        Me.btn_Silo.Text = "..."
        Me.btn_Silo.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 311)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Lote"
        '
        'txt_Lote
        '
        Me.txt_Lote.Location = New System.Drawing.Point(100, 308)
        Me.txt_Lote.Name = "txt_Lote"
        Me.txt_Lote.Size = New System.Drawing.Size(80, 21)
        Me.txt_Lote.TabIndex = 10
        '
        'lbl_Lote
        '
        Me.lbl_Lote.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Lote.Location = New System.Drawing.Point(186, 308)
        Me.lbl_Lote.Name = "lbl_Lote"
        Me.lbl_Lote.Size = New System.Drawing.Size(250, 21)
        '
        'btn_Lote
        '
        Me.btn_Lote.Location = New System.Drawing.Point(440, 308)
        Me.btn_Lote.Name = "btn_Lote"
        Me.btn_Lote.Size = New System.Drawing.Size(24, 21)
        Me.btn_Lote.TabStop = False
        Me.btn_Lote.Text = "..."
        Me.btn_Lote.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 336)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Contrato"
        '
        'txt_Contrato
        '
        Me.txt_Contrato.Location = New System.Drawing.Point(100, 333)
        Me.txt_Contrato.Name = "txt_Contrato"
        Me.txt_Contrato.Size = New System.Drawing.Size(80, 21)
        Me.txt_Contrato.TabIndex = 11
        '
        'lbl_Contrato
        '
        Me.lbl_Contrato.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Contrato.Location = New System.Drawing.Point(186, 333)
        Me.lbl_Contrato.Name = "lbl_Contrato"
        Me.lbl_Contrato.Size = New System.Drawing.Size(250, 21)
        '
        'btn_Contrato
        '
        Me.btn_Contrato.Location = New System.Drawing.Point(440, 333)
        Me.btn_Contrato.Name = "btn_Contrato"
        Me.btn_Contrato.Size = New System.Drawing.Size(24, 21)
        Me.btn_Contrato.TabStop = False
        Me.btn_Contrato.Text = "..."
        Me.btn_Contrato.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 361)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Frete"
        '
        'txt_Frete
        '
        Me.txt_Frete.Location = New System.Drawing.Point(100, 358)
        Me.txt_Frete.Name = "txt_Frete"
        Me.txt_Frete.Size = New System.Drawing.Size(80, 21)
        Me.txt_Frete.TabIndex = 12
        '
        'lbl_Frete
        '
        Me.lbl_Frete.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Frete.Location = New System.Drawing.Point(186, 358)
        Me.lbl_Frete.Name = "lbl_Frete"
        Me.lbl_Frete.Size = New System.Drawing.Size(250, 21)
        '
        'btn_Frete
        '
        Me.btn_Frete.Location = New System.Drawing.Point(440, 358)
        Me.btn_Frete.Name = "btn_Frete"
        Me.btn_Frete.Size = New System.Drawing.Size(24, 21)
        Me.btn_Frete.TabStop = False
        Me.btn_Frete.Text = "..."
        Me.btn_Frete.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 386)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Carteira"
        '
        'txt_Carteira
        '
        Me.txt_Carteira.Location = New System.Drawing.Point(100, 383)
        Me.txt_Carteira.Name = "txt_Carteira"
        Me.txt_Carteira.Size = New System.Drawing.Size(80, 21)
        Me.txt_Carteira.TabIndex = 13
        '
        'lbl_Carteira
        '
        Me.lbl_Carteira.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Carteira.Location = New System.Drawing.Point(186, 383)
        Me.lbl_Carteira.Name = "lbl_Carteira"
        Me.lbl_Carteira.Size = New System.Drawing.Size(250, 21)
        '
        'btn_Carteira
        '
        Me.btn_Carteira.Location = New System.Drawing.Point(440, 383)
        Me.btn_Carteira.Name = "btn_Carteira"
        Me.btn_Carteira.Size = New System.Drawing.Size(24, 21)
        Me.btn_Carteira.TabStop = False
        Me.btn_Carteira.Text = "..."
        Me.btn_Carteira.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 411)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Forma Pagto."
        '
        'txt_FrPagto
        '
        Me.txt_FrPagto.Location = New System.Drawing.Point(100, 408)
        Me.txt_FrPagto.Name = "txt_FrPagto"
        Me.txt_FrPagto.Size = New System.Drawing.Size(80, 21)
        Me.txt_FrPagto.TabIndex = 14
        '
        'lbl_FrPagto
        '
        Me.lbl_FrPagto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_FrPagto.Location = New System.Drawing.Point(186, 408)
        Me.lbl_FrPagto.Name = "lbl_FrPagto"
        Me.lbl_FrPagto.Size = New System.Drawing.Size(250, 21)
        '
        'btn_FrPagto
        '
        Me.btn_FrPagto.Location = New System.Drawing.Point(440, 408)
        Me.btn_FrPagto.Name = "btn_FrPagto"
        Me.btn_FrPagto.Size = New System.Drawing.Size(24, 21)
        Me.btn_FrPagto.TabStop = False
        Me.btn_FrPagto.Text = "..."
        Me.btn_FrPagto.UseVisualStyleBackColor = True
        '
        'lbl_Saldo_Contrato
        '
        Me.lbl_Saldo_Contrato.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Saldo_Contrato.Location = New System.Drawing.Point(100, 433)
        Me.lbl_Saldo_Contrato.Name = "lbl_Saldo_Contrato"
        Me.lbl_Saldo_Contrato.Size = New System.Drawing.Size(336, 21)
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(560, 61)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Transportador"
        '
        'txt_Transportador
        '
        Me.txt_Transportador.Location = New System.Drawing.Point(660, 58)
        Me.txt_Transportador.Name = "txt_Transportador"
        Me.txt_Transportador.Size = New System.Drawing.Size(80, 21)
        Me.txt_Transportador.TabIndex = 15
        '
        'lbl_Transportador
        '
        Me.lbl_Transportador.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Transportador.Location = New System.Drawing.Point(746, 58)
        Me.lbl_Transportador.Name = "lbl_Transportador"
        Me.lbl_Transportador.Size = New System.Drawing.Size(220, 21)
        '
        'btn_Transportador
        '
        Me.btn_Transportador.Location = New System.Drawing.Point(970, 58)
        Me.btn_Transportador.Name = "btn_Transportador"
        Me.btn_Transportador.Size = New System.Drawing.Size(24, 21)
        Me.btn_Transportador.TabStop = False
        Me.btn_Transportador.Text = "..."
        Me.btn_Transportador.UseVisualStyleBackColor = True
        '
        'btn_Cadastro_Transportador
        '
        Me.btn_Cadastro_Transportador.Location = New System.Drawing.Point(996, 58)
        Me.btn_Cadastro_Transportador.Name = "btn_Cadastro_Transportador"
        Me.btn_Cadastro_Transportador.Size = New System.Drawing.Size(24, 21)
        Me.btn_Cadastro_Transportador.TabStop = False
        Me.btn_Cadastro_Transportador.Text = "+"
        Me.btn_Cadastro_Transportador.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(560, 86)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Motorista"
        '
        'txt_Motorista
        '
        Me.txt_Motorista.Location = New System.Drawing.Point(660, 83)
        Me.txt_Motorista.Name = "txt_Motorista"
        Me.txt_Motorista.Size = New System.Drawing.Size(306, 21)
        Me.txt_Motorista.TabIndex = 16
        Me.txt_Motorista.MaxLength = 100
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(560, 111)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Veículo"
        '
        'txt_Veiculo
        '
        Me.txt_Veiculo.Location = New System.Drawing.Point(660, 108)
        Me.txt_Veiculo.Name = "txt_Veiculo"
        Me.txt_Veiculo.Size = New System.Drawing.Size(80, 21)
        Me.txt_Veiculo.TabIndex = 17
        '
        'lbl_Veiculo
        '
        Me.lbl_Veiculo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Veiculo.Location = New System.Drawing.Point(746, 108)
        Me.lbl_Veiculo.Name = "lbl_Veiculo"
        Me.lbl_Veiculo.Size = New System.Drawing.Size(220, 21)
        '
        'btn_Veiculo
        '
        Me.btn_Veiculo.Location = New System.Drawing.Point(970, 108)
        Me.btn_Veiculo.Name = "btn_Veiculo"
        Me.btn_Veiculo.Size = New System.Drawing.Size(24, 21)
        Me.btn_Veiculo.TabStop = False
        Me.btn_Veiculo.Text = "..."
        Me.btn_Veiculo.UseVisualStyleBackColor = True
        '
        'btn_Cadastro_Veiculo
        '
        Me.btn_Cadastro_Veiculo.Location = New System.Drawing.Point(996, 108)
        Me.btn_Cadastro_Veiculo.Name = "btn_Cadastro_Veiculo"
        Me.btn_Cadastro_Veiculo.Size = New System.Drawing.Size(24, 21)
        Me.btn_Cadastro_Veiculo.TabStop = False
        Me.btn_Cadastro_Veiculo.Text = "+"
        Me.btn_Cadastro_Veiculo.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(560, 136)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Placa"
        '
        'txt_Placa
        '
        Me.txt_Placa.Location = New System.Drawing.Point(660, 133)
        Me.txt_Placa.Name = "txt_Placa"
        Me.txt_Placa.Size = New System.Drawing.Size(80, 21)
        Me.txt_Placa.TabIndex = 18
        Me.txt_Placa.MaxLength = 10
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(750, 136)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "UF"
        '
        'txt_UFVeiculo
        '
        Me.txt_UFVeiculo.Location = New System.Drawing.Point(776, 133)
        Me.txt_UFVeiculo.Name = "txt_UFVeiculo"
        Me.txt_UFVeiculo.Size = New System.Drawing.Size(30, 21)
        Me.txt_UFVeiculo.TabIndex = 19
        Me.txt_UFVeiculo.MaxLength = 2
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(816, 136)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "ANTT"
        '
        'txt_ANTT
        '
        Me.txt_ANTT.Location = New System.Drawing.Point(856, 133)
        Me.txt_ANTT.Name = "txt_ANTT"
        Me.txt_ANTT.Size = New System.Drawing.Size(110, 21)
        Me.txt_ANTT.TabIndex = 20
        Me.txt_ANTT.MaxLength = 20
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(560, 161)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "NF Produtor"
        '
        'txt_NFP
        '
        Me.txt_NFP.Location = New System.Drawing.Point(660, 158)
        Me.txt_NFP.Name = "txt_NFP"
        Me.txt_NFP.Size = New System.Drawing.Size(80, 21)
        Me.txt_NFP.TabIndex = 21
        Me.txt_NFP.MaxLength = 20
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(750, 161)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Peso NFP"
        '
        'txt_Peso_NFP
        '
        Me.txt_Peso_NFP.Location = New System.Drawing.Point(816, 158)
        Me.txt_Peso_NFP.Name = "txt_Peso_NFP"
        Me.txt_Peso_NFP.Size = New System.Drawing.Size(100, 21)
        Me.txt_Peso_NFP.TabIndex = 22
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(560, 186)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Peso Entrada"
        '
        'txt_Peso_Entrada
        '
        Me.txt_Peso_Entrada.Location = New System.Drawing.Point(660, 183)
        Me.txt_Peso_Entrada.Name = "txt_Peso_Entrada"
        Me.txt_Peso_Entrada.Size = New System.Drawing.Size(80, 21)
        Me.txt_Peso_Entrada.TabIndex = 23
        '
        'lbl_DtEntrada
        '
        Me.lbl_DtEntrada.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_DtEntrada.Location = New System.Drawing.Point(746, 183)
        Me.lbl_DtEntrada.Name = "lbl_DtEntrada"
        Me.lbl_DtEntrada.Size = New System.Drawing.Size(150, 21)
        Me.lbl_DtEntrada.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(560, 211)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Peso Saída"
        '
        'txt_Peso_Saida
        '
        Me.txt_Peso_Saida.Location = New System.Drawing.Point(660, 208)
        Me.txt_Peso_Saida.Name = "txt_Peso_Saida"
        Me.txt_Peso_Saida.Size = New System.Drawing.Size(80, 21)
        Me.txt_Peso_Saida.TabIndex = 24
        '
        'lbl_DtSaida
        '
        Me.lbl_DtSaida.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_DtSaida.Location = New System.Drawing.Point(746, 208)
        Me.lbl_DtSaida.Name = "lbl_DtSaida"
        Me.lbl_DtSaida.Size = New System.Drawing.Size(150, 21)
        Me.lbl_DtSaida.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(560, 236)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Umidade (Grau)"
        '
        'txt_Umidade
        '
        Me.txt_Umidade.Location = New System.Drawing.Point(660, 233)
        Me.txt_Umidade.Name = "txt_Umidade"
        Me.txt_Umidade.Size = New System.Drawing.Size(80, 21)
        Me.txt_Umidade.TabIndex = 25
        '
        'lbl_Pr_Umidade
        '
        Me.lbl_Pr_Umidade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Pr_Umidade.Location = New System.Drawing.Point(746, 233)
        Me.lbl_Pr_Umidade.Name = "lbl_Pr_Umidade"
        Me.lbl_Pr_Umidade.Size = New System.Drawing.Size(70, 21)
        Me.lbl_Pr_Umidade.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Desc_Umidade
        '
        Me.lbl_Desc_Umidade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Desc_Umidade.Location = New System.Drawing.Point(822, 233)
        Me.lbl_Desc_Umidade.Name = "lbl_Desc_Umidade"
        Me.lbl_Desc_Umidade.Size = New System.Drawing.Size(110, 21)
        Me.lbl_Desc_Umidade.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(560, 261)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Impureza (Grau)"
        '
        'txt_Impureza
        '
        Me.txt_Impureza.Location = New System.Drawing.Point(660, 258)
        Me.txt_Impureza.Name = "txt_Impureza"
        Me.txt_Impureza.Size = New System.Drawing.Size(80, 21)
        Me.txt_Impureza.TabIndex = 26
        '
        'lbl_Pr_Impureza
        '
        Me.lbl_Pr_Impureza.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Pr_Impureza.Location = New System.Drawing.Point(746, 258)
        Me.lbl_Pr_Impureza.Name = "lbl_Pr_Impureza"
        Me.lbl_Pr_Impureza.Size = New System.Drawing.Size(70, 21)
        Me.lbl_Pr_Impureza.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Desc_Impureza
        '
        Me.lbl_Desc_Impureza.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Desc_Impureza.Location = New System.Drawing.Point(822, 258)
        Me.lbl_Desc_Impureza.Name = "lbl_Desc_Impureza"
        Me.lbl_Desc_Impureza.Size = New System.Drawing.Size(110, 21)
        Me.lbl_Desc_Impureza.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(560, 286)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Secagem"
        '
        'lbl_Pr_Secagem
        '
        Me.lbl_Pr_Secagem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Pr_Secagem.Location = New System.Drawing.Point(746, 283)
        Me.lbl_Pr_Secagem.Name = "lbl_Pr_Secagem"
        Me.lbl_Pr_Secagem.Size = New System.Drawing.Size(70, 21)
        Me.lbl_Pr_Secagem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Desc_Secagem
        '
        Me.lbl_Desc_Secagem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Desc_Secagem.Location = New System.Drawing.Point(822, 283)
        Me.lbl_Desc_Secagem.Name = "lbl_Desc_Secagem"
        Me.lbl_Desc_Secagem.Size = New System.Drawing.Size(110, 21)
        Me.lbl_Desc_Secagem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(560, 311)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Peso Bruto - Tara"
        '
        'lbl_Peso_Total
        '
        Me.lbl_Peso_Total.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Peso_Total.Location = New System.Drawing.Point(822, 308)
        Me.lbl_Peso_Total.Name = "lbl_Peso_Total"
        Me.lbl_Peso_Total.Size = New System.Drawing.Size(110, 21)
        Me.lbl_Peso_Total.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(560, 336)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Descontos"
        '
        'lbl_Descontos
        '
        Me.lbl_Descontos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Descontos.Location = New System.Drawing.Point(822, 333)
        Me.lbl_Descontos.Name = "lbl_Descontos"
        Me.lbl_Descontos.Size = New System.Drawing.Size(110, 21)
        Me.lbl_Descontos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(560, 361)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Peso Líquido"
        '
        'lbl_Peso_Liquido
        '
        Me.lbl_Peso_Liquido.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Peso_Liquido.Location = New System.Drawing.Point(822, 358)
        Me.lbl_Peso_Liquido.Name = "lbl_Peso_Liquido"
        Me.lbl_Peso_Liquido.Size = New System.Drawing.Size(110, 21)
        Me.lbl_Peso_Liquido.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(560, 386)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Valor Unitário"
        '
        'txt_VlUnitario
        '
        Me.txt_VlUnitario.Location = New System.Drawing.Point(660, 383)
        Me.txt_VlUnitario.Name = "txt_VlUnitario"
        Me.txt_VlUnitario.Size = New System.Drawing.Size(80, 21)
        Me.txt_VlUnitario.TabIndex = 27
        '
        'lbl_VlTotal
        '
        Me.lbl_VlTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_VlTotal.Location = New System.Drawing.Point(822, 383)
        Me.lbl_VlTotal.Name = "lbl_VlTotal"
        Me.lbl_VlTotal.Size = New System.Drawing.Size(110, 21)
        Me.lbl_VlTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(560, 411)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Observações"
        '
        'txt_Obs
        '
        Me.txt_Obs.Location = New System.Drawing.Point(660, 408)
        Me.txt_Obs.Name = "txt_Obs"
        Me.txt_Obs.Size = New System.Drawing.Size(306, 21)
        Me.txt_Obs.TabIndex = 28
        Me.txt_Obs.MaxLength = 1000
        '
        'dgv_Pesquisa
        '
        Me.dgv_Pesquisa.AllowUserToAddRows = False
        Me.dgv_Pesquisa.AllowUserToDeleteRows = False
        Me.dgv_Pesquisa.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgv_Pesquisa.AutoGenerateColumns = False
        Me.dgv_Pesquisa.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CD_LANCAMENTO, Me.CD_STATUS, Me.DS_STATUS, Me.DT_ENTRADA, Me.DS_ENTIDADE, Me.DS_PRODUTO, Me.NR_PESO_ENTRADA, Me.NR_PESO_SAIDA, Me.NR_PESO_LIQUIDO, Me.NR_PLACA, Me.NR_NFP})
        Me.dgv_Pesquisa.Location = New System.Drawing.Point(12, 464)
        Me.dgv_Pesquisa.Name = "dgv_Pesquisa"
        Me.dgv_Pesquisa.ReadOnly = True
        Me.dgv_Pesquisa.RowHeadersVisible = False
        Me.dgv_Pesquisa.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_Pesquisa.Size = New System.Drawing.Size(1016, 130)
        Me.dgv_Pesquisa.TabStop = False
        '
        'CD_LANCAMENTO
        '
        Me.CD_LANCAMENTO.DataPropertyName = "CD_LANCAMENTO"
        Me.CD_LANCAMENTO.HeaderText = "Código"
        Me.CD_LANCAMENTO.Name = "CD_LANCAMENTO"
        Me.CD_LANCAMENTO.ReadOnly = True
        Me.CD_LANCAMENTO.Width = 60
        '
        'CD_STATUS
        '
        Me.CD_STATUS.DataPropertyName = "CD_STATUS"
        Me.CD_STATUS.HeaderText = "St."
        Me.CD_STATUS.Name = "CD_STATUS"
        Me.CD_STATUS.ReadOnly = True
        Me.CD_STATUS.Width = 30
        '
        'DS_STATUS
        '
        Me.DS_STATUS.DataPropertyName = "DS_STATUS"
        Me.DS_STATUS.HeaderText = "Status"
        Me.DS_STATUS.Name = "DS_STATUS"
        Me.DS_STATUS.ReadOnly = True
        Me.DS_STATUS.Width = 90
        '
        'DT_ENTRADA
        '
        Me.DT_ENTRADA.DataPropertyName = "DT_ENTRADA"
        Me.DT_ENTRADA.HeaderText = "Entrada"
        Me.DT_ENTRADA.Name = "DT_ENTRADA"
        Me.DT_ENTRADA.ReadOnly = True
        Me.DT_ENTRADA.Width = 120
        Me.DT_ENTRADA.DefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle() With {.Format = "dd/MM/yyyy HH:mm"}
        '
        'DS_ENTIDADE
        '
        Me.DS_ENTIDADE.DataPropertyName = "DS_ENTIDADE"
        Me.DS_ENTIDADE.HeaderText = "Produtor"
        Me.DS_ENTIDADE.Name = "DS_ENTIDADE"
        Me.DS_ENTIDADE.ReadOnly = True
        Me.DS_ENTIDADE.Width = 200
        '
        'DS_PRODUTO
        '
        Me.DS_PRODUTO.DataPropertyName = "DS_PRODUTO"
        Me.DS_PRODUTO.HeaderText = "Produto"
        Me.DS_PRODUTO.Name = "DS_PRODUTO"
        Me.DS_PRODUTO.ReadOnly = True
        Me.DS_PRODUTO.Width = 150
        '
        'NR_PESO_ENTRADA
        '
        Me.NR_PESO_ENTRADA.DataPropertyName = "NR_PESO_ENTRADA"
        Me.NR_PESO_ENTRADA.HeaderText = "Peso Entrada"
        Me.NR_PESO_ENTRADA.Name = "NR_PESO_ENTRADA"
        Me.NR_PESO_ENTRADA.ReadOnly = True
        Me.NR_PESO_ENTRADA.Width = 90
        Me.NR_PESO_ENTRADA.DefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle() With {.Format = "#,##0", .Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight}
        '
        'NR_PESO_SAIDA
        '
        Me.NR_PESO_SAIDA.DataPropertyName = "NR_PESO_SAIDA"
        Me.NR_PESO_SAIDA.HeaderText = "Peso Saída"
        Me.NR_PESO_SAIDA.Name = "NR_PESO_SAIDA"
        Me.NR_PESO_SAIDA.ReadOnly = True
        Me.NR_PESO_SAIDA.Width = 90
        Me.NR_PESO_SAIDA.DefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle() With {.Format = "#,##0", .Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight}
        '
        'NR_PESO_LIQUIDO
        '
        Me.NR_PESO_LIQUIDO.DataPropertyName = "NR_PESO_LIQUIDO"
        Me.NR_PESO_LIQUIDO.HeaderText = "Peso Líquido"
        Me.NR_PESO_LIQUIDO.Name = "NR_PESO_LIQUIDO"
        Me.NR_PESO_LIQUIDO.ReadOnly = True
        Me.NR_PESO_LIQUIDO.Width = 90
        Me.NR_PESO_LIQUIDO.DefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle() With {.Format = "#,##0", .Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight}
        '
        'NR_PLACA
        '
        Me.NR_PLACA.DataPropertyName = "NR_PLACA"
        Me.NR_PLACA.HeaderText = "Placa"
        Me.NR_PLACA.Name = "NR_PLACA"
        Me.NR_PLACA.ReadOnly = True
        Me.NR_PLACA.Width = 70
        '
        'NR_NFP
        '
        Me.NR_NFP.DataPropertyName = "NR_NFP"
        Me.NR_NFP.HeaderText = "NF Produtor"
        Me.NR_NFP.Name = "NR_NFP"
        Me.NR_NFP.ReadOnly = True
        Me.NR_NFP.Width = 80
        '
        'frm_Cereais_Movimento_Entrada_Saida
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1040, 606)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl_Cod)
        Me.Controls.Add(Me.Label_Status)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_Filial)
        Me.Controls.Add(Me.lbl_Filial)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txt_Operacao)
        Me.Controls.Add(Me.lbl_Operacao)
        Me.Controls.Add(Me.btn_Operacao)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_Entidade)
        Me.Controls.Add(Me.lbl_Entidade)
        Me.Controls.Add(Me.btn_Entidade)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txt_Produto)
        Me.Controls.Add(Me.lbl_Produto)
        Me.Controls.Add(Me.btn_Produto)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txt_Safra)
        Me.Controls.Add(Me.lbl_Safra)
        Me.Controls.Add(Me.btn_Safra)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txt_Area)
        Me.Controls.Add(Me.lbl_Area)
        Me.Controls.Add(Me.btn_Area)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txt_Lavoura)
        Me.Controls.Add(Me.lbl_Lavoura)
        Me.Controls.Add(Me.btn_Lavoura)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txt_Variedade)
        Me.Controls.Add(Me.lbl_Variedade)
        Me.Controls.Add(Me.btn_Variedade)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txt_Classe)
        Me.Controls.Add(Me.lbl_Classe)
        Me.Controls.Add(Me.btn_Classe)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txt_Silo)
        Me.Controls.Add(Me.lbl_Silo)
        Me.Controls.Add(Me.btn_Silo)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txt_Lote)
        Me.Controls.Add(Me.lbl_Lote)
        Me.Controls.Add(Me.btn_Lote)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txt_Contrato)
        Me.Controls.Add(Me.lbl_Contrato)
        Me.Controls.Add(Me.btn_Contrato)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txt_Frete)
        Me.Controls.Add(Me.lbl_Frete)
        Me.Controls.Add(Me.btn_Frete)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txt_Carteira)
        Me.Controls.Add(Me.lbl_Carteira)
        Me.Controls.Add(Me.btn_Carteira)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txt_FrPagto)
        Me.Controls.Add(Me.lbl_FrPagto)
        Me.Controls.Add(Me.btn_FrPagto)
        Me.Controls.Add(Me.lbl_Saldo_Contrato)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txt_Transportador)
        Me.Controls.Add(Me.lbl_Transportador)
        Me.Controls.Add(Me.btn_Transportador)
        Me.Controls.Add(Me.btn_Cadastro_Transportador)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txt_Motorista)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txt_Veiculo)
        Me.Controls.Add(Me.lbl_Veiculo)
        Me.Controls.Add(Me.btn_Veiculo)
        Me.Controls.Add(Me.btn_Cadastro_Veiculo)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txt_Placa)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txt_UFVeiculo)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txt_ANTT)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.txt_NFP)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.txt_Peso_NFP)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txt_Peso_Entrada)
        Me.Controls.Add(Me.lbl_DtEntrada)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.txt_Peso_Saida)
        Me.Controls.Add(Me.lbl_DtSaida)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.txt_Umidade)
        Me.Controls.Add(Me.lbl_Pr_Umidade)
        Me.Controls.Add(Me.lbl_Desc_Umidade)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.txt_Impureza)
        Me.Controls.Add(Me.lbl_Pr_Impureza)
        Me.Controls.Add(Me.lbl_Desc_Impureza)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.lbl_Pr_Secagem)
        Me.Controls.Add(Me.lbl_Desc_Secagem)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.lbl_Peso_Total)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.lbl_Descontos)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.lbl_Peso_Liquido)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.txt_VlUnitario)
        Me.Controls.Add(Me.lbl_VlTotal)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.txt_Obs)
        Me.Controls.Add(Me.dgv_Pesquisa)
        Me.Controls.Add(Me.bar_Menu)
        Me.KeyPreview = True
        Me.Name = "frm_Cereais_Movimento_Entrada_Saida"
        Me.Text = "Ticket de Pesagem"
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        CType(Me.dgv_Pesquisa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bar_Menu As ToolStrip
    Friend WithEvents btn_Novo As ToolStripButton
    Friend WithEvents btn_Editar As ToolStripButton
    Friend WithEvents btn_Excluir As ToolStripButton
    Friend WithEvents separador1 As ToolStripSeparator
    Friend WithEvents btn_Pesquisar As ToolStripButton
    Friend WithEvents btn_Imprimir As ToolStripButton
    Friend WithEvents separador2 As ToolStripSeparator
    Friend WithEvents btn_Salvar As ToolStripButton
    Friend WithEvents btn_Cancelar As ToolStripButton
    Friend WithEvents separador3 As ToolStripSeparator
    Friend WithEvents btn_Ajuda As ToolStripButton
    Friend WithEvents btn_Informacao As ToolStripButton
    Friend WithEvents btn_Historico_Alteracoes As ToolStripButton
    Friend WithEvents separador4 As ToolStripSeparator
    Friend WithEvents btn_Sair As ToolStripButton
    Friend WithEvents Label1 As Label
    Friend WithEvents lbl_Cod As Label
    Friend WithEvents Label_Status As Label
    Friend WithEvents lbl_Status As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txt_Filial As TextBox
    Friend WithEvents lbl_Filial As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txt_Operacao As TextBox
    Friend WithEvents lbl_Operacao As Label
    Friend WithEvents btn_Operacao As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents txt_Entidade As TextBox
    Friend WithEvents lbl_Entidade As Label
    Friend WithEvents btn_Entidade As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents txt_Produto As TextBox
    Friend WithEvents lbl_Produto As Label
    Friend WithEvents btn_Produto As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents txt_Safra As TextBox
    Friend WithEvents lbl_Safra As Label
    Friend WithEvents btn_Safra As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents txt_Area As TextBox
    Friend WithEvents lbl_Area As Label
    Friend WithEvents btn_Area As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents txt_Lavoura As TextBox
    Friend WithEvents lbl_Lavoura As Label
    Friend WithEvents btn_Lavoura As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents txt_Variedade As TextBox
    Friend WithEvents lbl_Variedade As Label
    Friend WithEvents btn_Variedade As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents txt_Classe As TextBox
    Friend WithEvents lbl_Classe As Label
    Friend WithEvents btn_Classe As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents txt_Silo As TextBox
    Friend WithEvents lbl_Silo As Label
    Friend WithEvents btn_Silo As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents txt_Lote As TextBox
    Friend WithEvents lbl_Lote As Label
    Friend WithEvents btn_Lote As Button
    Friend WithEvents Label13 As Label
    Friend WithEvents txt_Contrato As TextBox
    Friend WithEvents lbl_Contrato As Label
    Friend WithEvents btn_Contrato As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents txt_Frete As TextBox
    Friend WithEvents lbl_Frete As Label
    Friend WithEvents btn_Frete As Button
    Friend WithEvents Label15 As Label
    Friend WithEvents txt_Carteira As TextBox
    Friend WithEvents lbl_Carteira As Label
    Friend WithEvents btn_Carteira As Button
    Friend WithEvents Label16 As Label
    Friend WithEvents txt_FrPagto As TextBox
    Friend WithEvents lbl_FrPagto As Label
    Friend WithEvents btn_FrPagto As Button
    Friend WithEvents lbl_Saldo_Contrato As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents txt_Transportador As TextBox
    Friend WithEvents lbl_Transportador As Label
    Friend WithEvents btn_Transportador As Button
    Friend WithEvents btn_Cadastro_Transportador As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents txt_Motorista As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txt_Veiculo As TextBox
    Friend WithEvents lbl_Veiculo As Label
    Friend WithEvents btn_Veiculo As Button
    Friend WithEvents btn_Cadastro_Veiculo As Button
    Friend WithEvents Label20 As Label
    Friend WithEvents txt_Placa As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents txt_UFVeiculo As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents txt_ANTT As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents txt_NFP As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents txt_Peso_NFP As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents txt_Peso_Entrada As TextBox
    Friend WithEvents lbl_DtEntrada As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents txt_Peso_Saida As TextBox
    Friend WithEvents lbl_DtSaida As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents txt_Umidade As TextBox
    Friend WithEvents lbl_Pr_Umidade As Label
    Friend WithEvents lbl_Desc_Umidade As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents txt_Impureza As TextBox
    Friend WithEvents lbl_Pr_Impureza As Label
    Friend WithEvents lbl_Desc_Impureza As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents lbl_Pr_Secagem As Label
    Friend WithEvents lbl_Desc_Secagem As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents lbl_Peso_Total As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents lbl_Descontos As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents lbl_Peso_Liquido As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents txt_VlUnitario As TextBox
    Friend WithEvents lbl_VlTotal As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents txt_Obs As TextBox
    Friend WithEvents dgv_Pesquisa As DataGridView
    Friend WithEvents CD_LANCAMENTO As DataGridViewTextBoxColumn
    Friend WithEvents CD_STATUS As DataGridViewTextBoxColumn
    Friend WithEvents DS_STATUS As DataGridViewTextBoxColumn
    Friend WithEvents DT_ENTRADA As DataGridViewTextBoxColumn
    Friend WithEvents DS_ENTIDADE As DataGridViewTextBoxColumn
    Friend WithEvents DS_PRODUTO As DataGridViewTextBoxColumn
    Friend WithEvents NR_PESO_ENTRADA As DataGridViewTextBoxColumn
    Friend WithEvents NR_PESO_SAIDA As DataGridViewTextBoxColumn
    Friend WithEvents NR_PESO_LIQUIDO As DataGridViewTextBoxColumn
    Friend WithEvents NR_PLACA As DataGridViewTextBoxColumn
    Friend WithEvents NR_NFP As DataGridViewTextBoxColumn
End Class
