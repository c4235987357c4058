''' <summary>
''' Stand-in of the ReceitaWS CNPJ lookup screen. The ReceitaWS service cannot be reached here, so
''' the screen says so and fills nothing in the calling screen.
''' </summary>
Public Class frmBuscaCNPJReceitaWS
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbl_Mensagem As Label
    Friend WithEvents btn_Fechar As Button

    Public Sub New()
        lbl_Mensagem = New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                                       .Text = "Consulta de CNPJ na ReceitaWS indisponível: o serviço externo não pode ser acessado."}
        btn_Fechar = New Button With {.Name = "btn_Fechar", .Text = "Fechar", .Dock = DockStyle.Bottom}
        Controls.Add(lbl_Mensagem)
        Controls.Add(btn_Fechar)
        Name = "frmBuscaCNPJReceitaWS"
        Text = "Consulta CNPJ - ReceitaWS"
        ClientSize = New Size(420, 140)
        CancelButton = btn_Fechar
    End Sub

    Private Sub btn_Fechar_Click(sender As Object, e As EventArgs) Handles btn_Fechar.Click
        Close()
    End Sub

End Class
