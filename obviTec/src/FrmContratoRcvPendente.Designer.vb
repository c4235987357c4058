<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmContratoRcvPendente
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmContratoRcvPendente))
        Me.pnlDataInicial = New System.Windows.Forms.Panel()
        Me.txtDataInicial = New System.Windows.Forms.TextBox()
        Me.lbDataInicial = New System.Windows.Forms.Label()
        Me.pnlCabecalho = New System.Windows.Forms.Panel()
        Me.pnlStatus = New System.Windows.Forms.Panel()
        Me.lbStatus = New System.Windows.Forms.Label()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.pnlTipoContratoRcv = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbTipoContrato = New System.Windows.Forms.ComboBox()
        Me.pnlProduto = New System.Windows.Forms.Panel()
        Me.txtProduto = New System.Windows.Forms.TextBox()
        Me.lblProduto = New System.Windows.Forms.Label()
        Me.btnProduto = New System.Windows.Forms.Button()
        Me.lbProduto = New System.Windows.Forms.Label()
        Me.pnlUnidadeProdutiva = New System.Windows.Forms.Panel()
        Me.txtUnidadeProdutiva = New System.Windows.Forms.TextBox()
        Me.lblUnidadeProdutiva = New System.Windows.Forms.Label()
        Me.btnUnidadeProdutiva = New System.Windows.Forms.Button()
        Me.lbUnidadeProdutiva = New System.Windows.Forms.Label()
        Me.pnlProdutor = New System.Windows.Forms.Panel()
        Me.txtProdutor = New System.Windows.Forms.TextBox()
        Me.lblProdutor = New System.Windows.Forms.Label()
        Me.btnProdutor = New System.Windows.Forms.Button()
        Me.lbProdutor = New System.Windows.Forms.Label()
        Me.pnlDataFinal = New System.Windows.Forms.Panel()
        Me.txtDataFinal = New System.Windows.Forms.TextBox()
        Me.lbDataFinal = New System.Windows.Forms.Label()
        Me.pnlGrid = New System.Windows.Forms.Panel()
        Me.dgvContratos = New System.Windows.Forms.DataGridView()
        Me.bar_Menu = New System.Windows.Forms.ToolStrip()
        Me.btnPesquisar = New System.Windows.Forms.ToolStripButton()
        Me.btnImprimir = New System.Windows.Forms.ToolStripButton()
        Me.separador2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAjuda = New System.Windows.Forms.ToolStripButton()
        Me.btnInformacao = New System.Windows.Forms.ToolStripButton()
        Me.separador4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSair = New System.Windows.Forms.ToolStripButton()
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Produtor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnidadeProdutiva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Produto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Origem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataEmissao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValorTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlDataInicial.SuspendLayout()
        Me.pnlCabecalho.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        Me.pnlTipoContratoRcv.SuspendLayout()
        Me.pnlProduto.SuspendLayout()
        Me.pnlUnidadeProdutiva.SuspendLayout()
        Me.pnlProdutor.SuspendLayout()
        Me.pnlDataFinal.SuspendLayout()
        Me.pnlGrid.SuspendLayout()
        CType(Me.dgvContratos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.bar_Menu.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDataInicial
        '
        Me.pnlDataInicial.Controls.Add(Me.txtDataInicial)
        Me.pnlDataInicial.Controls.Add(Me.lbDataInicial)
        Me.pnlDataInicial.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDataInicial.Location = New System.Drawing.Point(0, 0)
        Me.pnlDataInicial.Name = "pnlDataInicial"
        Me.pnlDataInicial.Size = New System.Drawing.Size(800, 24)
        Me.pnlDataInicial.TabIndex = 5
        '
        'txtDataInicial
        '
        Me.txtDataInicial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataInicial.Location = New System.Drawing.Point(272, 3)
        Me.txtDataInicial.MaxLength = 10
        Me.txtDataInicial.Name = "txtDataInicial"
        Me.txtDataInicial.Size = New System.Drawing.Size(86, 21)
        Me.txtDataInicial.TabIndex = 0
        Me.txtDataInicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbDataInicial
        '
        Me.lbDataInicial.AutoSize = True
        Me.lbDataInicial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDataInicial.Location = New System.Drawing.Point(199, 7)
        Me.lbDataInicial.Name = "lbDataInicial"
        Me.lbDataInicial.Size = New System.Drawing.Size(60, 13)
        Me.lbDataInicial.TabIndex = 49
        Me.lbDataInicial.Text = "Data Inicial"
        '
        'pnlCabecalho
        '
        Me.pnlCabecalho.Controls.Add(Me.pnlStatus)
        Me.pnlCabecalho.Controls.Add(Me.pnlTipoContratoRcv)
        Me.pnlCabecalho.Controls.Add(Me.pnlProduto)
        Me.pnlCabecalho.Controls.Add(Me.pnlUnidadeProdutiva)
        Me.pnlCabecalho.Controls.Add(Me.pnlProdutor)
        Me.pnlCabecalho.Controls.Add(Me.pnlDataFinal)
        Me.pnlCabecalho.Controls.Add(Me.pnlDataInicial)
        Me.pnlCabecalho.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCabecalho.Location = New System.Drawing.Point(0, 25)
        Me.pnlCabecalho.Name = "pnlCabecalho"
        Me.pnlCabecalho.Size = New System.Drawing.Size(800, 175)
        Me.pnlCabecalho.TabIndex = 0
        '
        'pnlStatus
        '
        Me.pnlStatus.Controls.Add(Me.lbStatus)
        Me.pnlStatus.Controls.Add(Me.cmbStatus)
        Me.pnlStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlStatus.Location = New System.Drawing.Point(0, 144)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(800, 24)
        Me.pnlStatus.TabIndex = 19
        '
        'lbStatus
        '
        Me.lbStatus.AutoSize = True
        Me.lbStatus.Location = New System.Drawing.Point(222, 5)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(37, 13)
        Me.lbStatus.TabIndex = 305
        Me.lbStatus.Text = "Status"
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.Items.AddRange(New Object() {"1 - Pendente", "2 - Aguardando Faturamento", "3 - Faturado", "4 - Cancelado"})
        Me.cmbStatus.Location = New System.Drawing.Point(272, 2)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(175, 21)
        Me.cmbStatus.TabIndex = 304
        '
        'pnlTipoContratoRcv
        '
        Me.pnlTipoContratoRcv.Controls.Add(Me.Label5)
        Me.pnlTipoContratoRcv.Controls.Add(Me.cmbTipoContrato)
        Me.pnlTipoContratoRcv.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTipoContratoRcv.Location = New System.Drawing.Point(0, 120)
        Me.pnlTipoContratoRcv.Name = "pnlTipoContratoRcv"
        Me.pnlTipoContratoRcv.Size = New System.Drawing.Size(800, 24)
        Me.pnlTipoContratoRcv.TabIndex = 18
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(142, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 13)
        Me.Label5.TabIndex = 305
        Me.Label5.Text = "Tipo do Contrato - RCV"
        '
        'cmbTipoContrato
        '
        Me.cmbTipoContrato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoContrato.FormattingEnabled = True
        Me.cmbTipoContrato.Items.AddRange(New Object() {"0 - Armazenagem", "1 - Venda", "2 - RCV Interno", "3 - RCV Externo"})
        Me.cmbTipoContrato.Location = New System.Drawing.Point(272, 2)
        Me.cmbTipoContrato.Name = "cmbTipoContrato"
        Me.cmbTipoContrato.Size = New System.Drawing.Size(132, 21)
        Me.cmbTipoContrato.TabIndex = 304
        '
        'pnlProduto
        '
        Me.pnlProduto.Controls.Add(Me.txtProduto)
        Me.pnlProduto.Controls.Add(Me.lblProduto)
        Me.pnlProduto.Controls.Add(Me.btnProduto)
        Me.pnlProduto.Controls.Add(Me.lbProduto)
        Me.pnlProduto.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlProduto.Location = New System.Drawing.Point(0, 96)
        Me.pnlProduto.Name = "pnlProduto"
        Me.pnlProduto.Size = New System.Drawing.Size(800, 24)
        Me.pnlProduto.TabIndex = 17
        '
        'txtProduto
        '
        Me.txtProduto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProduto.Location = New System.Drawing.Point(272, 3)
        Me.txtProduto.MaxLength = 10
        Me.txtProduto.Name = "txtProduto"
        Me.txtProduto.Size = New System.Drawing.Size(60, 21)
        Me.txtProduto.TabIndex = 6
        Me.txtProduto.Tag = ""
        Me.txtProduto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblProduto
        '
        Me.lblProduto.AutoSize = True
        Me.lblProduto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduto.Location = New System.Drawing.Point(359, 7)
        Me.lblProduto.Name = "lblProduto"
        Me.lblProduto.Size = New System.Drawing.Size(61, 13)
        Me.lblProduto.TabIndex = 61
        Me.lblProduto.Text = "PRODUTO"
        '
        'btnProduto
        '
        Me.btnProduto.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProduto.Location = New System.Drawing.Point(332, 2)
        Me.btnProduto.Name = "btnProduto"
        Me.btnProduto.Size = New System.Drawing.Size(25, 23)
        Me.btnProduto.TabIndex = 7
        Me.btnProduto.TabStop = False
        Me.btnProduto.Text = "..."
        Me.btnProduto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnProduto.UseVisualStyleBackColor = True
        '
        'lbProduto
        '
        Me.lbProduto.AutoSize = True
        Me.lbProduto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbProduto.Location = New System.Drawing.Point(214, 7)
        Me.lbProduto.Name = "lbProduto"
        Me.lbProduto.Size = New System.Drawing.Size(45, 13)
        Me.lbProduto.TabIndex = 60
        Me.lbProduto.Text = "Produto"
        '
        'pnlUnidadeProdutiva
        '
        Me.pnlUnidadeProdutiva.Controls.Add(Me.txtUnidadeProdutiva)
        Me.pnlUnidadeProdutiva.Controls.Add(Me.lblUnidadeProdutiva)
        Me.pnlUnidadeProdutiva.Controls.Add(Me.btnUnidadeProdutiva)
        Me.pnlUnidadeProdutiva.Controls.Add(Me.lbUnidadeProdutiva)
        Me.pnlUnidadeProdutiva.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUnidadeProdutiva.Location = New System.Drawing.Point(0, 72)
        Me.pnlUnidadeProdutiva.Name = "pnlUnidadeProdutiva"
        Me.pnlUnidadeProdutiva.Size = New System.Drawing.Size(800, 24)
        Me.pnlUnidadeProdutiva.TabIndex = 16
        '
        'txtUnidadeProdutiva
        '
        Me.txtUnidadeProdutiva.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnidadeProdutiva.Location = New System.Drawing.Point(272, 3)
        Me.txtUnidadeProdutiva.MaxLength = 10
        Me.txtUnidadeProdutiva.Name = "txtUnidadeProdutiva"
        Me.txtUnidadeProdutiva.Size = New System.Drawing.Size(60, 21)
        Me.txtUnidadeProdutiva.TabIndex = 4
        Me.txtUnidadeProdutiva.Tag = ""
        Me.txtUnidadeProdutiva.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblUnidadeProdutiva
        '
        Me.lblUnidadeProdutiva.AutoSize = True
        Me.lblUnidadeProdutiva.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnidadeProdutiva.Location = New System.Drawing.Point(359, 7)
        Me.lblUnidadeProdutiva.Name = "lblUnidadeProdutiva"
        Me.lblUnidadeProdutiva.Size = New System.Drawing.Size(126, 13)
        Me.lblUnidadeProdutiva.TabIndex = 61
        Me.lblUnidadeProdutiva.Text = "UNIDADE PRODUTIVA"
        '
        'btnUnidadeProdutiva
        '
        Me.btnUnidadeProdutiva.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnidadeProdutiva.Location = New System.Drawing.Point(332, 2)
        Me.btnUnidadeProdutiva.Name = "btnUnidadeProdutiva"
        Me.btnUnidadeProdutiva.Size = New System.Drawing.Size(25, 23)
        Me.btnUnidadeProdutiva.TabIndex = 5
        Me.btnUnidadeProdutiva.TabStop = False
        Me.btnUnidadeProdutiva.Text = "..."
        Me.btnUnidadeProdutiva.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUnidadeProdutiva.UseVisualStyleBackColor = True
        '
        'lbUnidadeProdutiva
        '
        Me.lbUnidadeProdutiva.AutoSize = True
        Me.lbUnidadeProdutiva.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUnidadeProdutiva.Location = New System.Drawing.Point(164, 7)
        Me.lbUnidadeProdutiva.Name = "lbUnidadeProdutiva"
        Me.lbUnidadeProdutiva.Size = New System.Drawing.Size(95, 13)
        Me.lbUnidadeProdutiva.TabIndex = 60
        Me.lbUnidadeProdutiva.Text = "Unidade Produtiva"
        '
        'pnlProdutor
        '
        Me.pnlProdutor.Controls.Add(Me.txtProdutor)
        Me.pnlProdutor.Controls.Add(Me.lblProdutor)
        Me.pnlProdutor.Controls.Add(Me.btnProdutor)
        Me.pnlProdutor.Controls.Add(Me.lbProdutor)
        Me.pnlProdutor.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlProdutor.Location = New System.Drawing.Point(0, 48)
        Me.pnlProdutor.Name = "pnlProdutor"
        Me.pnlProdutor.Size = New System.Drawing.Size(800, 24)
        Me.pnlProdutor.TabIndex = 15
        '
        'txtProdutor
        '
        Me.txtProdutor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProdutor.Location = New System.Drawing.Point(272, 3)
        Me.txtProdutor.MaxLength = 10
        Me.txtProdutor.Name = "txtProdutor"
        Me.txtProdutor.Size = New System.Drawing.Size(60, 21)
        Me.txtProdutor.TabIndex = 2
        Me.txtProdutor.Tag = ""
        Me.txtProdutor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblProdutor
        '
        Me.lblProdutor.AutoSize = True
        Me.lblProdutor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProdutor.Location = New System.Drawing.Point(359, 7)
        Me.lblProdutor.Name = "lblProdutor"
        Me.lblProdutor.Size = New System.Drawing.Size(69, 13)
        Me.lblProdutor.TabIndex = 61
        Me.lblProdutor.Text = "PRODUTOR"
        '
        'btnProdutor
        '
        Me.btnProdutor.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProdutor.Location = New System.Drawing.Point(332, 2)
        Me.btnProdutor.Name = "btnProdutor"
        Me.btnProdutor.Size = New System.Drawing.Size(25, 23)
        Me.btnProdutor.TabIndex = 3
        Me.btnProdutor.TabStop = False
        Me.btnProdutor.Text = "..."
        Me.btnProdutor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnProdutor.UseVisualStyleBackColor = True
        '
        'lbProdutor
        '
        Me.lbProdutor.AutoSize = True
        Me.lbProdutor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbProdutor.Location = New System.Drawing.Point(210, 7)
        Me.lbProdutor.Name = "lbProdutor"
        Me.lbProdutor.Size = New System.Drawing.Size(49, 13)
        Me.lbProdutor.TabIndex = 60
        Me.lbProdutor.Text = "Produtor"
        '
        'pnlDataFinal
        '
        Me.pnlDataFinal.Controls.Add(Me.txtDataFinal)
        Me.pnlDataFinal.Controls.Add(Me.lbDataFinal)
        Me.pnlDataFinal.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDataFinal.Location = New System.Drawing.Point(0, 24)
        Me.pnlDataFinal.Name = "pnlDataFinal"
        Me.pnlDataFinal.Size = New System.Drawing.Size(800, 24)
        Me.pnlDataFinal.TabIndex = 6
        '
        'txtDataFinal
        '
        Me.txtDataFinal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataFinal.Location = New System.Drawing.Point(272, 3)
        Me.txtDataFinal.MaxLength = 10
        Me.txtDataFinal.Name = "txtDataFinal"
        Me.txtDataFinal.Size = New System.Drawing.Size(86, 21)
        Me.txtDataFinal.TabIndex = 1
        Me.txtDataFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbDataFinal
        '
        Me.lbDataFinal.AutoSize = True
        Me.lbDataFinal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDataFinal.Location = New System.Drawing.Point(204, 7)
        Me.lbDataFinal.Name = "lbDataFinal"
        Me.lbDataFinal.Size = New System.Drawing.Size(55, 13)
        Me.lbDataFinal.TabIndex = 50
        Me.lbDataFinal.Text = "Data Final"
        '
        'pnlGrid
        '
        Me.pnlGrid.Controls.Add(Me.dgvContratos)
        Me.pnlGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGrid.Location = New System.Drawing.Point(0, 200)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Size = New System.Drawing.Size(800, 250)
        Me.pnlGrid.TabIndex = 1
        '
        'dgvContratos
        '
        Me.dgvContratos.AllowUserToAddRows = False
        Me.dgvContratos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvContratos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo, Me.Produtor, Me.UnidadeProdutiva, Me.Produto, Me.Origem, Me.DataEmissao, Me.ValorTotal})
        Me.dgvContratos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvContratos.Location = New System.Drawing.Point(0, 0)
        Me.dgvContratos.Name = "dgvContratos"
        Me.dgvContratos.ReadOnly = True
        Me.dgvContratos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvContratos.Size = New System.Drawing.Size(800, 250)
        Me.dgvContratos.TabIndex = 0
        '
        'bar_Menu
        '
        Me.bar_Menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPesquisar, Me.btnImprimir, Me.separador2, Me.btnAjuda, Me.btnInformacao, Me.separador4, Me.btnSair})
        Me.bar_Menu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.bar_Menu.Location = New System.Drawing.Point(0, 0)
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.bar_Menu.Size = New System.Drawing.Size(800, 25)
        Me.bar_Menu.TabIndex = 2
        '
        'btnPesquisar
        '
        Me.btnPesquisar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPesquisar.Image = CType(resources.GetObject("btnPesquisar.Image"), System.Drawing.Image)
        Me.btnPesquisar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPesquisar.Name = "btnPesquisar"
        Me.btnPesquisar.Size = New System.Drawing.Size(23, 22)
        Me.btnPesquisar.Text = "Pesquisar"
        '
        'btnImprimir
        '
        Me.btnImprimir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
        Me.btnImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(23, 22)
        Me.btnImprimir.Text = "Imprimir"
        '
        'separador2
        '
        Me.separador2.Name = "separador2"
        Me.separador2.Size = New System.Drawing.Size(6, 25)
        '
        'btnAjuda
        '
        Me.btnAjuda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAjuda.Image = CType(resources.GetObject("btnAjuda.Image"), System.Drawing.Image)
        Me.btnAjuda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAjuda.Name = "btnAjuda"
        Me.btnAjuda.Size = New System.Drawing.Size(23, 22)
        Me.btnAjuda.Text = "Ajuda"
        '
        'btnInformacao
        '
        Me.btnInformacao.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInformacao.Image = CType(resources.GetObject("btnInformacao.Image"), System.Drawing.Image)
        Me.btnInformacao.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInformacao.Name = "btnInformacao"
        Me.btnInformacao.Size = New System.Drawing.Size(23, 22)
        Me.btnInformacao.Text = "Informação"
        '
        'separador4
        '
        Me.separador4.Name = "separador4"
        Me.separador4.Size = New System.Drawing.Size(6, 25)
        '
        'btnSair
        '
        Me.btnSair.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(23, 22)
        Me.btnSair.Text = "Sair"
        '
        'Codigo
        '
        Me.Codigo.DataPropertyName = "Codigo"
        Me.Codigo.HeaderText = "Código"
        Me.Codigo.Name = "Codigo"
        Me.Codigo.ReadOnly = True
        Me.Codigo.Width = 80
        '
        'Produtor
        '
        Me.Produtor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Produtor.DataPropertyName = "Produtor"
        Me.Produtor.FillWeight = 200.0!
        Me.Produtor.HeaderText = "Produtor"
        Me.Produtor.Name = "Produtor"
        Me.Produtor.ReadOnly = True
        '
        'UnidadeProdutiva
        '
        Me.UnidadeProdutiva.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.UnidadeProdutiva.DataPropertyName = "UnidadeProdutiva"
        Me.UnidadeProdutiva.FillWeight = 200.0!
        Me.UnidadeProdutiva.HeaderText = "Unidade Produtiva"
        Me.UnidadeProdutiva.Name = "UnidadeProdutiva"
        Me.UnidadeProdutiva.ReadOnly = True
        '
        'Produto
        '
        Me.Produto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Produto.DataPropertyName = "Produto"
        Me.Produto.FillWeight = 200.0!
        Me.Produto.HeaderText = "Produto"
        Me.Produto.Name = "Produto"
        Me.Produto.ReadOnly = True
        '
        'Origem
        '
        Me.Origem.DataPropertyName = "Origem"
        Me.Origem.HeaderText = "Origem"
        Me.Origem.Name = "Origem"
        Me.Origem.ReadOnly = True
        Me.Origem.Width = 150
        '
        'DataEmissao
        '
        Me.DataEmissao.DataPropertyName = "DataEmissao"
        Me.DataEmissao.HeaderText = "Data"
        Me.DataEmissao.Name = "DataEmissao"
        Me.DataEmissao.ReadOnly = True
        '
        'ValorTotal
        '
        Me.ValorTotal.DataPropertyName = "ValorTotal"
        Me.ValorTotal.HeaderText = "Valor"
        Me.ValorTotal.Name = "ValorTotal"
        Me.ValorTotal.ReadOnly = True
        Me.ValorTotal.Width = 120
        '
        'FrmContratoRcvPendente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.pnlGrid)
        Me.Controls.Add(Me.pnlCabecalho)
        Me.Controls.Add(Me.bar_Menu)
        Me.Name = "FrmContratoRcvPendente"
        Me.Text = "Contrato - RCV Pendente"
        Me.pnlDataInicial.ResumeLayout(False)
        Me.pnlDataInicial.PerformLayout()
        Me.pnlCabecalho.ResumeLayout(False)
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlStatus.PerformLayout()
        Me.pnlTipoContratoRcv.ResumeLayout(False)
        Me.pnlTipoContratoRcv.PerformLayout()
        Me.pnlProduto.ResumeLayout(False)
        Me.pnlProduto.PerformLayout()
        Me.pnlUnidadeProdutiva.ResumeLayout(False)
        Me.pnlUnidadeProdutiva.PerformLayout()
        Me.pnlProdutor.ResumeLayout(False)
        Me.pnlProdutor.PerformLayout()
        Me.pnlDataFinal.ResumeLayout(False)
        Me.pnlDataFinal.PerformLayout()
        Me.pnlGrid.ResumeLayout(False)
        CType(Me.dgvContratos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnlDataInicial As Panel
    Friend WithEvents txtDataInicial As TextBox
    Friend WithEvents lbDataInicial As Label
    Friend WithEvents pnlCabecalho As Panel
    Friend WithEvents pnlDataFinal As Panel
    Friend WithEvents txtDataFinal As TextBox
    Friend WithEvents lbDataFinal As Label
    Friend WithEvents pnlProdutor As Panel
    Friend WithEvents txtProdutor As TextBox
    Friend WithEvents lblProdutor As Label
    Friend WithEvents btnProdutor As Button
    Friend WithEvents lbProdutor As Label
    Friend WithEvents pnlUnidadeProdutiva As Panel
    Friend WithEvents txtUnidadeProdutiva As TextBox
    Friend WithEvents lblUnidadeProdutiva As Label
    Friend WithEvents btnUnidadeProdutiva As Button
    Friend WithEvents lbUnidadeProdutiva As Label
    Friend WithEvents pnlProduto As Panel
    Friend WithEvents txtProduto As TextBox
    Friend WithEvents lblProduto As Label
    Friend WithEvents btnProduto As Button
    Friend WithEvents lbProduto As Label
    Friend WithEvents pnlTipoContratoRcv As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents cmbTipoContrato As ComboBox
    Friend WithEvents pnlStatus As Panel
    Friend WithEvents lbStatus As Label
    Friend WithEvents cmbStatus As ComboBox
    Friend WithEvents pnlGrid As Panel
    Friend WithEvents dgvContratos As DataGridView
    Friend WithEvents bar_Menu As ToolStrip
    Friend WithEvents btnPesquisar As ToolStripButton
    Friend WithEvents btnImprimir As ToolStripButton
    Friend WithEvents separador2 As ToolStripSeparator
    Friend WithEvents btnAjuda As ToolStripButton
    Friend WithEvents btnInformacao As ToolStripButton
    Friend WithEvents separador4 As ToolStripSeparator
    Friend WithEvents btnSair As ToolStripButton
    Friend WithEvents Codigo As DataGridViewTextBoxColumn
    Friend WithEvents Produtor As DataGridViewTextBoxColumn
    Friend WithEvents UnidadeProdutiva As DataGridViewTextBoxColumn
    Friend WithEvents Produto As DataGridViewTextBoxColumn
    Friend WithEvents Origem As DataGridViewTextBoxColumn
    Friend WithEvents DataEmissao As DataGridViewTextBoxColumn
    Friend WithEvents ValorTotal As DataGridViewTextBoxColumn
End Class
