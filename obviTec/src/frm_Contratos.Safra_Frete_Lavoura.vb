' This partial form code handles a contract screen's safra, freight, lavoura, purchase and return
' operation, and other-recebedor fields, turning typed codes into descriptions shown in labels
' beside them. Lookups use one of three routes: the repository objects (_contratoRepositorio,
' _lancamentoCerealRepositorio), the shared helper BuscaNomePesquisaSecundaria, or direct ADODB
' recordsets on CnBanco. Search buttons reset the shared Codigo_Pesquisado and
' SelecionouRegistroPesquisa, open a modal search dialog, and read those values after it closes.
' Validating handlers set or clear an error with Provider_Erro on frm_Principal.ErrorProvider.
' Whether a safra is required comes from _operacaoCompra.ObrigaSafra, so the purchase operation
' must be loaded before safra validation means anything.
Imports System.ComponentModel
Imports System.Reflection
Imports ADODB
Imports obviTec.Funcoes
Imports Mivorio.Empresarial.Entities.Cereais
Imports Mivorio.Empresarial.Entities.Cereais.Contratos
Imports Mivorio.Empresarial.Repositorio.Cereais
Imports Mivorio.Empresarial.Repositorio.Cereais.Contratos
Imports Mivorio.FormBase

Partial Public Class frm_Contratos
    Inherits System.Windows.Forms.Form

    'Variáveis de Arquivos

