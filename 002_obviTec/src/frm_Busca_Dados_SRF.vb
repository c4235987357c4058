Imports Mivorio.Empresarial.Negocios.Faturamento.Enums

''' <summary>
''' Stand-in of the screen that imports a registration by CNPJ from the Receita Federal (ReceitaWS)
''' or SEFAZ-RS. Those outside services cannot be reached here, so the screen says so and returns
''' nothing (Codigo_Pesquisado stays 0).
''' </summary>
Public Class frm_Busca_Dados_SRF
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbl_Mensagem As Label
    Friend WithEvents btn_Fechar As Button

    Public Sub New(nrCnpj As String, tipoImportacao As EReceitaGovImportacaoCnpj)
        Dim servico = If(tipoImportacao = EReceitaGovImportacaoCnpj.ConsultaSefazRs, "SEFAZ-RS", "Receita Federal (ReceitaWS)")
        lbl_Mensagem = New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                                       .Text = $"Consulta do CNPJ {nrCnpj} na {servico} indisponível: o serviço externo não pode ser acessado."}
        btn_Fechar = New Button With {.Name = "btn_Fechar", .Text = "Fechar", .Dock = DockStyle.Bottom}
        Controls.Add(lbl_Mensagem)
        Controls.Add(btn_Fechar)
        Name = "frm_Busca_Dados_SRF"
        Text = "Importar Cadastro - " & servico
        ClientSize = New Size(420, 140)
        CancelButton = btn_Fechar
    End Sub

    Private Sub btn_Fechar_Click(sender As Object, e As EventArgs) Handles btn_Fechar.Click
        Close()
    End Sub

End Class
