Imports System.ComponentModel
Imports System.Reflection
Imports ADODB
Imports Mivorio.Empresarial.DBO

''' <summary>
''' Handlers of the customer screen that the first commit did not hold, written after the pattern
''' of the same fields' handlers beside them (and of the carrier screen, which shares the fields).
''' </summary>
Partial Public Class frm_Clientes
    Inherits System.Windows.Forms.Form

#Region "Validações de Código"

    ''' <summary>
    ''' Looks the code up in its table and fills the description; an unknown code keeps focus, an
    ''' empty or non-numeric one clears the description, as txt_Regiao_Validating does.
    ''' </summary>
    Private Sub ValidarCodigo(campo As TextBox, descricao As Label, sql As String, campoDescricao As String, mensagem As String, e As CancelEventArgs)
        ' When the text still equals txt_DescCampo, the method returns before any query, so the
        ' description and the error indicator stay as they were; Localizar also sets txt_DescCampo
        ' from the active control after loading a record.
        If campo.Text = txt_DescCampo Then Exit Sub

        ' IsNumeric lets through only text that can be read as a number; empty text fails it and
        ' goes to the Else branch, which clears the description without cancelling.
        If IsNumeric(campo.Text) Then
            ' A new recordset is made for each lookup and closed after it, so the form's own
            ' TbClientes cursor is never touched here.
            Dim rsConsulta As New Recordset
            With rsConsulta
                .ActiveConnection = CnBanco
                ' With a client-side cursor, ADO fetches the rows locally and RecordCount gives
                ' the true row count; the zero test below relies on that count.
                .CursorLocation = CursorLocationEnum.adUseClient
                ' The code is appended to a query prefix that ends in "= ". CLng turns "0042" into
                ' 42, giving "... WHERE CD_ORIGEM = 42". A value too large for a Long throws here
                ' and reaches the calling handler's Catch.
                .Open(sql & CLng(campo.Text), , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                ' No matching row shows the message on the field, and setting e.Cancel keeps focus
                ' in the field until a known code or a non-numeric text is entered.
                If .RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, campo, mensagem)
                    e.Cancel = True
                Else
                    ' The description is read from the first row by the column name the caller
                    ' passes, which must match the column or alias in the caller's query.
                    descricao.Text = .Fields(campoDescricao).Value
                    ' An empty message is passed once the code is found, the same call the other
                    ' branches make when there is nothing to report.
                    Call Provider_Erro(frm_Principal.ErrorProvider, campo, "")
                End If
                .Close()
            End With
        Else
            ' Empty or non-numeric text clears the description and is not cancelled, so the field
            ' may be left blank.
            descricao.Text = ""
            Call Provider_Erro(frm_Principal.ErrorProvider, campo, "")
        End If
    End Sub

    Private Sub txt_Atividade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Atividade.Validating
        Try
            ' Each code handler supplies only its query prefix, description column and message;
            ' the lookup, the error display and the focus rule all come from ValidarCodigo.
            ValidarCodigo(txt_Atividade, lbl_Atividade, "SELECT DS_ATIVIDADE_FEDERAL FROM DBO.TBL_ATIVIDADE_FEDERAL WHERE CD_ATIVIDADE_FEDERAL = ", "DS_ATIVIDADE_FEDERAL", "Nenhuma Atividade com este Código.", e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Origem_Validating(sender As Object, e As CancelEventArgs) Handles txt_Origem.Validating
        Try
            ValidarCodigo(txt_Origem, lbl_Origem, "SELECT DS_ORIGEM FROM DBO.TBL_ENTIDADES_ORIGENS WHERE CD_ORIGEM = ", "DS_ORIGEM", "Nenhuma Origem com este Código.", e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Tipo_Validating(sender As Object, e As CancelEventArgs) Handles txt_Tipo.Validating
        Try
            ValidarCodigo(txt_Tipo, lbl_Tipo, "SELECT DS_TIPO FROM DBO.SEL_ENTIDADES_TIPO WHERE CD_TIPO = ", "DS_TIPO", "Nenhum Tipo com este Código.", e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Classificacao_Validating(sender As Object, e As CancelEventArgs) Handles txt_Classificacao.Validating
        Try
            ValidarCodigo(txt_Classificacao, lbl_Classificacao, "SELECT DS_CLASSIFICACAO FROM DBO.SEL_ENTIDADES_CLASSIFICACAO WHERE CD_CLASSIFICACAO = ", "DS_CLASSIFICACAO", "Nenhuma Classificação com este Código.", e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Cidade_Cobranca_Validating(sender As Object, e As CancelEventArgs) Handles txt_Cidade_Cobranca.Validating
        Try
            ' The query joins city and state with a slash under the alias DS_CIDADE, so the
            ' billing label shows "city/state" in the same form Localizar gives lbl_Cidade.
            ValidarCodigo(txt_Cidade_Cobranca, lbl_Cidade_Cobranca, "SELECT DS_CIDADE || '/' || DS_UF AS DS_CIDADE FROM DBO.SEL_ENDERECO_CIDADES WHERE CD_CIDADE = ", "DS_CIDADE", "Nenhuma Cidade com este Código.", e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Pesquisas"

    Private Sub btn_Origem_Click(sender As Object, e As EventArgs) Handles btn_Origem.Click
        Try
            ' Every search handler records this form's name in the shared frm_Nome before the
            ' search window opens.
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqOrigem, "frm_Origem")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Tipo_Click(sender As Object, e As EventArgs) Handles btn_Tipo.Click
        Try
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqEntidades_Tipos, "frm_Entidades_Tipos")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Classificacao_Click(sender As Object, e As EventArgs) Handles btn_Classificacao.Click
        Try
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqEntidades_Classificacao, "frm_Entidades_Classificacao")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>The lookup that the carrier screen uses for the same field.</summary>
    Private Sub btn_Atividade_Click(sender As Object, e As EventArgs) Handles btn_Atividade.Click
        Try
            frm_Nome = Me.Name
            ' The check after the dialog acts only on a value above 0, so resetting the shared
            ' code first keeps an older search result from being taken as this one.
            Codigo_Pesquisado = 0

            Dim parametros As New ParametrosPesquisa()
            parametros.tituloFormulario = "Pesquisa de Atividade Federal"
            parametros.AdicionarColunaGrid("Código", "CD_ATIVIDADE_FEDERAL", False, 300, True, False, DataGridViewContentAlignment.NotSet)
            parametros.AdicionarColunaGrid("Descrição da Atividade Federal", "DS_ATIVIDADE_FEDERAL", True, 800, True, True, DataGridViewContentAlignment.NotSet)
            parametros.tabelaPesquisa = "TBL_ATIVIDADE_FEDERAL"
            parametros.sqlPesquisa = "SELECT CD_ATIVIDADE_FEDERAL, DS_ATIVIDADE_FEDERAL FROM TBL_ATIVIDADE_FEDERAL "

            ' The standard search form is built from the parameters above: title, two grid
            ' columns, table and base query.
            Dim pesquisa As New frmPesquisaPadraoPraticagem(parametros)
            ' ShowDialog blocks until the search closes. A form shown this way is not disposed
            ' when it closes, so Dispose is called right after.
            pesquisa.ShowDialog()
            pesquisa.Dispose()

            If Codigo_Pesquisado > 0 Then
                ' Only a code above 0 fills the activity field and its label; a search closed with
                ' nothing chosen leaves both unchanged.
                BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_ATIVIDADE_FEDERAL", lbl_Atividade, txt_Atividade, "DS_ATIVIDADE_FEDERAL", "CD_ATIVIDADE_FEDERAL", "", True)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>frm_PesqCidade answers the main address only, so the billing city uses the standard search.</summary>
    Private Sub btn_Cidade_Cobranca_Click(sender As Object, e As EventArgs) Handles btn_Cidade_Cobranca.Click
        Try
            frm_Nome = Me.Name
            ' Reset for the same reason as in the activity search, so only a city chosen in this
            ' dialog is used.
            Codigo_Pesquisado = 0

            Dim parametros As New ParametrosPesquisa()
            parametros.tituloFormulario = "Pesquisa de Cidade"
            parametros.AdicionarColunaGrid("Código", "CD_CIDADE", False, 160, True, False, DataGridViewContentAlignment.NotSet)
            parametros.AdicionarColunaGrid("Cidade", "DS_CIDADE", True, 450, True, True, DataGridViewContentAlignment.NotSet)
            parametros.AdicionarColunaGrid("UF", "DS_UF", False, 80, True, True, DataGridViewContentAlignment.NotSet)
            parametros.tabelaPesquisa = "SEL_ENDERECO_CIDADES"
            parametros.sqlPesquisa = "SELECT CD_CIDADE, DS_CIDADE, DS_UF FROM SEL_ENDERECO_CIDADES "

            Dim pesquisa As New frmPesquisaPadraoPraticagem(parametros)
            pesquisa.ShowDialog()
            pesquisa.Dispose()

            If Codigo_Pesquisado > 0 Then
                ' The chosen code is written into the field, and the validation handler is then
                ' called directly so the same lookup fills the billing city label.
                txt_Cidade_Cobranca.Text = Codigo_Pesquisado
                ' The CancelEventArgs made here is read by nothing afterwards, so a Cancel set
                ' inside has no effect. If the field text equals txt_DescCampo, the lookup returns
                ' at its first check.
                txt_Cidade_Cobranca_Validating(txt_Cidade_Cobranca, New CancelEventArgs)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Tipo_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Tipo.KeyDown
        Try
            ' Pressing the key held in Cd_Campo_Pesq inside the field opens the same search as its
            ' button; sender and e are passed through unchanged.
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Tipo_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Classificacao_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Classificacao.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Classificacao_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Cidade_Cobranca_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Cidade_Cobranca.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Cidade_Cobranca_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Foco e Digitação"

    Private Sub txt_Tipo_GotFocus(sender As Object, e As EventArgs) Handles txt_Tipo.GotFocus
        ' Lookup code fields pass 1 to ComFocus, while the address, number and text fields below
        ' pass 0; every SemFocus call passes 1.
        Call ComFocus(txt_Tipo, "Código do Tipo do Cliente.", 1)
    End Sub
    Private Sub txt_Tipo_LostFocus(sender As Object, e As EventArgs) Handles txt_Tipo.LostFocus
        Call SemFocus(txt_Tipo, 1)
    End Sub
    Private Sub txt_Classificacao_GotFocus(sender As Object, e As EventArgs) Handles txt_Classificacao.GotFocus
        Call ComFocus(txt_Classificacao, "Código da Classificação do Cliente.", 1)
    End Sub
    Private Sub txt_Classificacao_LostFocus(sender As Object, e As EventArgs) Handles txt_Classificacao.LostFocus
        Call SemFocus(txt_Classificacao, 1)
    End Sub
    Private Sub txt_Cidade_Cobranca_GotFocus(sender As Object, e As EventArgs) Handles txt_Cidade_Cobranca.GotFocus
        Call ComFocus(txt_Cidade_Cobranca, "Código da Cidade de Cobrança.", 1)
    End Sub
    Private Sub txt_Cidade_Cobranca_LostFocus(sender As Object, e As EventArgs) Handles txt_Cidade_Cobranca.LostFocus
        Call SemFocus(txt_Cidade_Cobranca, 1)
    End Sub
    Private Sub txt_CEP_Cobranca_GotFocus(sender As Object, e As EventArgs) Handles txt_CEP_Cobranca.GotFocus
        Call ComFocus(txt_CEP_Cobranca, "Número do CEP de Cobrança.", 0)
    End Sub
    Private Sub txt_CEP_Cobranca_LostFocus(sender As Object, e As EventArgs) Handles txt_CEP_Cobranca.LostFocus
        Call SemFocus(txt_CEP_Cobranca, 1)
    End Sub
    Private Sub txt_Endereco_Cobranca_GotFocus(sender As Object, e As EventArgs) Handles txt_Endereco_Cobranca.GotFocus
        Call ComFocus(txt_Endereco_Cobranca, "Endereço de Cobrança.", 0)
    End Sub
    Private Sub txt_Endereco_Cobranca_LostFocus(sender As Object, e As EventArgs) Handles txt_Endereco_Cobranca.LostFocus
        Call SemFocus(txt_Endereco_Cobranca, 1)
    End Sub
    Private Sub txt_Numero_Cobranca_GotFocus(sender As Object, e As EventArgs) Handles txt_Numero_Cobranca.GotFocus
        Call ComFocus(txt_Numero_Cobranca, "Número do Endereço de Cobrança.", 0)
    End Sub
    Private Sub txt_Numero_Cobranca_LostFocus(sender As Object, e As EventArgs) Handles txt_Numero_Cobranca.LostFocus
        Call SemFocus(txt_Numero_Cobranca, 1)
    End Sub
    Private Sub txt_Letra_Cobranca_GotFocus(sender As Object, e As EventArgs) Handles txt_Letra_Cobranca.GotFocus
        Call ComFocus(txt_Letra_Cobranca, "Letra do Endereço de Cobrança.", 0)
    End Sub
    Private Sub txt_Letra_Cobranca_LostFocus(sender As Object, e As EventArgs) Handles txt_Letra_Cobranca.LostFocus
        Call SemFocus(txt_Letra_Cobranca, 1)
    End Sub
    Private Sub txt_CxPostal_Cobranca_GotFocus(sender As Object, e As EventArgs) Handles txt_CxPostal_Cobranca.GotFocus
        Call ComFocus(txt_CxPostal_Cobranca, "Caixa Postal de Cobrança.", 0)
    End Sub
    Private Sub txt_CxPostal_Cobranca_LostFocus(sender As Object, e As EventArgs) Handles txt_CxPostal_Cobranca.LostFocus
        Call SemFocus(txt_CxPostal_Cobranca, 1)
    End Sub
    Private Sub txt_Complemento_Cobranca_GotFocus(sender As Object, e As EventArgs) Handles txt_Complemento_Cobranca.GotFocus
        Call ComFocus(txt_Complemento_Cobranca, "Complemento do Endereço de Cobrança.", 0)
    End Sub
    Private Sub txt_Complemento_Cobranca_LostFocus(sender As Object, e As EventArgs) Handles txt_Complemento_Cobranca.LostFocus
        Call SemFocus(txt_Complemento_Cobranca, 1)
    End Sub
    Private Sub txt_Bairro_Cobranca_GotFocus(sender As Object, e As EventArgs) Handles txt_Bairro_Cobranca.GotFocus
        Call ComFocus(txt_Bairro_Cobranca, "Bairro do Endereço de Cobrança.", 0)
    End Sub
    Private Sub txt_Bairro_Cobranca_LostFocus(sender As Object, e As EventArgs) Handles txt_Bairro_Cobranca.LostFocus
        Call SemFocus(txt_Bairro_Cobranca, 1)
    End Sub
    Private Sub txt_Letra_GotFocus(sender As Object, e As EventArgs) Handles txt_Letra.GotFocus
        Call ComFocus(txt_Letra, "Letra do Endereço.", 0)
    End Sub
    Private Sub txt_Letra_LostFocus(sender As Object, e As EventArgs) Handles txt_Letra.LostFocus
        Call SemFocus(txt_Letra, 1)
    End Sub
    Private Sub txt_NrMelhor_Dia_GotFocus(sender As Object, e As EventArgs) Handles txt_NrMelhor_Dia.GotFocus
        Call ComFocus(txt_NrMelhor_Dia, "Melhor Dia para Vencimento.", 0)
    End Sub
    Private Sub txt_NrMelhor_Dia_LostFocus(sender As Object, e As EventArgs) Handles txt_NrMelhor_Dia.LostFocus
        Call SemFocus(txt_NrMelhor_Dia, 1)
    End Sub
    Private Sub txt_IE_Subs_Tributario_GotFocus(sender As Object, e As EventArgs) Handles txt_IE_Subs_Tributario.GotFocus
        Call ComFocus(txt_IE_Subs_Tributario, "Inscrição Estadual do Substituto Tributário.", 0)
    End Sub
    Private Sub txt_IE_Subs_Tributario_LostFocus(sender As Object, e As EventArgs) Handles txt_IE_Subs_Tributario.LostFocus
        Call SemFocus(txt_IE_Subs_Tributario, 1)
    End Sub
    Private Sub txt_Suframa_GotFocus(sender As Object, e As EventArgs) Handles txt_Suframa.GotFocus
        Call ComFocus(txt_Suframa, "Inscrição Suframa.", 0)
    End Sub
    Private Sub txt_Suframa_LostFocus(sender As Object, e As EventArgs) Handles txt_Suframa.LostFocus
        Call SemFocus(txt_Suframa, 1)
    End Sub
    Private Sub txt_OBS_GotFocus(sender As Object, e As EventArgs) Handles txt_OBS.GotFocus
        Call ComFocus(txt_OBS, "Observações.", 0)
    End Sub
    Private Sub txt_OBS_LostFocus(sender As Object, e As EventArgs) Handles txt_OBS.LostFocus
        Call SemFocus(txt_OBS, 1)
    End Sub
    Private Sub txt_IEProdutor_Rural_GotFocus(sender As Object, e As EventArgs) Handles txt_IEProdutor_Rural.GotFocus
        Call ComFocus(txt_IEProdutor_Rural, "Inscrição Estadual de Produtor Rural.", 0)
    End Sub
    Private Sub txt_IEProdutor_Rural_LostFocus(sender As Object, e As EventArgs) Handles txt_IEProdutor_Rural.LostFocus
        Call SemFocus(txt_IEProdutor_Rural, 1)
    End Sub
    Private Sub txt_PrFunrural_GotFocus(sender As Object, e As EventArgs) Handles txt_PrFunrural.GotFocus
        Call ComFocus(txt_PrFunrural, "Percentual do Funrural.", 0)
    End Sub
    Private Sub txt_PrFunrural_LostFocus(sender As Object, e As EventArgs) Handles txt_PrFunrural.LostFocus
        Call SemFocus(txt_PrFunrural, 1)
    End Sub
    Private Sub txtAliquotaSenar_GotFocus(sender As Object, e As EventArgs) Handles txtAliquotaSenar.GotFocus
        Call ComFocus(txtAliquotaSenar, "Percentual do Senar.", 0)
    End Sub
    Private Sub txtAliquotaSenar_LostFocus(sender As Object, e As EventArgs) Handles txtAliquotaSenar.LostFocus
        Call SemFocus(txtAliquotaSenar, 1)
    End Sub

    ''' <summary>Code and number fields take digits only.</summary>
    Private Sub CamposNumericos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Tipo.KeyPress, txt_Classificacao.KeyPress, txt_Cidade_Cobranca.KeyPress,
                                                                                          txt_CEP_Cobranca.KeyPress, txt_Numero_Cobranca.KeyPress, txt_NrMelhor_Dia.KeyPress
        ' The typed character goes to Numeros as its character code, and the code that comes back
        ' replaces the keystroke, so the filtering itself lives entirely in Numeros.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>Percentage fields take digits and the decimal comma.</summary>
    Private Sub CamposPercentuais_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_PrFunrural.KeyPress, txtAliquotaSenar.KeyPress
        ' Same pattern as the numeric fields, with NumerosD choosing what the percentage fields
        ' accept.
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>Text fields are typed in capitals.</summary>
    Private Sub CamposTexto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Letra.KeyPress, txt_Letra_Cobranca.KeyPress, txt_Endereco_Cobranca.KeyPress,
                                                                                       txt_Bairro_Cobranca.KeyPress, txt_Complemento_Cobranca.KeyPress, txt_CxPostal_Cobranca.KeyPress,
                                                                                       txt_IEProdutor_Rural.KeyPress
        ' Letras takes and returns the character itself, not its code, unlike the two numeric
        ' handlers.
        e.KeyChar = Letras(e.KeyChar)
    End Sub

#End Region

#Region "Validações de Campos"

    Private Sub CamposPercentuais_Validating(sender As Object, e As CancelEventArgs) Handles txt_PrFunrural.Validating, txtAliquotaSenar.Validating
        Try
            ' Leaving either percentage field reformats both. Non-numeric text becomes 0, and "5"
            ' shows as 5.00 or 5,00 depending on the regional decimal sign. Nothing is cancelled,
            ' so focus always moves on.
            Formata_Campos()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Numero_Validating(sender As Object, e As CancelEventArgs) Handles txt_Numero.Validating
        Try
            ' A missing or non-numeric house number only shows the message; e.Cancel is not set,
            ' so the field can be left as it is.
            If IsNumeric(txt_Numero.Text) = False Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Numero, "Número do Endereço é Obrigatório.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Numero, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Endereco_Validating(sender As Object, e As CancelEventArgs) Handles txt_Endereco.Validating
        Try
            ' Trim makes text made only of spaces count as empty.
            If Trim(txt_Endereco.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Endereco, "Descrição do Endereço é Obrigatório.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Endereco, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Endereco_TextChanged(sender As Object, e As EventArgs) Handles txt_Endereco.TextChanged
        ' Every change to the street text rechecks whether the CEP search button may be enabled,
        ' since that rule needs at least three characters of street.
        ValidarBotaoBuscarCep()
    End Sub

    ''' <summary>
    ''' Phone numbers as the carrier screen takes them: 8 digits (the fields' length, the mobile's
    ''' too) become 9999-9999, fewer are refused.
    ''' </summary>
    Private Sub txt_Telefone_Validating(sender As Object, e As CancelEventArgs) Handles txt_Telefone.Validating
        Try
            ' Telefone, fax and mobile all share ValidarTelefone and differ only in their
            ' messages.
            ValidarTelefone(txt_Telefone, "Nr. de Telefone Informado é Inválido.", e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Fax_Validating(sender As Object, e As CancelEventArgs) Handles txt_Fax.Validating
        Try
            ValidarTelefone(txt_Fax, "Nr. de Telefone Fax Informado é Inválido.", e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Celular_Validating(sender As Object, e As CancelEventArgs) Handles txt_Celular.Validating
        Try
            ValidarTelefone(txt_Celular, "Nr. de Telefone Celular Informado é Inválido.", e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub ValidarTelefone(campo As TextBox, mensagem As String, e As CancelEventArgs)
        ' The comparison with txt_DescCampo happens before any dashes are removed, so an unchanged
        ' value is left exactly as typed.
        If campo.Text = txt_DescCampo Then Exit Sub
        ' An empty number is allowed: the indicator gets an empty message and focus is free to
        ' move.
        If Len(campo.Text) = 0 Then
            Call Provider_Erro(frm_Principal.ErrorProvider, campo, "")
            Exit Sub
        End If
        ' Dashes are removed before counting, so "1234-5678" becomes "12345678", eight characters,
        ' and passes the length check.
        campo.Text = Replace(campo.Text, "-", "")
        ' With fewer than eight characters the field keeps its dash-free text, shows the message
        ' and holds focus. For example, "123-4567" stays as "1234567".
        If Len(campo.Text) < 8 Then
            Call Provider_Erro(frm_Principal.ErrorProvider, campo, mensagem)
            e.Cancel = True
            Exit Sub
        End If
        ' A dash goes after the fourth character and the rest follows: "12345678" becomes
        ' "1234-5678", and a nine-character "912345678" becomes "9123-45678".
        campo.Text = Mid(campo.Text, 1, 4) & "-" & Mid(campo.Text, 5)
        Call Provider_Erro(frm_Principal.ErrorProvider, campo, "")
    End Sub

    ''' <summary>
    ''' The producer's state registration is checked against the state of the client's city, as
    ''' txt_IE is; it is required while the field is enabled (rural producers).
    ''' </summary>
    Private Sub txt_IEProdutor_Rural_Validating(sender As Object, e As CancelEventArgs) Handles txt_IEProdutor_Rural.Validating
        Try
            ' An empty registration shows the required message but does not cancel, so focus can
            ' still leave the field.
            If Trim(txt_IEProdutor_Rural.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_IEProdutor_Rural, "Inscrição Estadual de Produtor Rural é Obrigatória.")
                Exit Sub
            End If
            ' Without a city label there is no state to check against, so the check stops with a
            ' message.
            If Me.lbl_Cidade.Text = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_IEProdutor_Rural, "Cidade não informada impossível válidar Inscrição Estadual.")
                Exit Sub
            End If

            ' The label holds "city/state", so str(1) is the state part. A label with no slash has
            ' no second element; str(1) then throws, and the Catch reports it.
            Dim str() As String = Split(Me.lbl_Cidade.Text, "/")
            ' CheckIE returns an empty string when the registration is accepted for that state,
            ' and a message otherwise.
            Dim erro As String = CheckIE(txt_IEProdutor_Rural.Text, Trim(str(1)))
            If erro <> "" Then
                ' On a failed check, the message and the typed value are shown together on the
                ' field. The text is kept and focus is not held.
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_IEProdutor_Rural, erro & " - " & txt_IEProdutor_Rural.Text)
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_IEProdutor_Rural, "")
                ' Only a registration that passes is rewritten in its state's mask. Mascara_IE
                ' takes the state first, in the opposite order to CheckIE.
                txt_IEProdutor_Rural.Text = Mascara_IE(Trim(str(1)), txt_IEProdutor_Rural.Text)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The billing CEP fills the billing address as the main CEP fills the main one. The billing
    ''' address is optional, so an empty CEP is no error; the main address's foreign flag is kept.
    ''' </summary>
    Private Sub txt_CEP_Cobranca_Validating(sender As Object, e As CancelEventArgs) Handles txt_CEP_Cobranca.Validating
        Try
            ' Dashes and spaces are removed before testing, so a field holding only "-" counts as
            ' empty and clears the indicator.
            If Trim(Replace(txt_CEP_Cobranca.Text, "-", "")) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_CEP_Cobranca, "")
            ElseIf txt_CEP_Cobranca.Text <> txt_DescCampo Then
                ' Eight characters are needed once dashes are removed: "12345-678" passes,
                ' "1234-567" shows the invalid message. Spaces are not trimmed in this count.
                If Len(Replace(txt_CEP_Cobranca.Text, "-", "")) = 8 Then
                    ' CEP_Cobranca keeps the text as typed, dash included.
                    CEP_Cobranca = txt_CEP_Cobranca.Text
                    ' A fresh local flag goes into Get_CEP, so whatever the call sets there never
                    ' reaches the form's X_ESTRANGEIRA, which belongs to the main address.
                    Dim estrangeira As Boolean = False
                    Call FuncoesClientesInscricoesProdutor.Get_CEP(txt_CEP_Cobranca, txt_Cidade_Cobranca, lbl_Cidade_Cobranca, txt_Bairro_Cobranca, txt_Endereco_Cobranca, Ds_UF_Cobranca, estrangeira, False)
                Else
                    ' A wrong length only shows the message; focus is not held.
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_CEP_Cobranca, "Número do CEP Informado é Inválido.")
                End If
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>The billing address takes the client's address (lkb_EnderecoCobranca), while editing.</summary>
    Private Sub lkb_EnderecoCobranca_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkb_EnderecoCobranca.LinkClicked
        Try
            ' The copy runs only while btn_Salvar is enabled; otherwise the click changes nothing.
            If Not btn_Salvar.Enabled Then Exit Sub
            ' Setting Text in code raises no Validating event, so the copied values are taken as
            ' they are and no CEP or city lookup runs for them.
            txt_CEP_Cobranca.Text = txt_CEP.Text
            txt_Cidade_Cobranca.Text = txt_Cidade.Text
            ' The label is copied as is, so the billing city label keeps the "city/state" text of
            ' the main one.
            lbl_Cidade_Cobranca.Text = lbl_Cidade.Text
            txt_Endereco_Cobranca.Text = txt_Endereco.Text
            txt_Numero_Cobranca.Text = txt_Numero.Text
            txt_Letra_Cobranca.Text = txt_Letra.Text
            txt_CxPostal_Cobranca.Text = txt_CxPostal.Text
            txt_Complemento_Cobranca.Text = txt_Complemento.Text
            txt_Bairro_Cobranca.Text = txt_Bairro.Text
            ' The stored CEP and state follow the copy, so they stay in step with the billing
            ' fields just filled.
            CEP_Cobranca = CEP
            Ds_UF_Cobranca = Ds_UF
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Busca de CEP"

    ''' <summary>
    ''' The CEP search needs the client's city (with its state) and at least three letters of the
    ''' street, which is what the CEP service searches by; and the screen must be in editing.
    ''' </summary>
    Private Sub ValidarBotaoBuscarCep()
        ' AndAlso stops at the first false test. For example, with lbl_Cidade "LONDRINA/PR", a
        ' numeric city code and the street "RUA", all four hold and the button is enabled; the
        ' street "AV" has only two characters and disables it.
        btnBuscarCep.Enabled = btn_Salvar.Enabled AndAlso
                               IsNumeric(txt_Cidade.Text) AndAlso
                               Split(lbl_Cidade.Text, "/").Length > 1 AndAlso
                               Trim(txt_Endereco.Text).Length >= 3
    End Sub

    ''' <summary>Searches the CEPs of the street in the client's city; the chosen one fills the address (Endereco).</summary>
    Private Sub btnBuscarCep_Click(sender As Object, e As EventArgs) Handles btnBuscarCep.Click
        Try
            ' The label splits into city at index 0 and state at index 1. The button is enabled
            ' only when a second part exists, so index 1 is present when the click arrives through
            ' it.
            Dim cidadeUf() As String = Split(lbl_Cidade.Text, "/")
            ' The search form receives the state first, then the city, then the trimmed street.
            Dim buscarCep As New frmBuscarCep(Trim(cidadeUf(1)), Trim(cidadeUf(0)), Trim(txt_Endereco.Text))
            buscarCep.FormOrigem = Me
            buscarCep.ShowDialog()
            ' Dispose follows ShowDialog for the same reason as in the other modal searches here.
            buscarCep.Dispose()
            ' A chosen address may change the street and city fields, so the button rule is
            ' checked again after the dialog closes.
            ValidarBotaoBuscarCep()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Barra de Menu"

    Private Sub btnInscriçõesDeProdutorUnidadesProdutivas_Click(sender As Object, e As EventArgs) Handles btnInscriçõesDeProdutorUnidadesProdutivas.Click
        Try
            ' The window opens only when a saved record is loaded, which is when lbl_Cod holds a
            ' number.
            If IsNumeric(lbl_Cod.Text) Then
                Dim inscricoes As New frmClientesInscricoesProdutor(lbl_Cod.Text)
                inscricoes.ShowDialog()
                inscricoes.Dispose()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Importar_Doc_Click(sender As Object, e As EventArgs) Handles btn_Importar_Doc.Click
        If IsNumeric(lbl_Cod.Text) Then
            ' frm_Chamou is set to this form's name before the import window opens, and only when
            ' a record is loaded.
            frm_Chamou = Me.Name
            Call Centra_Pesquisa_Sem_Maximizar(frm_Importar_Arquivos)
        End If
    End Sub

    ''' <summary>The ledger accounts of the client (by its CNPJ/CPF).</summary>
    Private Sub btn_Contas_Click(sender As Object, e As EventArgs) Handles btn_Contas.Click
        Try
            ' Both shared form-name variables are set before the accounts search opens.
            frm_Nome = Me.Name
            frm_Chamou = Me.Name
            Call Centra_Pesquisa(frm_PesqContas_Contabeis_Entidades, "")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>Creates the client's ledger account, when it has none yet.</summary>
    Private Sub mnu_Vincular_Conta_Ctb_Click(sender As Object, e As EventArgs) Handles mnu_Vincular_Conta_Ctb.Click
        Try
            ' Without a loaded record nothing is created. The account is built from the CNPJ and
            ' name as they appear on screen, not as they are stored.
            If Not IsNumeric(lbl_Cod.Text) Then Exit Sub
            Funcoes.Gera_Conta_CTB_Clientes(txt_NrCNPJ.Text, txt_Entidade.Text)
            ' The confirmation appears only when Gera_Conta_CTB_Clientes returns without throwing.
            MsgBox("Conta Contábil vinculada ao cliente.", MsgBoxStyle.Information, My.Application.Info.Title)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>Creates the ledger account of every active client that has none.</summary>
    Private Sub btn_Gerar_Contas_Clientes_Click(sender As Object, e As EventArgs) Handles btn_Gerar_Contas_Clientes.Click
        Try
            ' DefaultButton2 makes No the default answer, so pressing Enter on the question does
            ' not start the batch.
            If MsgBox("Gerar Contas Contábeis de TODOS os clientes?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
            frm_Principal.st_Status.Text = "Aguarde... Gerando Contas Contábeis."
            Application.DoEvents()
            ' Only active clients with a CNPJ or CPF are read, in one query, before any account is
            ' created.
            Dim clientes = RepositorioBaseEmpresarial.ObterInstancia.Consultar("SELECT NR_CPFCNPJ, DS_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE X_CLIENTE = 1 AND X_ATIVO = 1 AND NR_CPFCNPJ IS NOT NULL")
            ' One call is made per client. An exception stops the loop and goes to the Catch, and
            ' accounts created before it stay created.
            For Each cliente As DataRow In clientes.Rows
                Funcoes.Gera_Conta_CTB_Clientes(CStr(cliente("NR_CPFCNPJ")), CStr(cliente("DS_ENTIDADE")))
            Next
            frm_Principal.st_Status.Text = "Pronto."
            MsgBox("Contas Contábeis geradas.", MsgBoxStyle.Information, My.Application.Info.Title)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>Rewrites every client's state registration in its state's mask (TBL_ENTIDADES.NR_IE).</summary>
    Private Sub btn_Mascara_IE_Click(sender As Object, e As EventArgs) Handles btn_Mascara_IE.Click
        Try
            If MsgBox("Formatar as Máscaras das Inscrições Estaduais de todos os clientes?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
            frm_Principal.st_Status.Text = "Aguarde... Formatando Inscrições Estaduais."
            Application.DoEvents()
            Dim repositorio = RepositorioBaseEmpresarial.ObterInstancia
            ' The inner join leaves out clients whose city has no match, and rows holding ISENTO
            ' or NULL are skipped by the filter.
            Dim clientes = repositorio.Consultar("SELECT E.CD_ENTIDADE, E.NR_IE, C.DS_UF FROM DBO.TBL_ENTIDADES E INNER JOIN DBO.SEL_ENDERECO_CIDADES C ON C.CD_CIDADE = E.CD_CIDADE WHERE E.NR_IE IS NOT NULL AND E.NR_IE <> 'ISENTO'")
            For Each cliente As DataRow In clientes.Rows
                Dim ie As String = CStr(cliente("NR_IE"))
                Dim uf As String = CStr(cliente("DS_UF"))
                ' Only registrations that CheckIE accepts for the city's state are rewritten; the
                ' others keep their stored text.
                If CheckIE(ie, uf) = "" Then
                    ' The masked value and the key go in as the @p0 and @p1 parameters, one UPDATE
                    ' per client.
                    repositorio.Executar("UPDATE DBO.TBL_ENTIDADES SET NR_IE = @p0 WHERE CD_ENTIDADE = @p1", Mascara_IE(uf, ie), cliente("CD_ENTIDADE"))
                End If
            Next
            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>Opens the SINTEGRA page of the client's state, as the carrier screen does.</summary>
    Private Sub btn_Validar_Click(sender As Object, e As EventArgs) Handles btn_Validar.Click
        Try
            ' An earlier SINTEGRA window that is still alive is closed first, so only one is open
            ' at a time.
            If frm_PesqInscricoes.IsDisposed = False Then frm_PesqInscricoes.Close()
            ' A new window and a new browser are made on each click and kept in the shared fields
            ' frm_PesqInscricoes and web.
            frm_PesqInscricoes = New Form
            web = New WebBrowser

            ' The state is taken from the text after the slash in the city label. "LONDRINA/PR"
            ' gives "PR"; a label with no slash gives "", which EnderecoSintegra sends to its
            ' default page.
            Dim uf As String = If(Split(lbl_Cidade.Text, "/").Length > 1, Trim(Split(lbl_Cidade.Text, "/")(1)), "")
            web.Navigate(EnderecoSintegra(uf))
            web.Dock = DockStyle.Fill
            ' The handler disposes the window once it has closed.
            AddHandler frm_PesqInscricoes.FormClosed, AddressOf frm_PesqInscricoes_Closed
            ' The window opens as an MDI child of the main form, at a fixed 500 by 350 size.
            frm_PesqInscricoes.MdiParent = frm_Principal
            frm_PesqInscricoes.Size = New Size(500, 350)
            frm_PesqInscricoes.WindowState = FormWindowState.Normal
            ' The title shows the state only when one was found.
            frm_PesqInscricoes.Text = If(uf <> "", "SINTEGRA - " & uf, "SINTEGRA")
            frm_PesqInscricoes.Controls.Add(web)
            frm_PesqInscricoes.Show()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Function EnderecoSintegra(uf As String) As String
        ' Eight states have their own page; any other value, including an empty one, gets the
        ' national page.
        Select Case uf
            Case "PR" : Return "http://www.sintegra.fazenda.pr.gov.br/sintegra/"
            Case "RS" : Return "http://www.sefaz.rs.gov.br/asp/SEF_root/inf/sintegra_entrada.asp"
            Case "SC" : Return "http://sistemas.sef.sc.gov.br/sintegra"
            Case "SP" : Return "http://pfeserv1.fazenda.sp.gov.br/sintegrapfe/sintegra.html"
            Case "MT" : Return "http://www.sefaz.mt.gov.br/sid/consulta/infocadastral/consultar/publica"
            Case "MS" : Return "http://www.sintegra.ms.gov.br/sintegra.asp?estado=ms"
            Case "GO" : Return "http://www.sefaz.go.gov.br/sintegra/sintegra.asp"
            Case "MG" : Return "http://www.sintegra.fazenda.mg.gov.br/"
            Case Else : Return "http://www.sintegra.gov.br/"
        End Select
    End Function

    Private Sub frm_PesqInscricoes_Closed(sender As Object, e As FormClosedEventArgs)
        Try
            ' Disposing after the close also releases the browser control that was added to the
            ' window.
            frm_PesqInscricoes.Dispose()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>The client's credit limit for stock movements (TBL_ENTIDADES.VL_LIMITE_CREDITO_MOVIMENTACAO).</summary>
    Private Sub btn_LimitesCreditoMovimentacao_Click(sender As Object, e As EventArgs) Handles btn_LimitesCreditoMovimentacao.Click
        Try
            ' A loaded record is required, since its code keys both the read and the update.
            If Not IsNumeric(lbl_Cod.Text) Then Exit Sub
            Dim repositorio = RepositorioBaseEmpresarial.ObterInstancia
            ' COALESCE turns a NULL limit into 0, so the query always gives a Decimal to prefill
            ' the prompt.
            Dim atual = repositorio.BuscarPorQuery(Of Decimal)("SELECT COALESCE(VL_LIMITE_CREDITO_MOVIMENTACAO, 0) FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = @p0", CInt(lbl_Cod.Text))
            ' The prompt starts with the current limit in "Standard" format. InputBox returns ""
            ' both on Cancel and when the box is emptied, and both end here.
            Dim informado As String = InputBox("Limite de Crédito para Movimentação de " & txt_Entidade.Text & ":", "Limites Crédito Movimentação", Format(atual, "Standard"))
            If informado = "" Then Exit Sub
            ' Text that is not numeric, such as "abc", gets a message and nothing is saved.
            If Not IsNumeric(informado) Then
                MsgBox("Valor Informado é Inválido.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                Exit Sub
            End If
            ' The new limit is saved together with the current user's code and the database's own
            ' timestamp. No confirmation is shown, and the screen is not reloaded.
            repositorio.Executar("UPDATE DBO.TBL_ENTIDADES SET VL_LIMITE_CREDITO_MOVIMENTACAO = @p0, CD_USUARIOAT = @p1, DT_ATUALIZACAO = LOCALTIMESTAMP(3) WHERE CD_ENTIDADE = @p2", CDec(informado), Codigo_Usuario, CInt(lbl_Cod.Text))
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
