Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Repositorio.Usuarios

''' <summary>
''' Credit authorization asked when a quantity goes above the producer's balance: a user allowed to
''' authorize credit (TBL_USUARIOS.X_AUTORIZA_CREDITO = 1) gives login and password. The answer is
''' left in X_Autorizou_Credito and the authorizing user in codigoUsuarioAutorizou.
''' </summary>
Public Class frm_Autoriza_Credito
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbl_Login As Label
    Friend WithEvents txt_Login As TextBox
    Friend WithEvents lbl_Senha As Label
    Friend WithEvents txt_Senha As TextBox
    Friend WithEvents btn_Confirmar As Button
    Friend WithEvents btn_Cancelar As Button

    Public Sub New()
        lbl_Login = New Label With {.Text = "Usuário:", .Location = New Point(12, 15), .AutoSize = True}
        txt_Login = New TextBox With {.Name = "txt_Login", .Location = New Point(90, 12), .Width = 180}
        lbl_Senha = New Label With {.Text = "Senha:", .Location = New Point(12, 45), .AutoSize = True}
        txt_Senha = New TextBox With {.Name = "txt_Senha", .Location = New Point(90, 42), .Width = 180, .UseSystemPasswordChar = True}
        btn_Confirmar = New Button With {.Name = "btn_Confirmar", .Text = "Confirmar", .Location = New Point(90, 75)}
        btn_Cancelar = New Button With {.Name = "btn_Cancelar", .Text = "Cancelar", .Location = New Point(185, 75)}
        Controls.AddRange(New Control() {lbl_Login, txt_Login, lbl_Senha, txt_Senha, btn_Confirmar, btn_Cancelar})
        Name = "frm_Autoriza_Credito"
        Text = "Autorização de Crédito"
        ClientSize = New Size(290, 112)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = btn_Confirmar
        CancelButton = btn_Cancelar
    End Sub

    Private Sub frm_Autoriza_Credito_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        X_Autorizou_Credito = False
        codigoUsuarioAutorizou = 0
        txt_Login.Text = ""
        txt_Senha.Text = ""
    End Sub

    ''' <summary>
    ''' Closing hides the dialog (Centra_Pesquisa_Sem_Maximizar then disposes it): the login and password typed go (the
    ''' answer stays in X_Autorizou_Credito and codigoUsuarioAutorizou), and so does the caller's frm_Chamou, as a
    ''' search lets it go when it closes.
    ''' </summary>
    Private Sub frm_Autoriza_Credito_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Visible Then Exit Sub
        frm_Chamou = String.Empty
        txt_Login.Text = ""
        txt_Senha.Text = ""
        ActiveControl = txt_Login
    End Sub

    Private Sub btn_Confirmar_Click(sender As Object, e As EventArgs) Handles btn_Confirmar.Click
        Try
            Dim repositorio = RepositorioBaseEmpresarial.ObterInstancia
            Dim usuario = New UsuarioRepositorio(repositorio).Autenticar(txt_Login.Text, txt_Senha.Text)
            If usuario Is Nothing Then
                MsgBox("Usuário ou Senha inválidos.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                txt_Senha.Text = ""
                txt_Senha.Focus()
                Exit Sub
            End If
            If repositorio.BuscarPorQuery(Of Integer)("SELECT COALESCE(X_AUTORIZA_CREDITO, 0) FROM DBO.TBL_USUARIOS WHERE CD_CODUSUARIO = @p0", usuario.Codigo) <> 1 Then
                MsgBox("Usuário sem permissão para autorizar crédito.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                Exit Sub
            End If
            X_Autorizou_Credito = True
            codigoUsuarioAutorizou = usuario.Codigo
            Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Name)
        End Try
    End Sub

    Private Sub btn_Cancelar_Click(sender As Object, e As EventArgs) Handles btn_Cancelar.Click
        X_Autorizou_Credito = False
        Close()
    End Sub

End Class
