' Handles shared UI and database chores: showing an MDI child form, trimming process memory, and
' wrapping work on the shared CnBanco connection in a transaction. Transacao_Iniciar must run
' before Transacao_Finalizar or Transacao_Cancelar, because those commit or roll back on that same
' connection. Failures are reported through Trata_Erros together with the method name, and the
' transaction functions then return False.
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Net.Mail
Imports System.IO.File
Imports Mivorio.Empresarial.Design.ViewModels
Imports System.Reflection
Imports nMivorioZip
Imports Mivorio.Empresarial.BD.ServicosBD
Imports Mivorio.Empresarial.Bibliotecas
Imports MRG.Controls.UI.LoadingIndicator
Imports System.Dynamic
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Mivorio.Empresarial.Negocios
Imports nMivorioEmpresarial.ws_NFSE.Atual.NFSe
Imports Mivorio.Empresarial.Design.Mensagens
Imports Mivorio.Empresarial.BD.Conexao

Partial Module Procedures

#Region "Funções de Banco de Dados"

#Region "Acesso Interno"

    Public Sub CentraBusca_Pendencias(Form_Pai As System.Windows.Forms.Form, Form_Filho As System.Windows.Forms.Form)
        Try
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões do Módulo."
            ' DoEvents lets the status bar repaint before the child form loads.
            Application.DoEvents()

            Form_Filho.MdiParent = Form_Pai
            Form_Filho.AutoScroll = True
            Form_Filho.KeyPreview = True
            Form_Filho.Show()

            ' A form that is already minimized stays minimized after Show, so it is maximized to
            ' make it visible.
            If Form_Filho.WindowState = FormWindowState.Minimized Then
                Form_Filho.WindowState = FormWindowState.Maximized
            End If

            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

    Public Sub Libera_Memoria()
        Try
            frm_Principal.st_Status.Text = "Aguarde... Liberandos Dados da Memória"
            Application.DoEvents()

            ' Passing -1 for both sizes asks Windows to trim the process working set; any error
            ' here is silently ignored.
            SetProcessWorkingSetSize(Process.GetCurrentProcess.Handle, -1, -1)

            frm_Principal.st_Status.Text = "Pronto."
        Catch
        End Try
    End Sub

    Public Function Transacao_Iniciar(ByVal Formulario As System.Windows.Forms.Form) As Boolean
        Try
            CnBanco.BeginTrans()
            Return True
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        ' Nothing converts to False for a Boolean, so callers see False when the transaction could
        ' not start.
        Return Nothing
    End Function

    Public Function Transacao_Cancelar(ByVal Formulario As System.Windows.Forms.Form) As Boolean
        Try
            CnBanco.RollbackTrans()
            Return True
        Catch ex As Exception
            Try
                ' A second rollback is tried and its own error is discarded, so only the first
                ' error is reported.
                CnBanco.RollbackTrans()
            Catch
            End Try
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

    Public Function Transacao_Finalizar(ByVal Formulario As System.Windows.Forms.Form) As Boolean
        Try
            CnBanco.CommitTrans()
            Return True
        Catch ex As Exception
            Try
                ' When the commit fails, the transaction is rolled back so the connection is not
                ' left inside an open transaction.
                CnBanco.RollbackTrans()
            Catch
            End Try
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

#End Region

End Module
