<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Logon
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_Conexao = New System.Windows.Forms.Label()
        Me.cmb_Conexao = New System.Windows.Forms.ComboBox()
        Me.btn_Configuracao = New System.Windows.Forms.Button()
        Me.lbl_Usuario = New System.Windows.Forms.Label()
        Me.txt_Usuario = New System.Windows.Forms.TextBox()
        Me.lbl_Senha = New System.Windows.Forms.Label()
        Me.txt_Senha = New System.Windows.Forms.TextBox()
        Me.btn_Entrar = New System.Windows.Forms.Button()
        Me.btn_Cancelar = New System.Windows.Forms.Button()
        Me.lbl_Versao = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbl_Conexao
        '
        Me.lbl_Conexao.AutoSize = True
        Me.lbl_Conexao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Conexao.Location = New System.Drawing.Point(20, 23)
        Me.lbl_Conexao.Name = "lbl_Conexao"
        Me.lbl_Conexao.Text = "Conexão:"
        '
        'cmb_Conexao
        '
        Me.cmb_Conexao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Conexao.Location = New System.Drawing.Point(100, 20)
        Me.cmb_Conexao.Name = "cmb_Conexao"
        Me.cmb_Conexao.Size = New System.Drawing.Size(170, 21)
        Me.cmb_Conexao.TabIndex = 0
        '
        'btn_Configuracao
        '
        Me.btn_Configuracao.Location = New System.Drawing.Point(276, 19)
        Me.btn_Configuracao.Name = "btn_Configuracao"
        Me.btn_Configuracao.Size = New System.Drawing.Size(28, 23)
        Me.btn_Configuracao.TabIndex = 5
        Me.btn_Configuracao.TabStop = False
        Me.btn_Configuracao.Text = "..."
        '
        'lbl_Usuario
        '
        Me.lbl_Usuario.AutoSize = True
        Me.lbl_Usuario.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Usuario.Location = New System.Drawing.Point(20, 55)
        Me.lbl_Usuario.Name = "lbl_Usuario"
        Me.lbl_Usuario.Text = "Usuário:"
        '
        'txt_Usuario
        '
        Me.txt_Usuario.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_Usuario.Location = New System.Drawing.Point(100, 52)
        Me.txt_Usuario.MaxLength = 30
        Me.txt_Usuario.Name = "txt_Usuario"
        Me.txt_Usuario.Size = New System.Drawing.Size(170, 21)
        Me.txt_Usuario.TabIndex = 1
        '
        'lbl_Senha
        '
        Me.lbl_Senha.AutoSize = True
        Me.lbl_Senha.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Senha.Location = New System.Drawing.Point(20, 87)
        Me.lbl_Senha.Name = "lbl_Senha"
        Me.lbl_Senha.Text = "Senha:"
        '
        'txt_Senha
        '
        Me.txt_Senha.Location = New System.Drawing.Point(100, 84)
        Me.txt_Senha.MaxLength = 30
        Me.txt_Senha.Name = "txt_Senha"
        Me.txt_Senha.Size = New System.Drawing.Size(170, 21)
        Me.txt_Senha.TabIndex = 2
        Me.txt_Senha.UseSystemPasswordChar = True
        '
        'btn_Entrar
        '
        Me.btn_Entrar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Entrar.Location = New System.Drawing.Point(114, 120)
        Me.btn_Entrar.Name = "btn_Entrar"
        Me.btn_Entrar.Size = New System.Drawing.Size(75, 23)
        Me.btn_Entrar.TabIndex = 3
        Me.btn_Entrar.Text = "&Entrar"
        Me.btn_Entrar.UseVisualStyleBackColor = True
        '
        'btn_Cancelar
        '
        Me.btn_Cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancelar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Cancelar.Location = New System.Drawing.Point(195, 120)
        Me.btn_Cancelar.Name = "btn_Cancelar"
        Me.btn_Cancelar.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancelar.TabIndex = 4
        Me.btn_Cancelar.Text = "&Cancelar"
        Me.btn_Cancelar.UseVisualStyleBackColor = True
        '
        'lbl_Versao
        '
        Me.lbl_Versao.AutoSize = True
        Me.lbl_Versao.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lbl_Versao.Location = New System.Drawing.Point(20, 158)
        Me.lbl_Versao.Name = "lbl_Versao"
        '
        'frm_Logon
        '
        Me.AcceptButton = Me.btn_Entrar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Cancelar
        Me.ClientSize = New System.Drawing.Size(320, 180)
        Me.Controls.Add(Me.lbl_Conexao)
        Me.Controls.Add(Me.cmb_Conexao)
        Me.Controls.Add(Me.btn_Configuracao)
        Me.Controls.Add(Me.lbl_Usuario)
        Me.Controls.Add(Me.txt_Usuario)
        Me.Controls.Add(Me.lbl_Senha)
        Me.Controls.Add(Me.txt_Senha)
        Me.Controls.Add(Me.btn_Entrar)
        Me.Controls.Add(Me.btn_Cancelar)
        Me.Controls.Add(Me.lbl_Versao)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Logon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbl_Conexao As System.Windows.Forms.Label
    Friend WithEvents cmb_Conexao As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Configuracao As System.Windows.Forms.Button
    Friend WithEvents lbl_Usuario As System.Windows.Forms.Label
    Friend WithEvents txt_Usuario As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Senha As System.Windows.Forms.Label
    Friend WithEvents txt_Senha As System.Windows.Forms.TextBox
    Friend WithEvents btn_Entrar As System.Windows.Forms.Button
    Friend WithEvents btn_Cancelar As System.Windows.Forms.Button
    Friend WithEvents lbl_Versao As System.Windows.Forms.Label
End Class
