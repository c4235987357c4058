<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRelatoriosDiarioPesagem
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.bar_Menu = New System.Windows.Forms.ToolStrip()
        Me.btn_Executar = New System.Windows.Forms.ToolStripButton()
        Me.btn_Sair = New System.Windows.Forms.ToolStripButton()
        Me.lblPeriodo = New System.Windows.Forms.Label()
        Me.txtDataInicial = New System.Windows.Forms.TextBox()
        Me.txtDataFinal = New System.Windows.Forms.TextBox()
        Me.lblTituloProdutor = New System.Windows.Forms.Label()
        Me.txtProdutor = New System.Windows.Forms.TextBox()
        Me.btnProdutor = New System.Windows.Forms.Button()
        Me.lblProdutor = New System.Windows.Forms.Label()
        Me.lblTituloMaterial = New System.Windows.Forms.Label()
        Me.txtMaterial = New System.Windows.Forms.TextBox()
        Me.btnMaterial = New System.Windows.Forms.Button()
        Me.lblMaterial = New System.Windows.Forms.Label()
        Me.bar_Menu.SuspendLayout()
        Me.SuspendLayout()
        '
        'bar_Menu
        '
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Executar, Me.btn_Sair})
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'btn_Executar
        '
        Me.btn_Executar.Name = "btn_Executar"
        Me.btn_Executar.Text = "Executar"
        Me.btn_Executar.ToolTipText = "Executar Relatório"
        '
        'btn_Sair
        '
        Me.btn_Sair.Name = "btn_Sair"
        Me.btn_Sair.Text = "Sair"
        '
        'lblPeriodo
        '
        Me.lblPeriodo.AutoSize = True
        Me.lblPeriodo.Location = New System.Drawing.Point(12, 40)
        Me.lblPeriodo.Name = "lblPeriodo"
        Me.lblPeriodo.Text = "Período"
        '
        'txtDataInicial
        '
        Me.txtDataInicial.Location = New System.Drawing.Point(90, 37)
        Me.txtDataInicial.MaxLength = 10
        Me.txtDataInicial.Name = "txtDataInicial"
        Me.txtDataInicial.Size = New System.Drawing.Size(80, 20)
        Me.txtDataInicial.TabIndex = 0
        '
        'txtDataFinal
        '
        Me.txtDataFinal.Location = New System.Drawing.Point(180, 37)
        Me.txtDataFinal.MaxLength = 10
        Me.txtDataFinal.Name = "txtDataFinal"
        Me.txtDataFinal.Size = New System.Drawing.Size(80, 20)
        Me.txtDataFinal.TabIndex = 1
        '
        'lblTituloProdutor
        '
        Me.lblTituloProdutor.AutoSize = True
        Me.lblTituloProdutor.Location = New System.Drawing.Point(12, 70)
        Me.lblTituloProdutor.Name = "lblTituloProdutor"
        Me.lblTituloProdutor.Text = "Produtor"
        '
        'txtProdutor
        '
        Me.txtProdutor.Location = New System.Drawing.Point(90, 67)
        Me.txtProdutor.MaxLength = 9
        Me.txtProdutor.Name = "txtProdutor"
        Me.txtProdutor.Size = New System.Drawing.Size(80, 20)
        Me.txtProdutor.TabIndex = 2
        '
        'btnProdutor
        '
        Me.btnProdutor.Location = New System.Drawing.Point(172, 66)
        Me.btnProdutor.Name = "btnProdutor"
        Me.btnProdutor.Size = New System.Drawing.Size(22, 22)
        Me.btnProdutor.TabStop = False
        Me.btnProdutor.Text = "..."
        '
        'lblProdutor
        '
        Me.lblProdutor.Location = New System.Drawing.Point(200, 70)
        Me.lblProdutor.Name = "lblProdutor"
        Me.lblProdutor.Size = New System.Drawing.Size(300, 16)
        '
        'lblTituloMaterial
        '
        Me.lblTituloMaterial.AutoSize = True
        Me.lblTituloMaterial.Location = New System.Drawing.Point(12, 100)
        Me.lblTituloMaterial.Name = "lblTituloMaterial"
        Me.lblTituloMaterial.Text = "Produto"
        '
        'txtMaterial
        '
        Me.txtMaterial.Location = New System.Drawing.Point(90, 97)
        Me.txtMaterial.MaxLength = 9
        Me.txtMaterial.Name = "txtMaterial"
        Me.txtMaterial.Size = New System.Drawing.Size(80, 20)
        Me.txtMaterial.TabIndex = 3
        '
        'btnMaterial
        '
        Me.btnMaterial.Location = New System.Drawing.Point(172, 96)
        Me.btnMaterial.Name = "btnMaterial"
        Me.btnMaterial.Size = New System.Drawing.Size(22, 22)
        Me.btnMaterial.TabStop = False
        Me.btnMaterial.Text = "..."
        '
        'lblMaterial
        '
        Me.lblMaterial.Location = New System.Drawing.Point(200, 100)
        Me.lblMaterial.Name = "lblMaterial"
        Me.lblMaterial.Size = New System.Drawing.Size(300, 16)
        '
        'frmRelatoriosDiarioPesagem
        '
        Me.ClientSize = New System.Drawing.Size(520, 135)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblPeriodo, Me.txtDataInicial, Me.txtDataFinal, Me.lblTituloProdutor, Me.txtProdutor, Me.btnProdutor, Me.lblProdutor,
                                                                 Me.lblTituloMaterial, Me.txtMaterial, Me.btnMaterial, Me.lblMaterial, Me.bar_Menu})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.KeyPreview = True
        Me.Name = "frmRelatoriosDiarioPesagem"
        Me.Text = "Relatório Diário de Pesagem"
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents bar_Menu As System.Windows.Forms.ToolStrip
    Friend WithEvents btn_Executar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Sair As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblPeriodo As System.Windows.Forms.Label
    Friend WithEvents txtDataInicial As System.Windows.Forms.TextBox
    Friend WithEvents txtDataFinal As System.Windows.Forms.TextBox
    Friend WithEvents lblTituloProdutor As System.Windows.Forms.Label
    Friend WithEvents txtProdutor As System.Windows.Forms.TextBox
    Friend WithEvents btnProdutor As System.Windows.Forms.Button
    Friend WithEvents lblProdutor As System.Windows.Forms.Label
    Friend WithEvents lblTituloMaterial As System.Windows.Forms.Label
    Friend WithEvents txtMaterial As System.Windows.Forms.TextBox
    Friend WithEvents btnMaterial As System.Windows.Forms.Button
    Friend WithEvents lblMaterial As System.Windows.Forms.Label
End Class
