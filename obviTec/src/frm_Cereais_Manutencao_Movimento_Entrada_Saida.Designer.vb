<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_Cereais_Manutencao_Movimento_Entrada_Saida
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
        Me.bar_Menu = New System.Windows.Forms.ToolStrip()
        Me.btn_Editar = New System.Windows.Forms.ToolStripButton()
        Me.btn_Excluir = New System.Windows.Forms.ToolStripButton()
        Me.btn_Salvar = New System.Windows.Forms.ToolStripButton()
        Me.btn_Cancelar = New System.Windows.Forms.ToolStripButton()
        Me.btn_Historico_Alteracoes = New System.Windows.Forms.ToolStripButton()
        Me.btn_Sair = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_Cod = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_Empresa = New System.Windows.Forms.TextBox()
        Me.btn_Empresa = New System.Windows.Forms.Button()
        Me.lbl_Empresa = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_Ticket = New System.Windows.Forms.TextBox()
        Me.lbl_Status = New System.Windows.Forms.Label()
        Me.gb_Ticket = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbl_Produto = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_Entidade = New System.Windows.Forms.TextBox()
        Me.lbl_Entidade = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_Safra = New System.Windows.Forms.TextBox()
        Me.lbl_Safra = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_Placa = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txt_Motorista = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txt_NFP = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_Peso_Entrada = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txt_Peso_Saida = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lbl_Peso_Liquido = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txt_Obs = New System.Windows.Forms.TextBox()
        Me.bar_Menu.SuspendLayout()
        Me.gb_Ticket.SuspendLayout()
        Me.SuspendLayout()
        '
        'bar_Menu
        '
        Me.bar_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Editar, Me.btn_Excluir, Me.btn_Salvar, Me.btn_Cancelar, Me.btn_Historico_Alteracoes, Me.btn_Sair})
        Me.bar_Menu.Location = New System.Drawing.Point(0, 0)
        Me.bar_Menu.Name = "bar_Menu"
        Me.bar_Menu.Size = New System.Drawing.Size(600, 25)
        '
        Me.btn_Editar.Name = "btn_Editar"
        Me.btn_Editar.Text = "Editar"
        Me.btn_Excluir.Name = "btn_Excluir"
        Me.btn_Excluir.Text = "Excluir"
        Me.btn_Salvar.Name = "btn_Salvar"
        Me.btn_Salvar.Text = "Salvar"
        Me.btn_Cancelar.Name = "btn_Cancelar"
        Me.btn_Cancelar.Text = "Cancelar"
        Me.btn_Historico_Alteracoes.Name = "btn_Historico_Alteracoes"
        Me.btn_Historico_Alteracoes.Text = "Histórico"
        Me.btn_Sair.Name = "btn_Sair"
        Me.btn_Sair.Text = "Sair"
        '
        'Label1 / lbl_Cod
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Código"
        Me.lbl_Cod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Cod.Location = New System.Drawing.Point(110, 34)
        Me.lbl_Cod.Name = "lbl_Cod"
        Me.lbl_Cod.Size = New System.Drawing.Size(80, 21)
        '
        'Label2 / txt_Empresa / btn_Empresa / lbl_Empresa
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Empresa"
        Me.txt_Empresa.Location = New System.Drawing.Point(110, 61)
        Me.txt_Empresa.MaxLength = 9
        Me.txt_Empresa.Name = "txt_Empresa"
        Me.txt_Empresa.Size = New System.Drawing.Size(80, 21)
        Me.txt_Empresa.TabIndex = 0
        Me.btn_Empresa.Location = New System.Drawing.Point(192, 60)
        Me.btn_Empresa.Name = "btn_Empresa"
        Me.btn_Empresa.Size = New System.Drawing.Size(25, 23)
        Me.btn_Empresa.TabStop = False
        Me.btn_Empresa.Text = "..."
        Me.lbl_Empresa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Empresa.Location = New System.Drawing.Point(222, 61)
        Me.lbl_Empresa.Name = "lbl_Empresa"
        Me.lbl_Empresa.Size = New System.Drawing.Size(360, 21)
        '
        'Label3 / txt_Ticket / lbl_Status
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Ticket"
        Me.txt_Ticket.Location = New System.Drawing.Point(110, 88)
        Me.txt_Ticket.MaxLength = 9
        Me.txt_Ticket.Name = "txt_Ticket"
        Me.txt_Ticket.Size = New System.Drawing.Size(80, 21)
        Me.txt_Ticket.TabIndex = 1
        Me.lbl_Status.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Status.Location = New System.Drawing.Point(222, 88)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(360, 21)
        '
        'gb_Ticket
        '
        Me.gb_Ticket.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.lbl_Produto, Me.Label5, Me.txt_Entidade, Me.lbl_Entidade,
            Me.Label6, Me.txt_Safra, Me.lbl_Safra, Me.Label7, Me.txt_Placa, Me.Label8, Me.txt_Motorista, Me.Label9, Me.txt_NFP,
            Me.Label10, Me.txt_Peso_Entrada, Me.Label11, Me.txt_Peso_Saida, Me.Label12, Me.lbl_Peso_Liquido, Me.Label13, Me.txt_Obs})
        Me.gb_Ticket.Location = New System.Drawing.Point(12, 118)
        Me.gb_Ticket.Name = "gb_Ticket"
        Me.gb_Ticket.Size = New System.Drawing.Size(576, 262)
        Me.gb_Ticket.TabIndex = 2
        Me.gb_Ticket.TabStop = False
        Me.gb_Ticket.Text = "Ticket de Pesagem"
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Produto"
        Me.lbl_Produto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Produto.Location = New System.Drawing.Point(98, 21)
        Me.lbl_Produto.Name = "lbl_Produto"
        Me.lbl_Produto.Size = New System.Drawing.Size(466, 21)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Produtor"
        Me.txt_Entidade.Location = New System.Drawing.Point(98, 48)
        Me.txt_Entidade.MaxLength = 9
        Me.txt_Entidade.Name = "txt_Entidade"
        Me.txt_Entidade.Size = New System.Drawing.Size(80, 21)
        Me.txt_Entidade.TabIndex = 0
        Me.lbl_Entidade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Entidade.Location = New System.Drawing.Point(184, 48)
        Me.lbl_Entidade.Name = "lbl_Entidade"
        Me.lbl_Entidade.Size = New System.Drawing.Size(380, 21)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Safra"
        Me.txt_Safra.Location = New System.Drawing.Point(98, 75)
        Me.txt_Safra.MaxLength = 9
        Me.txt_Safra.Name = "txt_Safra"
        Me.txt_Safra.Size = New System.Drawing.Size(80, 21)
        Me.txt_Safra.TabIndex = 1
        Me.lbl_Safra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Safra.Location = New System.Drawing.Point(184, 75)
        Me.lbl_Safra.Name = "lbl_Safra"
        Me.lbl_Safra.Size = New System.Drawing.Size(380, 21)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 105)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Placa"
        Me.txt_Placa.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_Placa.Location = New System.Drawing.Point(98, 102)
        Me.txt_Placa.MaxLength = 10
        Me.txt_Placa.Name = "txt_Placa"
        Me.txt_Placa.Size = New System.Drawing.Size(80, 21)
        Me.txt_Placa.TabIndex = 2
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(190, 105)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Motorista"
        Me.txt_Motorista.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_Motorista.Location = New System.Drawing.Point(250, 102)
        Me.txt_Motorista.MaxLength = 100
        Me.txt_Motorista.Name = "txt_Motorista"
        Me.txt_Motorista.Size = New System.Drawing.Size(314, 21)
        Me.txt_Motorista.TabIndex = 3
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 132)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Nota Produtor"
        Me.txt_NFP.Location = New System.Drawing.Point(98, 129)
        Me.txt_NFP.MaxLength = 20
        Me.txt_NFP.Name = "txt_NFP"
        Me.txt_NFP.Size = New System.Drawing.Size(80, 21)
        Me.txt_NFP.TabIndex = 4
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 159)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Peso Entrada"
        Me.txt_Peso_Entrada.Location = New System.Drawing.Point(98, 156)
        Me.txt_Peso_Entrada.Name = "txt_Peso_Entrada"
        Me.txt_Peso_Entrada.Size = New System.Drawing.Size(80, 21)
        Me.txt_Peso_Entrada.TabIndex = 5
        Me.txt_Peso_Entrada.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(190, 159)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Peso Saída"
        Me.txt_Peso_Saida.Location = New System.Drawing.Point(250, 156)
        Me.txt_Peso_Saida.Name = "txt_Peso_Saida"
        Me.txt_Peso_Saida.Size = New System.Drawing.Size(80, 21)
        Me.txt_Peso_Saida.TabIndex = 6
        Me.txt_Peso_Saida.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(340, 159)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Peso Líquido"
        Me.lbl_Peso_Liquido.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Peso_Liquido.Location = New System.Drawing.Point(414, 156)
        Me.lbl_Peso_Liquido.Name = "lbl_Peso_Liquido"
        Me.lbl_Peso_Liquido.Size = New System.Drawing.Size(150, 21)
        Me.lbl_Peso_Liquido.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 186)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Observação"
        Me.txt_Obs.Location = New System.Drawing.Point(98, 183)
        Me.txt_Obs.MaxLength = 1000
        Me.txt_Obs.Multiline = True
        Me.txt_Obs.Name = "txt_Obs"
        Me.txt_Obs.Size = New System.Drawing.Size(466, 66)
        Me.txt_Obs.TabIndex = 7
        '
        'frm_Cereais_Manutencao_Movimento_Entrada_Saida
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 392)
        Me.Controls.Add(Me.gb_Ticket)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl_Cod)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_Empresa)
        Me.Controls.Add(Me.btn_Empresa)
        Me.Controls.Add(Me.lbl_Empresa)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txt_Ticket)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.bar_Menu)
        Me.KeyPreview = True
        Me.Name = "frm_Cereais_Manutencao_Movimento_Entrada_Saida"
        Me.Text = "Manutenção de Tickets de Pesagem"
        Me.bar_Menu.ResumeLayout(False)
        Me.bar_Menu.PerformLayout()
        Me.gb_Ticket.ResumeLayout(False)
        Me.gb_Ticket.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bar_Menu As ToolStrip
    Friend WithEvents btn_Editar As ToolStripButton
    Friend WithEvents btn_Excluir As ToolStripButton
    Friend WithEvents btn_Salvar As ToolStripButton
    Friend WithEvents btn_Cancelar As ToolStripButton
    Friend WithEvents btn_Historico_Alteracoes As ToolStripButton
    Friend WithEvents btn_Sair As ToolStripButton
    Friend WithEvents Label1 As Label
    Friend WithEvents lbl_Cod As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txt_Empresa As TextBox
    Friend WithEvents btn_Empresa As Button
    Friend WithEvents lbl_Empresa As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txt_Ticket As TextBox
    Friend WithEvents lbl_Status As Label
    Friend WithEvents gb_Ticket As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lbl_Produto As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txt_Entidade As TextBox
    Friend WithEvents lbl_Entidade As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txt_Safra As TextBox
    Friend WithEvents lbl_Safra As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txt_Placa As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txt_Motorista As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txt_NFP As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txt_Peso_Entrada As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txt_Peso_Saida As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents lbl_Peso_Liquido As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents txt_Obs As TextBox
End Class
