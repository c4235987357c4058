' Dialog that asks for an e-mail address for the user given to its constructor, with the user's
' name shown in its title. Saving runs the same empty-field check used when leaving the text box,
' then stores the text in the user's Email and closes. Empty input leaves the form open.
Imports Mivorio.Empresarial.Entities.Usuarios

Public Class FrmCadastroEmailUsuario

    Private ReadOnly _usuario As Usuario

    Public Sub New(usuario As Usuario)
        ' Esta chamada é necessária pelo designer.
        InitializeComponent()

        ' Adicione qualquer inicialização após a chamada InitializeComponent().
        _usuario = usuario
        AdicionarNomeMensagem()
    End Sub

    Private Sub AdicionarNomeMensagem()
        ' Swaps every "@" in the designer-set title for the user's name. It must run after
        ' InitializeComponent, which creates the label.
        Me.lbTitulo.Text = Me.lbTitulo.Text.Replace("@", _usuario.NomeUsuario)
    End Sub

    Private Sub Gravar()
        ' Called directly with Nothing as the event args. The handler never reads e, so this only
        ' flags the empty field.
        txtEmail_Validating(txtEmail, Nothing)
        If txtEmail.Text = String.Empty Then
            Exit Sub
        End If
        _usuario.Email = txtEmail.Text
        _usuario.Email = txtEmail.Text
        Close()
    End Sub

    Private Sub txtEmail_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating
        Try
            If Me.txtEmail.Text = String.Empty Then
                Provider_Erro(frm_Principal.ErrorProvider, txtEmail, "O campo é obrigatório.")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Microsoft.VisualBasic.ChrW(13) + Microsoft.VisualBasic.ChrW(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click
        Try
            Gravar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Microsoft.VisualBasic.ChrW(13) + Microsoft.VisualBasic.ChrW(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btnVoltar_Click(sender As Object, e As EventArgs) Handles btnVoltar.Click
        ' Closes without touching the user's Email.
        Close()
    End Sub

End Class
