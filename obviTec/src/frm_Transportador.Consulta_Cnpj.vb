' Adds carrier-form handlers for three jobs: loading company data through a CNPJ lookup dialog,
' choosing a mobile operator by code, and keeping several boxes to filtered keystrokes. The search
' dialogs share state with this form through globals. frm_Nome and Codigo_Pesquisado are set
' before a dialog opens, and afterwards a positive Codigo_Pesquisado makes the form load the
' chosen record. Operator codes can be typed and checked against TBL_OPERADORAS_CELULAR on
' Validating, or picked in a grid search that fills both the code box and the description label.
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Ionic.Zlib
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Win32
Imports MRG.Controls.UI
Imports nMivorio.TabOrder
Imports nMivorioEmpresarial
Imports Mivorio.Empresarial
Imports Mivorio.Empresarial.Bibliotecas
Imports Mivorio.Empresarial.BD
Imports Mivorio.Empresarial.Design.ViewModels.Enderecos.Cep
Imports Mivorio.Empresarial.Entities
Imports Mivorio.Empresarial.ExtensionMethods
Imports Mivorio.Empresarial.IntegracaoNps
Imports Mivorio.Empresarial.Negocios.Faturamento
Imports Mivorio.Empresarial.Negocios.Faturamento.Enums
Imports Mivorio.Empresarial.Repositorio
Imports Mivorio.Empresarial.Utilitarios
Imports Mivorio.ViaCep

Partial Public Class frm_Transportador
    Inherits System.Windows.Forms.Form

    Private Sub ChamarFormularioConsultarCnpj(tipoImportacao As EReceitaGovImportacaoCnpj)
        Try

            ' Removes the mask characters, so "12.345.678/0001-90" becomes "12345678000190" before
            ' it is passed to the lookup dialog.
            Dim nrCnpj As String = Trim(txt_NrCNPJ.Text).Replace(".", "").Replace("/", "").Replace("-", "")

            If nrCnpj <> "" Then
                ' The copy to the clipboard is skipped for an empty number because
                ' Clipboard.SetText throws on an empty string.
                System.Windows.Forms.Clipboard.SetText(nrCnpj)
            End If

            Call Novo(0)

            frm_Nome = Me.Name
            ' This is reset to 0 so that a code left over from an earlier search cannot trigger
            ' Localizar when the dialog closes without a selection.
            Codigo_Pesquisado = 0

            'Abrindo pesquisa
            Call Centra_Pesquisa(New frm_Busca_Dados_SRF(nrCnpj, tipoImportacao), "")

            ' Only a positive code loads a record, and 0 means nothing was chosen.
            If Codigo_Pesquisado > 0 Then
                Call Localizar()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name,
                Me.Name)
        End Try
    End Sub

    Private Sub txt_Operadora_Celular_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Operadora_Celular.KeyPress
        ' The typed character is turned into its integer code and passed through Numeros, and the
        ' returned code replaces the key, so any filtering comes from Numeros.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Operadora_Celular_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Operadora_Celular.Validating
        Try
            ' Validation is skipped while the box still holds the txt_DescCampo value.
            If txt_Operadora_Celular.Text = txt_DescCampo Then Exit Sub

            Dim Tabela As Recordset
            Dim Sql As String
            ' Non-numeric text, including an empty box, clears the label and the error without
            ' querying.
            If IsNumeric(txt_Operadora_Celular.Text) Then
                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Operadora Celular."
                ' DoEvents lets the status text paint before the blocking query runs.
                Application.DoEvents()
                Tabela = New Recordset
                With Tabela
                    .ActiveConnection = CnBanco
                    ' A client-side cursor makes RecordCount accurate, whereas a server-side
                    ' cursor can report -1.
                    .CursorLocation = CursorLocationEnum.adUseClient
                End With

                ' Formatting with InvariantCulture keeps a dot as the decimal separator, so input
                ' of "1,5" under a comma culture becomes 1.5 in the SQL instead of breaking it.
                Sql = "SELECT DS_OPERADORA FROM DBO.TBL_OPERADORAS_CELULAR " &
                    "WHERE CD_OPERADORA = " & CDec(txt_Operadora_Celular.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)

                Call Abrir_RecordSet(System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name, 0, Tabela, Sql)

                Sql = String.Empty

                If Tabela.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Operadora_Celular,
                        "Nenhum Registro com este Código.")
                    ' Cancelling keeps focus in the box until a code that exists is entered.
                    e.Cancel = True
                Else
                    With Tabela
                        lbl_Operadora_Celular.Text = .Fields!DS_OPERADORA.Value
                    End With

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Operadora_Celular, "")
                End If

                Tabela.Close()
                Tabela = Nothing
            Else
                lbl_Operadora_Celular.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Operadora_Celular, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name,
                Me.Name)
        End Try
    End Sub

    Private Sub txt_Operadora_Celular_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Operadora_Celular.KeyDown
        Try
            ' Pressing the key stored in Cd_Campo_Pesq opens the same search as the button.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Operadora_Celular_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name,
                Me.Name)
        End Try
    End Sub

    Private Sub btn_Operadora_Celular_Click(sender As Object, e As EventArgs) Handles btn_Operadora_Celular.Click
        Try
            frm_Nome = Me.Name
            ' This is cleared so that a dialog closed without a pick leaves the field untouched.
            Codigo_Pesquisado = 0

            Dim parametrosForm As New ParametrosPesquisa With {
                .tituloFormulario = "Pesquisa de Operadora de Celular"
            }

            'Definindo colunas a serem exibidas e seus titulos
            parametrosForm.AdicionarColunaGrid("Código", "CD_OPERADORA", False, 300, True, False, DataGridViewContentAlignment.NotSet)
            parametrosForm.AdicionarColunaGrid("Descrição da Operadora", "DS_OPERADORA", True, 800, True, True, DataGridViewContentAlignment.NotSet)

            'Ajustes de Performance
            'sqlPesquisaTotalLinhas nesta tela não é preenchido para que seja executado o padrão
            ' que retorna o total de registros da tabela a ser pesquisada
            parametrosForm.tabelaPesquisa = "TBL_OPERADORAS_CELULAR"
            parametrosForm.sqlPesquisa = "SELECT CD_OPERADORA, DS_OPERADORA FROM TBL_OPERADORAS_CELULAR "

            Dim pesquisaPadraoPraticagem = New frmPesquisaPadraoPraticagem(parametrosForm)
            pesquisaPadraoPraticagem.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            pesquisaPadraoPraticagem.Dispose()

            If Codigo_Pesquisado > 0 Then
                ' This fills the description label and the code box from the picked code.
                Call BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_OPERADORAS_CELULAR", lbl_Operadora_Celular, txt_Operadora_Celular, "DS_OPERADORA", "CD_OPERADORA", "", True)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name,
                Me.Name)
        End Try
    End Sub

    Private Sub txtTaf_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTaf.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txtNrRegistroEstadual_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNrRegistroEstadual.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub btnReceitaBigData_Click(sender As Object, e As EventArgs) Handles btnReceitaBigData.Click
        frm_Chamou = "frm_Transportador"
        Centra_Pesquisa_Sem_Maximizar(New frmBuscaCNPJReceitaWS)
        If txt_CEP.Text <> "" Then
            ' The CEP handler is called directly with Nothing as its event arguments, so it must
            ' not rely on e here, and without a Try block any exception propagates to the click.
            txt_CEP_Validating(Me, Nothing)
        End If
    End Sub

End Class
