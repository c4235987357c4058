<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelatorioContrato
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelatorioContrato))
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnl_Lote = New System.Windows.Forms.Panel()
        Me.txtProdutor = New System.Windows.Forms.TextBox()
        Me.lab_Produtor = New System.Windows.Forms.Label()
        Me.btnProdutor = New System.Windows.Forms.Button()
        Me.lblProdutor = New System.Windows.Forms.Label()
        Me.txtSubGrupo = New System.Windows.Forms.TextBox()
        Me.lblSubGrupo = New System.Windows.Forms.Label()
        Me.pnlFiltros = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.lbl_Outro_Recebedor = New System.Windows.Forms.Label()
        Me.btn_Outro_Recebedor = New System.Windows.Forms.Button()
        Me.lab_Outro_Recebedor = New System.Windows.Forms.Label()
        Me.txt_Outro_Recebedor = New System.Windows.Forms.TextBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.cmb_Resultado_Teste = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.cmb_Soja_Monsanto = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.cbxTipoContrato = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.txtContrato = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnContrato = New System.Windows.Forms.Button()
        Me.lblContrato = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.cbxStatus = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtUnidadeProdutiva = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnUnidadeProdutiva = New System.Windows.Forms.Button()
        Me.lblUnidadeProdutiva = New System.Windows.Forms.Label()
        Me.pnl_Filial = New System.Windows.Forms.Panel()
        Me.btnSubGrupo = New System.Windows.Forms.Button()
        Me.lab_SubGrupo = New System.Windows.Forms.Label()
        Me.pnl_Empresa = New System.Windows.Forms.Panel()
        Me.txtMaterial = New System.Windows.Forms.TextBox()
        Me.lblMaterial = New System.Windows.Forms.Label()
        Me.btnMaterial = New System.Windows.Forms.Button()
        Me.lab_Material = New System.Windows.Forms.Label()
        Me.btn_Ajuda = New System.Windows.Forms.ToolStripButton()
        Me.btn_Executar = New System.Windows.Forms.ToolStripButton()
        Me.btn_Sair = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.bar_Menu = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Informacao = New System.Windows.Forms.ToolStripButton()
        Me.pnlCabecalho = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnl_DtFinal = New System.Windows.Forms.Panel()
        Me.txtDataFinal = New System.Windows.Forms.TextBox()
        Me.lab_DtFinal = New System.Windows.Forms.Label()
        Me.pnl_DtInicial = New System.Windows.Forms.Panel()
        Me.txtDataInicial = New System.Windows.Forms.TextBox()
        Me.lab_DtInicial = New System.Windows.Forms.Label()
        Me.pnl_Filtrar_Data = New System.Windows.Forms.Panel()
        Me.cbxDataFiltrar = New System.Windows.Forms.ComboBox()
        Me.lab_Data_Filtrar = New System.Windows.Forms.Label()
        Me.pnl_Lote.SuspendLayout()
        Me.pnlFiltros.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnl_Filial.SuspendLayout()
        Me.pnl_Empresa.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.bar_Menu.SuspendLayout()
        Me.pnlCabecalho.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnl_DtFinal.SuspendLayout()
        Me.pnl_DtInicial.SuspendLayout()
        Me.pnl_Filtrar_Data.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New System.Windows.Forms.Padding(270, 0, 0, 0)
        Me.Label10.Size = New System.Drawing.Size(800, 20)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "OUTRAS OPÇÕES DE FILTRO"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnl_Lote
        '
        Me.pnl_Lote.Controls.Add(Me.txtProdutor)
        Me.pnl_Lote.Controls.Add(Me.lab_Produtor)
        Me.pnl_Lote.Controls.Add(Me.btnProdutor)
        Me.pnl_Lote.Controls.Add(Me.lblProdutor)
        Me.pnl_Lote.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Lote.Location = New System.Drawing.Point(0, 48)
        Me.pnl_Lote.Name = "pnl_Lote"
        Me.pnl_Lote.Size = New System.Drawing.Size(800, 24)
        Me.pnl_Lote.TabIndex = 16
        '
        'txtProdutor
        '
        Me.txtProdutor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProdutor.Location = New System.Drawing.Point(272, 3)
        Me.txtProdutor.Name = "txtProdutor"
        Me.txtProdutor.Size = New System.Drawing.Size(60, 21)
        Me.txtProdutor.TabIndex = 14
        Me.txtProdutor.Tag = "TBL_CEREAIS_CONTRATOS.CD_ENTIDADE"
        Me.txtProdutor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lab_Produtor
        '
        Me.lab_Produtor.AutoSize = True
        Me.lab_Produtor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Produtor.Location = New System.Drawing.Point(210, 7)
        Me.lab_Produtor.Name = "lab_Produtor"
        Me.lab_Produtor.Size = New System.Drawing.Size(49, 13)
        Me.lab_Produtor.TabIndex = 108
        Me.lab_Produtor.Text = "Produtor"
        '
        'btnProdutor
        '
        Me.btnProdutor.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProdutor.Location = New System.Drawing.Point(332, 2)
        Me.btnProdutor.Name = "btnProdutor"
        Me.btnProdutor.Size = New System.Drawing.Size(25, 23)
        Me.btnProdutor.TabIndex = 15
        Me.btnProdutor.TabStop = False
        Me.btnProdutor.Text = "..."
        Me.btnProdutor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnProdutor.UseVisualStyleBackColor = True
        '
        'lblProdutor
        '
        Me.lblProdutor.AutoSize = True
        Me.lblProdutor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProdutor.Location = New System.Drawing.Point(359, 7)
        Me.lblProdutor.Name = "lblProdutor"
        Me.lblProdutor.Size = New System.Drawing.Size(69, 13)
        Me.lblProdutor.TabIndex = 109
        Me.lblProdutor.Text = "PRODUTOR"
        '
        'txtSubGrupo
        '
        Me.txtSubGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubGrupo.Location = New System.Drawing.Point(272, 3)
        Me.txtSubGrupo.MaxLength = 6
        Me.txtSubGrupo.Name = "txtSubGrupo"
        Me.txtSubGrupo.Size = New System.Drawing.Size(60, 21)
        Me.txtSubGrupo.TabIndex = 4
        Me.txtSubGrupo.Tag = "TBL_MATERIAIS.CD_SUBGRUPO"
        Me.txtSubGrupo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSubGrupo
        '
        Me.lblSubGrupo.AutoSize = True
        Me.lblSubGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubGrupo.Location = New System.Drawing.Point(359, 7)
        Me.lblSubGrupo.Name = "lblSubGrupo"
        Me.lblSubGrupo.Size = New System.Drawing.Size(68, 13)
        Me.lblSubGrupo.TabIndex = 65
        Me.lblSubGrupo.Text = "SUBGRUPO"
        '
        'pnlFiltros
        '
        Me.pnlFiltros.Controls.Add(Me.Panel10)
        Me.pnlFiltros.Controls.Add(Me.Panel9)
        Me.pnlFiltros.Controls.Add(Me.Panel8)
        Me.pnlFiltros.Controls.Add(Me.Panel7)
        Me.pnlFiltros.Controls.Add(Me.Panel6)
        Me.pnlFiltros.Controls.Add(Me.Panel5)
        Me.pnlFiltros.Controls.Add(Me.Panel4)
        Me.pnlFiltros.Controls.Add(Me.pnl_Lote)
        Me.pnlFiltros.Controls.Add(Me.pnl_Filial)
        Me.pnlFiltros.Controls.Add(Me.pnl_Empresa)
        Me.pnlFiltros.Location = New System.Drawing.Point(0, 174)
        Me.pnlFiltros.Name = "pnlFiltros"
        Me.pnlFiltros.Size = New System.Drawing.Size(800, 264)
        Me.pnlFiltros.TabIndex = 9
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.lbl_Outro_Recebedor)
        Me.Panel10.Controls.Add(Me.btn_Outro_Recebedor)
        Me.Panel10.Controls.Add(Me.lab_Outro_Recebedor)
        Me.Panel10.Controls.Add(Me.txt_Outro_Recebedor)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 216)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(800, 24)
        Me.Panel10.TabIndex = 23
        '
        'lbl_Outro_Recebedor
        '
        Me.lbl_Outro_Recebedor.AutoSize = True
        Me.lbl_Outro_Recebedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Outro_Recebedor.Location = New System.Drawing.Point(360, 6)
        Me.lbl_Outro_Recebedor.Name = "lbl_Outro_Recebedor"
        Me.lbl_Outro_Recebedor.Size = New System.Drawing.Size(62, 13)
        Me.lbl_Outro_Recebedor.TabIndex = 271
        Me.lbl_Outro_Recebedor.Text = "ENTIDADE"
        '
        'btn_Outro_Recebedor
        '
        Me.btn_Outro_Recebedor.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Outro_Recebedor.Location = New System.Drawing.Point(333, 1)
        Me.btn_Outro_Recebedor.Name = "btn_Outro_Recebedor"
        Me.btn_Outro_Recebedor.Size = New System.Drawing.Size(25, 23)
        Me.btn_Outro_Recebedor.TabIndex = 269
        Me.btn_Outro_Recebedor.TabStop = False
        Me.btn_Outro_Recebedor.Text = "..."
        Me.btn_Outro_Recebedor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Outro_Recebedor.UseVisualStyleBackColor = True
        '
        'lab_Outro_Recebedor
        '
        Me.lab_Outro_Recebedor.AutoSize = True
        Me.lab_Outro_Recebedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Outro_Recebedor.Location = New System.Drawing.Point(169, 5)
        Me.lab_Outro_Recebedor.Name = "lab_Outro_Recebedor"
        Me.lab_Outro_Recebedor.Size = New System.Drawing.Size(90, 13)
        Me.lab_Outro_Recebedor.TabIndex = 270
        Me.lab_Outro_Recebedor.Text = "Outro Recebedor"
        '
        'txt_Outro_Recebedor
        '
        Me.txt_Outro_Recebedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Outro_Recebedor.Location = New System.Drawing.Point(272, 2)
        Me.txt_Outro_Recebedor.MaxLength = 9
        Me.txt_Outro_Recebedor.Name = "txt_Outro_Recebedor"
        Me.txt_Outro_Recebedor.Size = New System.Drawing.Size(60, 21)
        Me.txt_Outro_Recebedor.TabIndex = 268
        Me.txt_Outro_Recebedor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.cmb_Resultado_Teste)
        Me.Panel9.Controls.Add(Me.Label8)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 192)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(800, 24)
        Me.Panel9.TabIndex = 22
        '
        'cmb_Resultado_Teste
        '
        Me.cmb_Resultado_Teste.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Resultado_Teste.FormattingEnabled = True
        Me.cmb_Resultado_Teste.Items.AddRange(New Object() {"Negativo", "Positivo", "Aguardando Análise", " "})
        Me.cmb_Resultado_Teste.Location = New System.Drawing.Point(272, 2)
        Me.cmb_Resultado_Teste.Name = "cmb_Resultado_Teste"
        Me.cmb_Resultado_Teste.Size = New System.Drawing.Size(121, 21)
        Me.cmb_Resultado_Teste.TabIndex = 269
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(174, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 13)
        Me.Label8.TabIndex = 270
        Me.Label8.Text = "Resultado Teste"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.cmb_Soja_Monsanto)
        Me.Panel8.Controls.Add(Me.Label6)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 168)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(800, 24)
        Me.Panel8.TabIndex = 21
        '
        'cmb_Soja_Monsanto
        '
        Me.cmb_Soja_Monsanto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Soja_Monsanto.FormattingEnabled = True
        Me.cmb_Soja_Monsanto.Items.AddRange(New Object() {"Nenhum", "Declarado", "Teste", "Todos"})
        Me.cmb_Soja_Monsanto.Location = New System.Drawing.Point(272, 2)
        Me.cmb_Soja_Monsanto.Name = "cmb_Soja_Monsanto"
        Me.cmb_Soja_Monsanto.Size = New System.Drawing.Size(121, 21)
        Me.cmb_Soja_Monsanto.TabIndex = 267
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(181, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 268
        Me.Label6.Text = "Soja Monsanto"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.cbxTipoContrato)
        Me.Panel7.Controls.Add(Me.Label5)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 144)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(800, 24)
        Me.Panel7.TabIndex = 20
        '
        'cbxTipoContrato
        '
        Me.cbxTipoContrato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoContrato.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxTipoContrato.FormattingEnabled = True
        Me.cbxTipoContrato.Items.AddRange(New Object() {"Todos", "Armazenagem", "Venda", "RCV Interno", "RCV Externo"})
        Me.cbxTipoContrato.Location = New System.Drawing.Point(272, 2)
        Me.cbxTipoContrato.Name = "cbxTipoContrato"
        Me.cbxTipoContrato.Size = New System.Drawing.Size(173, 21)
        Me.cbxTipoContrato.TabIndex = 197
        Me.cbxTipoContrato.Tag = "TBL_CEREAIS_CONTRATOS.NR_TIPO_CONTRATO"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(171, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 198
        Me.Label5.Text = "Tipo de Contrato"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.txtContrato)
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.btnContrato)
        Me.Panel6.Controls.Add(Me.lblContrato)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 120)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(800, 24)
        Me.Panel6.TabIndex = 19
        '
        'txtContrato
        '
        Me.txtContrato.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContrato.Location = New System.Drawing.Point(272, 3)
        Me.txtContrato.Name = "txtContrato"
        Me.txtContrato.Size = New System.Drawing.Size(60, 21)
        Me.txtContrato.TabIndex = 14
        Me.txtContrato.Tag = "TBL_CEREAIS_CONTRATOS.CD_CONTRATO"
        Me.txtContrato.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(186, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 108
        Me.Label7.Text = "Contrato RCV"
        '
        'btnContrato
        '
        Me.btnContrato.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContrato.Location = New System.Drawing.Point(332, 2)
        Me.btnContrato.Name = "btnContrato"
        Me.btnContrato.Size = New System.Drawing.Size(25, 23)
        Me.btnContrato.TabIndex = 15
        Me.btnContrato.TabStop = False
        Me.btnContrato.Text = "..."
        Me.btnContrato.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnContrato.UseVisualStyleBackColor = True
        '
        'lblContrato
        '
        Me.lblContrato.AutoSize = True
        Me.lblContrato.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContrato.Location = New System.Drawing.Point(359, 7)
        Me.lblContrato.Name = "lblContrato"
        Me.lblContrato.Size = New System.Drawing.Size(67, 13)
        Me.lblContrato.TabIndex = 109
        Me.lblContrato.Text = "CONTRATO"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.cbxStatus)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 96)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(800, 24)
        Me.Panel5.TabIndex = 18
        '
        'cbxStatus
        '
        Me.cbxStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxStatus.FormattingEnabled = True
        Me.cbxStatus.Items.AddRange(New Object() {"Todos", "Pendente", "Aguardando Faturamento", "Faturado", "Cancelado"})
        Me.cbxStatus.Location = New System.Drawing.Point(272, 3)
        Me.cbxStatus.Name = "cbxStatus"
        Me.cbxStatus.Size = New System.Drawing.Size(173, 21)
        Me.cbxStatus.TabIndex = 195
        Me.cbxStatus.Tag = "TBL_CEREAIS_CONTRATOS.CD_STATUS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(221, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 196
        Me.Label4.Text = "Status"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txtUnidadeProdutiva)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.btnUnidadeProdutiva)
        Me.Panel4.Controls.Add(Me.lblUnidadeProdutiva)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 72)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(800, 24)
        Me.Panel4.TabIndex = 17
        '
        'txtUnidadeProdutiva
        '
        Me.txtUnidadeProdutiva.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnidadeProdutiva.Location = New System.Drawing.Point(272, 3)
        Me.txtUnidadeProdutiva.Name = "txtUnidadeProdutiva"
        Me.txtUnidadeProdutiva.Size = New System.Drawing.Size(60, 21)
        Me.txtUnidadeProdutiva.TabIndex = 14
        Me.txtUnidadeProdutiva.Tag = "TBL_CEREAIS_CONTRATOS.CD_UNIDADE_PRODUTIVA"
        Me.txtUnidadeProdutiva.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(164, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 13)
        Me.Label3.TabIndex = 108
        Me.Label3.Text = "Unidade Produtiva"
        '
        'btnUnidadeProdutiva
        '
        Me.btnUnidadeProdutiva.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnidadeProdutiva.Location = New System.Drawing.Point(332, 2)
        Me.btnUnidadeProdutiva.Name = "btnUnidadeProdutiva"
        Me.btnUnidadeProdutiva.Size = New System.Drawing.Size(25, 23)
        Me.btnUnidadeProdutiva.TabIndex = 15
        Me.btnUnidadeProdutiva.TabStop = False
        Me.btnUnidadeProdutiva.Text = "..."
        Me.btnUnidadeProdutiva.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUnidadeProdutiva.UseVisualStyleBackColor = True
        '
        'lblUnidadeProdutiva
        '
        Me.lblUnidadeProdutiva.AutoSize = True
        Me.lblUnidadeProdutiva.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnidadeProdutiva.Location = New System.Drawing.Point(359, 7)
        Me.lblUnidadeProdutiva.Name = "lblUnidadeProdutiva"
        Me.lblUnidadeProdutiva.Size = New System.Drawing.Size(126, 13)
        Me.lblUnidadeProdutiva.TabIndex = 109
        Me.lblUnidadeProdutiva.Text = "UNIDADE PRODUTIVA"
        '
        'pnl_Filial
        '
        Me.pnl_Filial.Controls.Add(Me.txtSubGrupo)
        Me.pnl_Filial.Controls.Add(Me.lblSubGrupo)
        Me.pnl_Filial.Controls.Add(Me.btnSubGrupo)
        Me.pnl_Filial.Controls.Add(Me.lab_SubGrupo)
        Me.pnl_Filial.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Filial.Location = New System.Drawing.Point(0, 24)
        Me.pnl_Filial.Name = "pnl_Filial"
        Me.pnl_Filial.Size = New System.Drawing.Size(800, 24)
        Me.pnl_Filial.TabIndex = 15
        '
        'btnSubGrupo
        '
        Me.btnSubGrupo.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSubGrupo.Location = New System.Drawing.Point(332, 2)
        Me.btnSubGrupo.Name = "btnSubGrupo"
        Me.btnSubGrupo.Size = New System.Drawing.Size(25, 23)
        Me.btnSubGrupo.TabIndex = 5
        Me.btnSubGrupo.TabStop = False
        Me.btnSubGrupo.Text = "..."
        Me.btnSubGrupo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSubGrupo.UseVisualStyleBackColor = True
        '
        'lab_SubGrupo
        '
        Me.lab_SubGrupo.AutoSize = True
        Me.lab_SubGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_SubGrupo.Location = New System.Drawing.Point(205, 7)
        Me.lab_SubGrupo.Name = "lab_SubGrupo"
        Me.lab_SubGrupo.Size = New System.Drawing.Size(54, 13)
        Me.lab_SubGrupo.TabIndex = 64
        Me.lab_SubGrupo.Text = "SubGrupo"
        '
        'pnl_Empresa
        '
        Me.pnl_Empresa.Controls.Add(Me.txtMaterial)
        Me.pnl_Empresa.Controls.Add(Me.lblMaterial)
        Me.pnl_Empresa.Controls.Add(Me.btnMaterial)
        Me.pnl_Empresa.Controls.Add(Me.lab_Material)
        Me.pnl_Empresa.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Empresa.Location = New System.Drawing.Point(0, 0)
        Me.pnl_Empresa.Name = "pnl_Empresa"
        Me.pnl_Empresa.Size = New System.Drawing.Size(800, 24)
        Me.pnl_Empresa.TabIndex = 14
        '
        'txtMaterial
        '
        Me.txtMaterial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaterial.Location = New System.Drawing.Point(272, 3)
        Me.txtMaterial.MaxLength = 6
        Me.txtMaterial.Name = "txtMaterial"
        Me.txtMaterial.Size = New System.Drawing.Size(60, 21)
        Me.txtMaterial.TabIndex = 2
        Me.txtMaterial.Tag = "TBL_MATERIAIS.CD_MATERIAL"
        Me.txtMaterial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMaterial
        '
        Me.lblMaterial.AutoSize = True
        Me.lblMaterial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaterial.Location = New System.Drawing.Point(359, 7)
        Me.lblMaterial.Name = "lblMaterial"
        Me.lblMaterial.Size = New System.Drawing.Size(65, 13)
        Me.lblMaterial.TabIndex = 61
        Me.lblMaterial.Text = "MATERIAL"
        '
        'btnMaterial
        '
        Me.btnMaterial.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMaterial.Location = New System.Drawing.Point(332, 2)
        Me.btnMaterial.Name = "btnMaterial"
        Me.btnMaterial.Size = New System.Drawing.Size(25, 23)
        Me.btnMaterial.TabIndex = 3
        Me.btnMaterial.TabStop = False
        Me.btnMaterial.Text = "..."
        Me.btnMaterial.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnMaterial.UseVisualStyleBackColor = True
        '
        'lab_Material
        '
        Me.lab_Material.AutoSize = True
        Me.lab_Material.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Material.Location = New System.Drawing.Point(214, 7)
        Me.lab_Material.Name = "lab_Material"
        Me.lab_Material.Size = New System.Drawing.Size(45, 13)
        Me.lab_Material.TabIndex = 60
        Me.lab_Material.Text = "Material"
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
        'btn_Sair
        '
        Me.btn_Sair.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Sair.Image = CType(resources.GetObject("btn_Sair.Image"), System.Drawing.Image)
        Me.btn_Sair.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Sair.Name = "btn_Sair"
        Me.btn_Sair.Size = New System.Drawing.Size(23, 22)
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Location = New System.Drawing.Point(0, 151)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 24)
        Me.Panel1.TabIndex = 8
        '
        'bar_Menu
        '
        Me.bar_Menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Ajuda, Me.btn_Executar, Me.ToolStripSeparator1, Me.btn_Informacao, Me.btn_Sair})
        Me.bar_Menu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.bar_Menu.Location = New System.Drawing.Point(0, 0)
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.bar_Menu.Size = New System.Drawing.Size(800, 25)
        Me.bar_Menu.TabIndex = 6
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
        'pnlCabecalho
        '
        Me.pnlCabecalho.Controls.Add(Me.Panel3)
        Me.pnlCabecalho.Controls.Add(Me.Panel2)
        Me.pnlCabecalho.Controls.Add(Me.pnl_DtFinal)
        Me.pnlCabecalho.Controls.Add(Me.pnl_DtInicial)
        Me.pnlCabecalho.Controls.Add(Me.pnl_Filtrar_Data)
        Me.pnlCabecalho.Location = New System.Drawing.Point(0, 25)
        Me.pnlCabecalho.Name = "pnlCabecalho"
        Me.pnlCabecalho.Size = New System.Drawing.Size(800, 126)
        Me.pnlCabecalho.TabIndex = 7
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TextBox2)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 96)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(800, 24)
        Me.Panel3.TabIndex = 6
        '
        'TextBox2
        '
        Me.TextBox2.Enabled = False
        Me.TextBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(272, 3)
        Me.TextBox2.MaxLength = 10
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(241, 21)
        Me.TextBox2.TabIndex = 1
        Me.TextBox2.Text = "Contratos RCV"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(209, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Relátorio"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 72)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(800, 24)
        Me.Panel2.TabIndex = 5
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(272, 3)
        Me.TextBox1.MaxLength = 10
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(241, 21)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = "Contratos RCV"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(219, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Layout"
        '
        'pnl_DtFinal
        '
        Me.pnl_DtFinal.Controls.Add(Me.txtDataFinal)
        Me.pnl_DtFinal.Controls.Add(Me.lab_DtFinal)
        Me.pnl_DtFinal.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_DtFinal.Location = New System.Drawing.Point(0, 48)
        Me.pnl_DtFinal.Name = "pnl_DtFinal"
        Me.pnl_DtFinal.Size = New System.Drawing.Size(800, 24)
        Me.pnl_DtFinal.TabIndex = 4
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
        'lab_DtFinal
        '
        Me.lab_DtFinal.AutoSize = True
        Me.lab_DtFinal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_DtFinal.Location = New System.Drawing.Point(204, 7)
        Me.lab_DtFinal.Name = "lab_DtFinal"
        Me.lab_DtFinal.Size = New System.Drawing.Size(55, 13)
        Me.lab_DtFinal.TabIndex = 50
        Me.lab_DtFinal.Text = "Data Final"
        '
        'pnl_DtInicial
        '
        Me.pnl_DtInicial.Controls.Add(Me.txtDataInicial)
        Me.pnl_DtInicial.Controls.Add(Me.lab_DtInicial)
        Me.pnl_DtInicial.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_DtInicial.Location = New System.Drawing.Point(0, 24)
        Me.pnl_DtInicial.Name = "pnl_DtInicial"
        Me.pnl_DtInicial.Size = New System.Drawing.Size(800, 24)
        Me.pnl_DtInicial.TabIndex = 3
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
        'lab_DtInicial
        '
        Me.lab_DtInicial.AutoSize = True
        Me.lab_DtInicial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_DtInicial.Location = New System.Drawing.Point(199, 7)
        Me.lab_DtInicial.Name = "lab_DtInicial"
        Me.lab_DtInicial.Size = New System.Drawing.Size(60, 13)
        Me.lab_DtInicial.TabIndex = 49
        Me.lab_DtInicial.Text = "Data Inicial"
        '
        'pnl_Filtrar_Data
        '
        Me.pnl_Filtrar_Data.Controls.Add(Me.cbxDataFiltrar)
        Me.pnl_Filtrar_Data.Controls.Add(Me.lab_Data_Filtrar)
        Me.pnl_Filtrar_Data.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Filtrar_Data.Location = New System.Drawing.Point(0, 0)
        Me.pnl_Filtrar_Data.Name = "pnl_Filtrar_Data"
        Me.pnl_Filtrar_Data.Size = New System.Drawing.Size(800, 24)
        Me.pnl_Filtrar_Data.TabIndex = 1
        '
        'cbxDataFiltrar
        '
        Me.cbxDataFiltrar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxDataFiltrar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxDataFiltrar.FormattingEnabled = True
        Me.cbxDataFiltrar.Items.AddRange(New Object() {"Data Emissão"})
        Me.cbxDataFiltrar.Location = New System.Drawing.Point(272, 3)
        Me.cbxDataFiltrar.Name = "cbxDataFiltrar"
        Me.cbxDataFiltrar.Size = New System.Drawing.Size(241, 21)
        Me.cbxDataFiltrar.TabIndex = 193
        Me.cbxDataFiltrar.TabStop = False
        '
        'lab_Data_Filtrar
        '
        Me.lab_Data_Filtrar.AutoSize = True
        Me.lab_Data_Filtrar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Data_Filtrar.Location = New System.Drawing.Point(198, 7)
        Me.lab_Data_Filtrar.Name = "lab_Data_Filtrar"
        Me.lab_Data_Filtrar.Size = New System.Drawing.Size(61, 13)
        Me.lab_Data_Filtrar.TabIndex = 194
        Me.lab_Data_Filtrar.Text = "Filtrar Data"
        '
        'frmRelatorioContrato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.pnlFiltros)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.bar_Menu)
        Me.Controls.Add(Me.pnlCabecalho)
        Me.Name = "frmRelatorioContrato"
        Me.Text = "Relatório Contratos RCV"
        Me.pnl_Lote.ResumeLayout(False)
        Me.pnl_Lote.PerformLayout()
        Me.pnlFiltros.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.pnl_Filial.ResumeLayout(False)
        Me.pnl_Filial.PerformLayout()
        Me.pnl_Empresa.ResumeLayout(False)
        Me.pnl_Empresa.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        Me.pnlCabecalho.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnl_DtFinal.ResumeLayout(False)
        Me.pnl_DtFinal.PerformLayout()
        Me.pnl_DtInicial.ResumeLayout(False)
        Me.pnl_DtInicial.PerformLayout()
        Me.pnl_Filtrar_Data.ResumeLayout(False)
        Me.pnl_Filtrar_Data.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnl_Lote As System.Windows.Forms.Panel
    Friend WithEvents txtProdutor As System.Windows.Forms.TextBox
    Friend WithEvents lab_Produtor As System.Windows.Forms.Label
    Friend WithEvents btnProdutor As System.Windows.Forms.Button
    Friend WithEvents lblProdutor As System.Windows.Forms.Label
    Friend WithEvents txtSubGrupo As TextBox
    Friend WithEvents lblSubGrupo As Label
    Friend WithEvents pnlFiltros As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents cbxTipoContrato As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents txtContrato As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents btnContrato As Button
    Friend WithEvents lblContrato As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents cbxStatus As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents txtUnidadeProdutiva As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents btnUnidadeProdutiva As Button
    Friend WithEvents lblUnidadeProdutiva As Label
    Friend WithEvents pnl_Filial As Panel
    Friend WithEvents btnSubGrupo As Button
    Friend WithEvents lab_SubGrupo As Label
    Friend WithEvents pnl_Empresa As Panel
    Friend WithEvents txtMaterial As TextBox
    Friend WithEvents lblMaterial As Label
    Friend WithEvents btnMaterial As Button
    Friend WithEvents lab_Material As Label
    Friend WithEvents btn_Ajuda As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Executar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Sair As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents bar_Menu As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_Informacao As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlCabecalho As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnl_DtFinal As System.Windows.Forms.Panel
    Friend WithEvents txtDataFinal As System.Windows.Forms.TextBox
    Friend WithEvents lab_DtFinal As System.Windows.Forms.Label
    Friend WithEvents pnl_DtInicial As System.Windows.Forms.Panel
    Friend WithEvents txtDataInicial As System.Windows.Forms.TextBox
    Friend WithEvents lab_DtInicial As System.Windows.Forms.Label
    Friend WithEvents pnl_Filtrar_Data As System.Windows.Forms.Panel
    Friend WithEvents cbxDataFiltrar As System.Windows.Forms.ComboBox
    Friend WithEvents lab_Data_Filtrar As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents cmb_Soja_Monsanto As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmb_Resultado_Teste As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lbl_Outro_Recebedor As Label
    Friend WithEvents btn_Outro_Recebedor As Button
    Friend WithEvents lab_Outro_Recebedor As Label
    Friend WithEvents txt_Outro_Recebedor As TextBox
End Class
