<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_Importar_Arquivos
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.bar_Menu = New System.Windows.Forms.ToolStrip()
        Me.btn_Importar = New System.Windows.Forms.ToolStripButton()
        Me.btn_Salvar_Como = New System.Windows.Forms.ToolStripButton()
        Me.btn_Excluir = New System.Windows.Forms.ToolStripButton()
        Me.btn_Pesquisar = New System.Windows.Forms.ToolStripButton()
        Me.btn_Sair = New System.Windows.Forms.ToolStripButton()
        Me.dgv_Arquivos = New System.Windows.Forms.DataGridView()
        Me.CD_ARQUIVO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DS_ARQUIVO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DT_CADASTRO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bar_Menu.SuspendLayout()
        CType(Me.dgv_Arquivos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bar_Menu
        '
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Importar, Me.btn_Salvar_Como, Me.btn_Excluir, Me.btn_Pesquisar, Me.btn_Sair})
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.Text = "bar_Menu"
        Me.btn_Importar.Name = "btn_Importar"
        Me.btn_Importar.Text = "Importar"
        Me.btn_Importar.ToolTipText = "Importar Arquivo/Documento"
        Me.btn_Salvar_Como.Name = "btn_Salvar_Como"
        Me.btn_Salvar_Como.Text = "Salvar Como"
        Me.btn_Salvar_Como.ToolTipText = "Salvar o Arquivo/Documento Selecionado"
        Me.btn_Excluir.Name = "btn_Excluir"
        Me.btn_Excluir.Text = "Excluir"
        Me.btn_Excluir.ToolTipText = "Excluir o Arquivo/Documento Selecionado"
        Me.btn_Pesquisar.Name = "btn_Pesquisar"
        Me.btn_Pesquisar.Text = "Pesquisar"
        Me.btn_Pesquisar.ToolTipText = "Pesquisar Arquivos/Documentos"
        Me.btn_Sair.Name = "btn_Sair"
        Me.btn_Sair.Text = "Sair"
        '
        'dgv_Arquivos
        '
        Me.dgv_Arquivos.AllowUserToAddRows = False
        Me.dgv_Arquivos.AllowUserToDeleteRows = False
        Me.dgv_Arquivos.AutoGenerateColumns = False
        Me.dgv_Arquivos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CD_ARQUIVO, Me.DS_ARQUIVO, Me.DT_CADASTRO})
        Me.dgv_Arquivos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_Arquivos.MultiSelect = False
        Me.dgv_Arquivos.Name = "dgv_Arquivos"
        Me.dgv_Arquivos.ReadOnly = True
        Me.dgv_Arquivos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CD_ARQUIVO.DataPropertyName = "CD_ARQUIVO"
        Me.CD_ARQUIVO.HeaderText = "Código"
        Me.CD_ARQUIVO.Name = "CD_ARQUIVO"
        Me.DS_ARQUIVO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DS_ARQUIVO.DataPropertyName = "DS_ARQUIVO"
        Me.DS_ARQUIVO.HeaderText = "Arquivo/Documento"
        Me.DS_ARQUIVO.Name = "DS_ARQUIVO"
        Me.DT_CADASTRO.DataPropertyName = "DT_CADASTRO"
        Me.DT_CADASTRO.HeaderText = "Importado em"
        Me.DT_CADASTRO.Name = "DT_CADASTRO"
        Me.DT_CADASTRO.Width = 130
        '
        'frm_Importar_Arquivos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 320)
        Me.Controls.Add(Me.dgv_Arquivos)
        Me.Controls.Add(Me.bar_Menu)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.KeyPreview = True
        Me.Name = "frm_Importar_Arquivos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importar Arquivos/Documentos"
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        CType(Me.dgv_Arquivos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents bar_Menu As System.Windows.Forms.ToolStrip
    Friend WithEvents btn_Importar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Salvar_Como As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Excluir As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Pesquisar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Sair As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgv_Arquivos As System.Windows.Forms.DataGridView
    Friend WithEvents CD_ARQUIVO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DS_ARQUIVO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DT_CADASTRO As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
