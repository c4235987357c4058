''' <summary>
''' Looks a CNPJ up in the CNPJ registration service (ConsultaCnpj, address in the setting CnpjUrl) and
''' copies the company's registration into the screen that opened it (frm_Chamou): frm_Transportador's
''' name, trade name, CNPJ, address, CEP, phone and e-mail. The caller then validates the CEP, which
''' fills the city.
''' </summary>
Public Class frmBuscaCNPJReceitaWS
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_CNPJ As TextBox
    Friend WithEvents btn_Consultar As Button
    Friend WithEvents txt_Dados As TextBox
    Friend WithEvents btn_Importar As Button
    Friend WithEvents btn_Fechar As Button

    ''' <summary>The registration last found; Nothing until a query succeeds.</summary>
    Private Dados As Dictionary(Of String, String)

    Public Sub New()
        txt_CNPJ = New TextBox With {.Name = "txt_CNPJ", .Location = New Point(60, 12), .Size = New Size(160, 21), .MaxLength = 18}
        btn_Consultar = New Button With {.Name = "btn_Consultar", .Text = "Consultar", .Location = New Point(228, 11), .Size = New Size(90, 23)}
        txt_Dados = New TextBox With {.Name = "txt_Dados", .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical,
                                      .Location = New Point(12, 42), .Size = New Size(456, 170)}
        btn_Importar = New Button With {.Name = "btn_Importar", .Text = "Importar", .Enabled = False, .Location = New Point(292, 220), .Size = New Size(85, 25)}
        btn_Fechar = New Button With {.Name = "btn_Fechar", .Text = "Fechar", .Location = New Point(383, 220), .Size = New Size(85, 25)}
        Controls.AddRange(New Control() {New Label With {.Text = "CNPJ", .Location = New Point(12, 15), .AutoSize = True},
                                         txt_CNPJ, btn_Consultar, txt_Dados, btn_Importar, btn_Fechar})
        Name = "frmBuscaCNPJReceitaWS"
        Text = "Consulta CNPJ - Receita"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(480, 255)
        AcceptButton = btn_Consultar
        CancelButton = btn_Fechar
    End Sub

    Private Sub frmBuscaCNPJReceitaWS_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' The CNPJ already typed in the calling screen is the one looked up.
            If frm_Chamou = "frm_Transportador" Then txt_CNPJ.Text = frm_Transportador.txt_NrCNPJ.Text
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub frmBuscaCNPJReceitaWS_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' A whole CNPJ brought from the calling screen is looked up at once.
        If txt_CNPJ.Text.Count(AddressOf Char.IsDigit) = 14 Then btn_Consultar.PerformClick()
    End Sub

    Private Sub btn_Consultar_Click(sender As Object, e As EventArgs) Handles btn_Consultar.Click
        Dados = Nothing
        btn_Importar.Enabled = False
        txt_Dados.Text = ""
        Try
            Cursor = Cursors.WaitCursor
            Dados = ConsultaCnpj.Consultar(txt_CNPJ.Text)
        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Exit Sub
        End Try
        Cursor = Cursors.Default
        txt_Dados.Text = ConsultaCnpj.Descricao(Dados, False)
        btn_Importar.Enabled = True
        btn_Importar.Focus()
    End Sub

    Private Sub btn_Importar_Click(sender As Object, e As EventArgs) Handles btn_Importar.Click
        Try
            If Dados Is Nothing Then Exit Sub
            Select Case frm_Chamou
                Case "frm_Transportador"
                    Dim telefone = New String(Dados("telefone").Where(AddressOf Char.IsDigit).ToArray())
                    With frm_Transportador
                        .txt_NrCNPJ.Text = Dados("cnpj")
                        .txt_Entidade.Text = Dados("nome")
                        ' The trade name is required on the carrier; a company without one goes by its name.
                        .txt_Fantasia.Text = If(Dados("fantasia") <> "", Dados("fantasia"), Dados("nome"))
                        .txt_Endereco.Text = Dados("logradouro")
                        .txt_Numero.Text = If(IsNumeric(Dados("numero")), Dados("numero"), "")
                        .txt_Complemento.Text = Dados("complemento")
                        .txt_Bairro.Text = Dados("bairro")
                        .txt_CEP.Text = Dados("cep")
                        If telefone.Length > 2 Then
                            .txt_DDD.Text = telefone.Substring(0, 2)
                            .txt_Telefone.Text = telefone.Substring(2)
                        End If
                        .txt_Email.Text = Dados("email")
                    End With
            End Select
            Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Fechar_Click(sender As Object, e As EventArgs) Handles btn_Fechar.Click
        Close()
    End Sub

End Class
