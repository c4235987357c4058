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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_Cod = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_Produto = New System.Windows.Forms.TextBox()
        Me.lbl_Produto = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_Silo = New System.Windows.Forms.TextBox()
        Me.lbl_Silo = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_Lote = New System.Windows.Forms.TextBox()
        Me.lbl_Lote = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_Transportador = New System.Windows.Forms.TextBox()
        Me.lbl_Transportador = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_Veiculo = New System.Windows.Forms.TextBox()
        Me.lbl_Veiculo = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_Placa = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txt_UFVeiculo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txt_ANTT = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_Frete = New System.Windows.Forms.TextBox()
        Me.lbl_Frete = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txt_Carteira = New System.Windows.Forms.TextBox()
        Me.lbl_Carteira = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt_FrPagto = New System.Windows.Forms.TextBox()
        Me.lbl_FrPagto = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Código"
        '
        'lbl_Cod
        '
        Me.lbl_Cod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Cod.Location = New System.Drawing.Point(110, 12)
        Me.lbl_Cod.Name = "lbl_Cod"
        Me.lbl_Cod.Size = New System.Drawing.Size(80, 21)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Produto"
        '
        'txt_Produto
        '
        Me.txt_Produto.Location = New System.Drawing.Point(110, 39)
        Me.txt_Produto.Name = "txt_Produto"
        Me.txt_Produto.Size = New System.Drawing.Size(80, 21)
        Me.txt_Produto.TabIndex = 0
        '
        'lbl_Produto
        '
        Me.lbl_Produto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Produto.Location = New System.Drawing.Point(196, 39)
        Me.lbl_Produto.Name = "lbl_Produto"
        Me.lbl_Produto.Size = New System.Drawing.Size(360, 21)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Silo"
        '
        'txt_Silo
        '
        Me.txt_Silo.Location = New System.Drawing.Point(110, 66)
        Me.txt_Silo.Name = "txt_Silo"
        Me.txt_Silo.Size = New System.Drawing.Size(80, 21)
        Me.txt_Silo.TabIndex = 1
        '
        'lbl_Silo
        '
        Me.lbl_Silo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Silo.Location = New System.Drawing.Point(196, 66)
        Me.lbl_Silo.Name = "lbl_Silo"
        Me.lbl_Silo.Size = New System.Drawing.Size(360, 21)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Lote"
        '
        'txt_Lote
        '
        Me.txt_Lote.Location = New System.Drawing.Point(110, 93)
        Me.txt_Lote.Name = "txt_Lote"
        Me.txt_Lote.Size = New System.Drawing.Size(80, 21)
        Me.txt_Lote.TabIndex = 2
        '
        'lbl_Lote
        '
        Me.lbl_Lote.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Lote.Location = New System.Drawing.Point(196, 93)
        Me.lbl_Lote.Name = "lbl_Lote"
        Me.lbl_Lote.Size = New System.Drawing.Size(360, 21)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Transportador"
        '
        'txt_Transportador
        '
        Me.txt_Transportador.Location = New System.Drawing.Point(110, 120)
        Me.txt_Transportador.Name = "txt_Transportador"
        Me.txt_Transportador.Size = New System.Drawing.Size(80, 21)
        Me.txt_Transportador.TabIndex = 3
        '
        'lbl_Transportador
        '
        Me.lbl_Transportador.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Transportador.Location = New System.Drawing.Point(196, 120)
        Me.lbl_Transportador.Name = "lbl_Transportador"
        Me.lbl_Transportador.Size = New System.Drawing.Size(360, 21)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Veículo"
        '
        'txt_Veiculo
        '
        Me.txt_Veiculo.Location = New System.Drawing.Point(110, 147)
        Me.txt_Veiculo.Name = "txt_Veiculo"
        Me.txt_Veiculo.Size = New System.Drawing.Size(80, 21)
        Me.txt_Veiculo.TabIndex = 4
        '
        'lbl_Veiculo
        '
        Me.lbl_Veiculo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Veiculo.Location = New System.Drawing.Point(196, 147)
        Me.lbl_Veiculo.Name = "lbl_Veiculo"
        Me.lbl_Veiculo.Size = New System.Drawing.Size(360, 21)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 177)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Placa"
        '
        'txt_Placa
        '
        Me.txt_Placa.Location = New System.Drawing.Point(110, 174)
        Me.txt_Placa.Name = "txt_Placa"
        Me.txt_Placa.Size = New System.Drawing.Size(80, 21)
        Me.txt_Placa.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 204)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "UF Veículo"
        '
        'txt_UFVeiculo
        '
        Me.txt_UFVeiculo.Location = New System.Drawing.Point(110, 201)
        Me.txt_UFVeiculo.Name = "txt_UFVeiculo"
        Me.txt_UFVeiculo.Size = New System.Drawing.Size(80, 21)
        Me.txt_UFVeiculo.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 231)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "ANTT"
        '
        'txt_ANTT
        '
        Me.txt_ANTT.Location = New System.Drawing.Point(110, 228)
        Me.txt_ANTT.Name = "txt_ANTT"
        Me.txt_ANTT.Size = New System.Drawing.Size(80, 21)
        Me.txt_ANTT.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 258)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Frete"
        '
        'txt_Frete
        '
        Me.txt_Frete.Location = New System.Drawing.Point(110, 255)
        Me.txt_Frete.Name = "txt_Frete"
        Me.txt_Frete.Size = New System.Drawing.Size(80, 21)
        Me.txt_Frete.TabIndex = 8
        '
        'lbl_Frete
        '
        Me.lbl_Frete.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Frete.Location = New System.Drawing.Point(196, 255)
        Me.lbl_Frete.Name = "lbl_Frete"
        Me.lbl_Frete.Size = New System.Drawing.Size(360, 21)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 285)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Carteira"
        '
        'txt_Carteira
        '
        Me.txt_Carteira.Location = New System.Drawing.Point(110, 282)
        Me.txt_Carteira.Name = "txt_Carteira"
        Me.txt_Carteira.Size = New System.Drawing.Size(80, 21)
        Me.txt_Carteira.TabIndex = 9
        '
        'lbl_Carteira
        '
        Me.lbl_Carteira.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Carteira.Location = New System.Drawing.Point(196, 282)
        Me.lbl_Carteira.Name = "lbl_Carteira"
        Me.lbl_Carteira.Size = New System.Drawing.Size(360, 21)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 312)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Forma Pagto."
        '
        'txt_FrPagto
        '
        Me.txt_FrPagto.Location = New System.Drawing.Point(110, 309)
        Me.txt_FrPagto.Name = "txt_FrPagto"
        Me.txt_FrPagto.Size = New System.Drawing.Size(80, 21)
        Me.txt_FrPagto.TabIndex = 10
        '
        'lbl_FrPagto
        '
        Me.lbl_FrPagto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_FrPagto.Location = New System.Drawing.Point(196, 309)
        Me.lbl_FrPagto.Name = "lbl_FrPagto"
        Me.lbl_FrPagto.Size = New System.Drawing.Size(360, 21)
        '
        'frm_Cereais_Movimento_Entrada_Saida
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(570, 348)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl_Cod)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_Produto)
        Me.Controls.Add(Me.lbl_Produto)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txt_Silo)
        Me.Controls.Add(Me.lbl_Silo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_Lote)
        Me.Controls.Add(Me.lbl_Lote)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txt_Transportador)
        Me.Controls.Add(Me.lbl_Transportador)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txt_Veiculo)
        Me.Controls.Add(Me.lbl_Veiculo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txt_Placa)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txt_UFVeiculo)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txt_ANTT)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txt_Frete)
        Me.Controls.Add(Me.lbl_Frete)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txt_Carteira)
        Me.Controls.Add(Me.lbl_Carteira)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txt_FrPagto)
        Me.Controls.Add(Me.lbl_FrPagto)
        Me.Name = "frm_Cereais_Movimento_Entrada_Saida"
        Me.Text = "Ticket de Pesagem"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents lbl_Cod As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txt_Produto As TextBox
    Friend WithEvents lbl_Produto As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txt_Silo As TextBox
    Friend WithEvents lbl_Silo As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txt_Lote As TextBox
    Friend WithEvents lbl_Lote As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txt_Transportador As TextBox
    Friend WithEvents lbl_Transportador As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txt_Veiculo As TextBox
    Friend WithEvents lbl_Veiculo As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txt_Placa As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txt_UFVeiculo As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txt_ANTT As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txt_Frete As TextBox
    Friend WithEvents lbl_Frete As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txt_Carteira As TextBox
    Friend WithEvents lbl_Carteira As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txt_FrPagto As TextBox
    Friend WithEvents lbl_FrPagto As Label
End Class
