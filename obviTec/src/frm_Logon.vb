Imports Mivorio.Empresarial.Design
Imports Mivorio.Empresarial.Design.ViewModels.Login

''' <summary>
''' The login dialog: the Windows Forms view of LoginViewModel, shown by
''' IntegracaoWindowsForms.ChamarTela from frm_Principal's constructor. It closes once the view
''' model accepts the login; Cancelar closes it with no login, and the program ends.
''' </summary>
Public Class frm_Logon
    Implements IVisao(Of LoginViewModel)

    Private _viewModel As LoginViewModel

    Public Sub Vincular(viewModel As LoginViewModel) Implements IVisao(Of LoginViewModel).Vincular
        _viewModel = viewModel
        _viewModel.CarregarConexoes()
        Carrega_Conexoes()
        lbl_Versao.Text = "Versão: " & _viewModel.Versao
    End Sub

    Private Sub Carrega_Conexoes()
        cmb_Conexao.Items.Clear()
        For Each conexao In _viewModel.Conexoes
            cmb_Conexao.Items.Add(conexao)
        Next
        If _viewModel.ConexaoSelecionada IsNot Nothing Then cmb_Conexao.SelectedItem = _viewModel.ConexaoSelecionada
    End Sub

    Private Sub frm_Logon_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If cmb_Conexao.Items.Count = 0 Then
            MsgBox("Nenhuma Conexão Configurada." & vbNewLine & "Configure a Conexão com a Base de Dados.", MsgBoxStyle.Information, My.Application.Info.Title)
            btn_Configuracao.Focus()
        Else
            txt_Usuario.Focus()
        End If
    End Sub

    Private Sub btn_Entrar_Click(sender As Object, e As EventArgs) Handles btn_Entrar.Click
        _viewModel.ConexaoSelecionada = TryCast(cmb_Conexao.SelectedItem, Mivorio.Empresarial.Entities.Configuracoes.ConexaoConfiguracao)
        _viewModel.Login = txt_Usuario.Text
        _viewModel.Senha = txt_Senha.Text
        Me.Cursor = Cursors.WaitCursor
        Dim aceito As Boolean = _viewModel.Entrar()
        Me.Cursor = Cursors.Default
        If aceito Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MsgBox(_viewModel.MensagemErro, MsgBoxStyle.Exclamation, My.Application.Info.Title)
            txt_Senha.Text = ""
            txt_Senha.Focus()
        End If
    End Sub

    Private Sub btn_Cancelar_Click(sender As Object, e As EventArgs) Handles btn_Cancelar.Click
        Me.Close()
    End Sub

    ''' <summary>Opens frm_Login_Configuracao on the chosen connection and reads conexao.xml again.</summary>
    Private Sub btn_Configuracao_Click(sender As Object, e As EventArgs) Handles btn_Configuracao.Click
        NomeConexao = If(cmb_Conexao.SelectedItem Is Nothing, "", cmb_Conexao.SelectedItem.ToString())
        frm_Login_Configuracao.ShowDialog()
        frm_Login_Configuracao.Dispose()
        ' frm_Login_Configuracao disposes itself instead of closing; on Mono this dialog is then left disabled.
        Me.Enabled = True
        _viewModel.CarregarConexoes()
        Carrega_Conexoes()
    End Sub

End Class
