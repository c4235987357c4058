' Builds the main window. The constructor loads a WPF style dictionary, starts an interop
' bootstrapper, shows a login screen and writes the version and user name to the status bar. On
' closing, the form first closes the logon and company-selection forms and asks for confirmation.
' If the close goes ahead and a session is active, it stamps a logout time on the matching login
' record, and once the form has closed the whole application exits.
Imports ADODB
Imports MRG.Controls.UI
Imports Mivorio.Empresarial.Bibliotecas
Imports Mivorio.Empresarial.Design
Imports Mivorio.Empresarial.Entities
Imports Mivorio.Empresarial.Design.ViewModels.Login
Imports Mivorio.Empresarial.Utilitarios
Imports Mivorio.Empresarial.FrontEnd.Funcoes.Funcoes

Partial Public Class frm_Principal
   Inherits System.Windows.Forms.Form

  Private X_Cliente_Direct As Boolean = False


   Private Sub frm_Principal_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
      Try
         ' Exiting here ends the message loop for every open form, not just this one.
         Application.Exit()
      Catch ex As Exception
         Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
      End Try
   End Sub

   Private Sub frm_Principal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
      Try

         If Not frm_Logon.IsDisposed Then frm_Logon.Close()
         If Not frm_Empresa_Selecao.IsDisposed Then frm_Empresa_Selecao.Close()

         ' Answering No cancels the close, and the e.Cancel check below then skips the logout
         ' update.
         If MsgBox("Confirma Finalizar Aplicação?", (MsgBoxStyle.Question Or MsgBoxStyle.YesNo), My.Application.Info.Title) = MsgBoxResult.No Then
            X_Finalizar_Aplicacao = False
            e.Cancel = True
         End If

         ' Logout is recorded only when the user has not already logged off, a user code is set,
         ' the close was not cancelled and a database SPID is known.
         If Not X_Saiu_Logoff Then
            If Codigo_Usuario > 0 Then
               If Not e.Cancel Then

                  If Cd_SPID_BD <> 0 Then

                     Dim Ds_Where As String

                     ' The filter finds the login row by user, SPID and application title; the
                     ' read below also adds DT_LOGOUT IS NULL so that only the open session is
                     ' picked.
                     Ds_Where = "CD_USUARIO = " & Codigo_Usuario & " AND "
                     Ds_Where += "CD_SPID = " & Cd_SPID_BD & " AND "
                     Ds_Where += "DS_APLICATIVO = " & "'" & My.Application.Info.Title & "'"

                     ' With dmy dates, the login time is read as CONVERT style 113 text and fed
                     ' straight back, so no client-side date parsing is involved.
                     If Ds_Dateformat = "dmy" Then
                        Dim Dt_Login As String = Busca_Campo_Tabela("CONVERT(CHAR(24), DT_LOGIN, 113)", "TBL_USUARIOS_LOGIN", Ds_Where & " AND DT_LOGOUT IS NULL")
                        CnBanco.Execute("UPDATE dbo.TBL_USUARIOS_LOGIN SET DT_LOGOUT = CONVERT(CHAR(24), GETDATE(), 13) WHERE " & Ds_Where & " AND DT_LOGIN = '" & Dt_Login & "'")
                     Else
                        Dim Dt_Login As String = Busca_Campo_Tabela("DT_LOGIN", "TBL_USUARIOS_LOGIN", Ds_Where & " AND DT_LOGOUT IS NULL")
                        ' Otherwise both times are sent as yyyy-MM-dd HH:mm:ss text, and the
                        ' logout time comes from the server clock rather than the local one.
                        CnBanco.Execute("UPDATE dbo.TBL_USUARIOS_LOGIN SET DT_LOGOUT = '" & Format(Busca_DataHora_Servidor(5), "yyyy-MM-dd HH:mm:ss") & "' WHERE " & Ds_Where & " AND DT_LOGIN = '" & Format(CDate(Dt_Login), "yyyy-MM-dd HH:mm:ss") & "'")
                     End If

                  End If

               End If
            End If
         End If

      Catch ex As Exception
         Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub InciarBootWPF()

      boot = New InteropBootstrapper()
      boot.Initialize()

   End Sub

   Private Sub CarregarRecursosDesign()

      ' A process can hold only one WPF Application object, and its Resources receive the merged
      ' styles.
      Dim aplicacaoWpf As New System.Windows.Application()
      Dim recursos As System.Windows.ResourceDictionary = CType(System.Windows.Application.LoadComponent(New Uri("Mivorio.Empresarial.Design;component/Estilos.xaml", UriKind.Relative)), System.Windows.ResourceDictionary)
      aplicacaoWpf.Resources.MergedDictionaries.Add(recursos)

   End Sub

   Private Sub ChamarTelaLogin()

      ' The version is joined as Major.Minor.Build.Revision, e.g. 1.2.3.4.
      Dim loginViewModel As New LoginViewModel(Padroes.[Enum].Sistema.Cereais, String.Format("{0}.{1}.{2}.{3}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision))
      IntegracaoWindowsForms.ChamarTela(Of LoginViewModel)(boot, loginViewModel, "Integração ecommerce")
      Dim integracao As New IntegracaoLogin()

      ' No login data means the user left the login screen without logging in, so End stops the
      ' process at once.
      If loginViewModel.DadosLoginRealizado Is Nothing Then
         Close()
         End
      End If

      InicializarDadosFrmPrincipal(loginViewModel.DadosLoginRealizado.Usuario.NomeUsuario)
      integracao.IntegrarDados(loginViewModel.DadosLoginRealizado)

   End Sub

   Public Sub New()

      ' This call is required by the designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.
      CarregarRecursosDesign()
      ' ChamarTelaLogin uses boot, so the bootstrapper must be initialised first.
      InciarBootWPF()
      ChamarTelaLogin()

   End Sub

   Private Sub InicializarDadosFrmPrincipal(usuario As String)

      Dim Versao As String

      Versao = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision

      st_Versao.Text = String.Format("Versão: {0}", Versao)
      st_Usuario.Text = usuario

   End Sub

End Class