#Region "Métodos Privados"

    ''' <summary>
    ''' Fills both operation boxes from the contract configuration of the current Codigo_Empresa and
    ''' Codigo_Filial, then resolves their descriptions. With no configuration, the ?. operator
    ''' yields Nothing, and assigning Nothing to a TextBox's Text leaves it empty.
    ''' </summary>
    Private Sub BuscarInformacoesConfiguracaoOperacao()
        Dim configuracao = _contratoRepositorio.ObterConfiguracaoContrato(Codigo_Empresa, Codigo_Filial)

        txtOperacaoDevolucao.Text = configuracao?.CodigoOperacaoDevolucao
        txtOperacaoCompra.Text = configuracao?.CodigoOperacaoContraNota

        ' The purchase list accepts CD_ESTOQUE 1 or 3 and the return list accepts 2 or 3, so an
        ' operation with CD_ESTOQUE 3 is valid in both boxes.
        BuscaNomePesquisaSecundaria(txtOperacaoCompra.Text, "TBL_CEREAIS_OPERACOES", lblOperacaoCompra, txtOperacaoCompra, "DS_OPERACAO", "CD_OPERACAO", $"(CD_ESTOQUE = 1 OR CD_ESTOQUE = 3)")

        BuscaNomePesquisaSecundaria(txtOperacaoDevolucao.Text, "TBL_CEREAIS_OPERACOES", lblOperacaoDevolucao, txtOperacaoDevolucao, "DS_OPERACAO", "CD_OPERACAO", $"(CD_ESTOQUE = 2 OR CD_ESTOQUE = 3)")
    End Sub

#Region "[SAFRA][PESQUISA][BUSCA]"
    ''' <summary>
    ''' The search SQL has no WHERE clause. Codigo_Pesquisado is zeroed before the dialog so that a
    ''' search closed without a choice does not leave a code from an earlier search behind.
    ''' </summary>
    Private Sub ChamarFormularioPesquisaSafra()
        Dim parametrosPesquisa As New ParametrosPesquisa
        parametrosPesquisa.tituloFormulario = "Pesquisa de Safra"
        parametrosPesquisa.AdicionarColunaGrid("Código", "CD_SAFRA", False, 160, True, False, DataGridViewContentAlignment.NotSet)
        parametrosPesquisa.AdicionarColunaGrid("Descrição", "DS_SAFRA", True, 450, True, True, DataGridViewContentAlignment.NotSet)
        parametrosPesquisa.tabelaPesquisa = "TBL_CEREAIS_SAFRAS"
        parametrosPesquisa.sqlPesquisa = $"SELECT CD_SAFRA, DS_SAFRA FROM TBL_CEREAIS_SAFRAS "

        Codigo_Pesquisado = 0
        Dim telaPesquisa As New frmPesquisaPadraoPraticagem(parametrosPesquisa)
        ' ShowDialog does not dispose the form when it closes, so it is disposed here.
        telaPesquisa.ShowDialog()
        telaPesquisa.Dispose()
    End Sub

    ''' <summary>
    ''' SelecionouRegistroPesquisa is cleared before the dialog, so only a selection made in this
    ''' dialog triggers the lookup below.
    ''' </summary>
    Private Sub PesquisarOperacaoSafra()
        SelecionouRegistroPesquisa = False
        ChamarFormularioPesquisaSafra()

        ' This is worked out after the dialog returns. It is False when the purchase box is empty
        ' or _operacaoCompra is not loaded, and that value is passed as the lookup's last
        ' argument.
        Dim obrigaSafra = If(txtOperacaoCompra.Text <> "" AndAlso _operacaoCompra IsNot Nothing, _operacaoCompra.ObrigaSafra, False)
        If SelecionouRegistroPesquisa = True Then
            BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_CEREAIS_SAFRAS", lblSafra, txtSafra, "DS_SAFRA", "CD_SAFRA", "", obrigaSafra)
        End If
    End Sub
#End Region

#End Region
#Region "Métodos Públicos"

#End Region
#Region "Validações Campos"

    ''' <summary>
    ''' Like the other handlers here, any exception is reported through Trata_Erros together with
    ''' the handler's name, taken from GetCurrentMethod, instead of being raised to the form.
    ''' </summary>
    Private Sub btnSafra_Click(sender As Object, e As EventArgs) Handles btnSafra.Click
        Try
            PesquisarOperacaoSafra()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub


    ''' <summary>
    ''' An empty box gets an error only when the purchase operation requires a safra; otherwise the
    ''' error is cleared. In both cases the label is blanked and the repository is not queried.
    ''' e.Cancel is never set, so focus can leave the box even when it shows an error.
    ''' </summary>
    Private Sub txtSafra_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtSafra.Validating
        Try
            Dim obrigaSafra = If(txtOperacaoCompra.Text <> "" AndAlso _operacaoCompra IsNot Nothing, _operacaoCompra.ObrigaSafra, False)
            If obrigaSafra = True AndAlso txtSafra.Text = "" Then
                lblSafra.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txtSafra, "Código da Safra é Obrigatório.")
                Exit Sub
            ElseIf obrigaSafra = False AndAlso txtSafra.Text = "" Then
                lblSafra.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txtSafra, "")
                Exit Sub
            End If

            Dim safra = _lancamentoCerealRepositorio.ObterSafra(txtSafra.Text)
            ' For an unknown code, safra is Nothing, so the label is blanked before the error is
            ' set below.
            lblSafra.Text = safra?.Descricao

            If safra Is Nothing Then
                Provider_Erro(frm_Principal.ErrorProvider, txtSafra, "Nenhum Registro Localizado!")
                Exit Sub
            End If

            Provider_Erro(frm_Principal.ErrorProvider, txtSafra, "")

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Formata_Campos runs each time the value box loses focus.
    ''' </summary>
    Private Sub txtValorUnitarioDevolucao_Validating(sender As Object, e As CancelEventArgs) Handles txtValorUnitarioDevolucao.Validating
        Try
            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region "[FRETE][PESQUISA][BUSCA]"
    ''' <summary>
    ''' Same pattern as the safra search, but with two extra read-only columns for the SPED and NF-e
    ''' freight modalities.
    ''' </summary>
    Private Sub ChamarFormularioPesquisaFrete()
        Dim parametrosPesquisa As New ParametrosPesquisa
        parametrosPesquisa.tituloFormulario = "Pesquisa de Frete"
        parametrosPesquisa.AdicionarColunaGrid("Código", "CD_FRETE", False, 160, True, False, DataGridViewContentAlignment.NotSet)
        parametrosPesquisa.AdicionarColunaGrid("Descrição", "DS_FRETE", True, 450, True, True, DataGridViewContentAlignment.NotSet)
        parametrosPesquisa.AdicionarColunaGrid("Modalidade Frete SPED", "NR_MODALIDADE_FRETE_SPED", False, 220, True, False, DataGridViewContentAlignment.NotSet)
        parametrosPesquisa.AdicionarColunaGrid("Modalidade NF-e", "NR_MODALIDADE_NFE", False, 180, True, False, DataGridViewContentAlignment.NotSet)
        parametrosPesquisa.tabelaPesquisa = "TBL_FRETES"
        parametrosPesquisa.sqlPesquisa = "SELECT CD_FRETE, DS_FRETE, NR_MODALIDADE_FRETE_SPED, NR_MODALIDADE_NFE FROM TBL_FRETES "

        Codigo_Pesquisado = 0
        Dim telaPesquisa As New frmPesquisaPadraoPraticagem(parametrosPesquisa)
        telaPesquisa.ShowDialog()
        telaPesquisa.Dispose()
    End Sub

    Private Sub PesquisarFrete()
        SelecionouRegistroPesquisa = False
        ChamarFormularioPesquisaFrete()
        If SelecionouRegistroPesquisa = True Then
            ' Freight always passes True as the last argument, while safra passes the value of the
            ' operation's ObrigaSafra.
            BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_FRETES", lblFrete, txtFrete, "DS_FRETE", "CD_FRETE", "", True)
        End If
    End Sub

    ''' <summary>
    ''' Freight is always required: an empty box gets an error, and a typed code is resolved through
    ''' the same helper the search button uses.
    ''' </summary>
    Private Sub txtFrete_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtFrete.Validating
        Try
            If txtFrete.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txtFrete, "Tipo de Frete é Obrigatório.")
                lblFrete.Text = ""
                Exit Sub
            Else
                BuscaNomePesquisaSecundaria(txtFrete.Text, "TBL_FRETES", lblFrete, txtFrete, "DS_FRETE", "CD_FRETE", "", True)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                      "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btnFrete_Click(sender As Object, e As EventArgs) Handles btnFrete.Click
        Try
            PesquisarFrete()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same formatting step as for the return unit value.
    ''' </summary>
    Private Sub txtValorFrete_Validating(sender As Object, e As CancelEventArgs) Handles txtValorFrete.Validating
        Try
            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' F5 in any of these four boxes clicks the matching button. The name is rebuilt by replacing
    ''' the first three characters with "btn", so txtOperacaoCompra becomes btnOperacaoCompra. Find
    ''' searches all nested containers, and First raises an exception if no button has that name.
    ''' </summary>
    Private Sub txtFrete_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFrete.KeyDown, txtSafra.KeyDown,
                                                                             txtOperacaoDevolucao.KeyDown, txtOperacaoCompra.KeyDown
        If e.KeyCode = Keys.F5 Then
            Dim txt As TextBox = CType(sender, TextBox)
            Dim btn As Button = Controls.Find($"btn{txt.Name.Substring(3, txt.Name.Length - 3)}", True).First
            btn.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Only index 2 lets the test result be chosen, starting from item 0. Any other index forces
    ''' item 3 and locks the combo. Setting SelectedIndex to 3 requires the combo to hold at least
    ''' four items.
    ''' </summary>
    Private Sub cmb_Soja_Monsanto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Soja_Monsanto.SelectedIndexChanged
        Try
            If cmb_Soja_Monsanto.SelectedIndex = 2 Then
                cmb_Resultado_Teste.Enabled = True
                cmb_Resultado_Teste.SelectedIndex = 0
            Else
                cmb_Resultado_Teste.SelectedIndex = 3
                cmb_Resultado_Teste.Enabled = False
            End If

            Dim ordemTabulacao = New TabOrder(Me)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine &
                        "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' frm_Nome is set to this form's name plus "_Monsanto" before Centra_Pesquisa opens the entity
    ''' search. btnLavoura_Click sets the plain form name instead, so the two searches leave
    ''' different values in this shared field.
    ''' </summary>
    Private Sub btn_Entidade_Monsanto_Click(sender As Object, e As EventArgs) Handles btn_Entidade_Monsanto.Click
        Try
            frm_Nome = $"{Me.Name}_Monsanto"
            Centra_Pesquisa(frm_PesqEntidades, "frm_Contratos")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Cod_Outro_Recebedor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Cod_Outro_Recebedor.KeyPress
        ' Each key's character code goes through NumerosP, and the code it returns replaces the
        ' typed key. txtLavoura uses Numeros instead.
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Cod_Outro_Recebedor_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Cod_Outro_Recebedor.KeyDown
        Try
            ' The key is compared with the shared Cd_Campo_Pesq rather than F5. The KeyEventArgs
            ' is passed on to the click handler as plain EventArgs.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Entidade_Monsanto_Click(sender, e)
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Cod_Outro_Recebedor_Validating(sender As Object, e As CancelEventArgs) Handles txt_Cod_Outro_Recebedor.Validating
        Try
            If txt_Cod_Outro_Recebedor.Text <> "" Then
                ' The description comes from RetornarDescricaoRecebedor, which is called only for
                ' a non-empty code.
                lblOutroRecebedor.Text = RetornarDescricaoRecebedor()
            Else
                lblOutroRecebedor.Text = ""
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same F5 mapping as above, so txtLavoura clicks btnLavoura.
    ''' </summary>
    Private Sub txtLavoura_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLavoura.KeyDown
        If e.KeyCode = Keys.F5 Then
            Dim txt As TextBox = CType(sender, TextBox)
            Dim btn As Button = Controls.Find($"btn{txt.Name.Substring(3, txt.Name.Length - 3)}", True).First
            btn.PerformClick()
        End If
    End Sub

    Private Sub txtLavoura_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLavoura.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Four cases. Empty text blanks the label. Text equal to txt_DescCampo is left untouched.
    ''' Numeric text is looked up. Any other text just blanks the label, without an error.
    ''' </summary>
    Private Sub txtLavoura_Validating(sender As Object, e As CancelEventArgs) Handles txtLavoura.Validating
        Try
            If txtLavoura.Text = "" Then
                lblLavoura.Text = ""

            ElseIf txtLavoura.Text = txt_DescCampo Then
                Exit Sub

            ElseIf IsNumeric(txtLavoura.Text) Then
                Dim tabelaTmp As New Recordset
                tabelaTmp.ActiveConnection = CnBanco
                ' A client-side cursor makes RecordCount return the real row count, which the
                ' check below depends on.
                tabelaTmp.CursorLocation = CursorLocationEnum.adUseClient

                Dim SQL As String
                ' CLng turns the text into a whole number before it goes into the SQL, so "12"
                ' produces "... WHERE CD_LAVOURA = 12".
                SQL = "SELECT DS_LAVOURA FROM DBO.TBL_CEREAIS_LAVOURAS WHERE CD_LAVOURA = " & CLng(txtLavoura.Text)
                tabelaTmp.Open(SQL, Missing.Value, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                SQL = String.Empty
                Try
                If tabelaTmp.RecordCount = 0 Then
                    lblLavoura.Text = ""
                    Provider_Erro(frm_Principal.ErrorProvider, txtLavoura, "Nenhum Registro com este Código")
                    ' Cancelling keeps focus in the box until a code that exists is entered.
                    e.Cancel = True
                Else
                    lblLavoura.Text = CStr(tabelaTmp.Fields("DS_LAVOURA").Value)
                    Provider_Erro(frm_Principal.ErrorProvider, txtLavoura, "")
                End If
                Finally
                ' Closed in both branches, and also when an exception is raised after the open.
                tabelaTmp.Close()
                End Try

                tabelaTmp = Nothing

            Else
                lblLavoura.Text = ""

            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine &
                        "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btnLavoura_Click(sender As Object, e As EventArgs) Handles btnLavoura.Click
        Try
            frm_Nome = Me.Name
            Centra_Pesquisa(frm_PesqCereais_Lavouras, "frm_Contratos")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine &
                        "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same query as txtLavoura_Validating on every keystroke, but never cancels. The
    ''' empty Catch discards any error, and non-numeric text leaves the label as it was.
    ''' </summary>
    Private Sub txtLavoura_TextChanged(sender As Object, e As EventArgs) Handles txtLavoura.TextChanged
        Try
            If IsNumeric(txtLavoura.Text) Then
                Dim tabelaTmp As New Recordset
                tabelaTmp.ActiveConnection = CnBanco
                tabelaTmp.CursorLocation = CursorLocationEnum.adUseClient

                Dim SQL As String
                SQL = "SELECT DS_LAVOURA FROM DBO.TBL_CEREAIS_LAVOURAS WHERE CD_LAVOURA = " & CLng(txtLavoura.Text)
                tabelaTmp.Open(SQL, Missing.Value, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                SQL = String.Empty
                If tabelaTmp.RecordCount = 0 Then
                    lblLavoura.Text = ""
                    Provider_Erro(frm_Principal.ErrorProvider, txtLavoura, "Nenhum Registro com este Código")
                Else
                    lblLavoura.Text = CStr(tabelaTmp.Fields("DS_LAVOURA").Value)
                    Provider_Erro(frm_Principal.ErrorProvider, txtLavoura, "")
                End If
                ' Unlike the Validating handler, the close is not in a Finally block, so an
                ' exception after the open skips it.
                tabelaTmp.Close()

                tabelaTmp = Nothing


            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The actions are numbered from 1, so 0 is not a member of this enum.
    ''' </summary>
    Private Enum AcaoFormulario
        Novo = 1
        Gravar = 2
        Editar = 3
        Localizar = 4
    End Enum
End Class
