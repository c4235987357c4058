' Handles the field-level events of the grain transfer form between producers: each input box gets
' focus hints, keystroke filtering, a lookup or format check when validated, and a search
' shortcut. Product, exit producer, entry producer and harvest codes are checked against the
' database, through ADO queries or repositories, and the matching description goes into the label
' beside the box. A failed check marks the box through the main form's ErrorProvider and, for most
' lookups, keeps focus there. Changes to the product or exit producer are followed by
' MontarInformacoesProdutorSaida, so the dependent display is rebuilt. GerarNota saves a note
' header first and then an item that carries the returned note number.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Mivorio.Empresarial.Entities.Cereais
Imports Mivorio.Empresarial.Repositorio
Imports Mivorio.Empresarial.Entities.Materiais
Imports Mivorio.Empresarial.Entities.Entidades
Imports Mivorio.Empresarial.Repositorio.Faturamentos.OutrasNotas
Imports Mivorio.Empresarial.Repositorio.Cadastros
Imports Mivorio.Empresarial.Repositorio.Materiais
Imports Mivorio.Empresarial.Entities.Faturamento.OutrasNotas
Imports Mivorio.Empresarial.Entities.Contabilidade
Imports Mivorio.Empresarial.Entities

Partial Public Class frm_Cereais_Transferencia_Produtor
    Inherits System.Windows.Forms.Form

#Region " Produto "
    ''' <summary>
    ''' Validates the product code. A non-numeric entry is wiped and accepted with no error, while a
    ''' numeric code that finds no material keeps focus in the box. Past the skip check, every path
    ''' ends in MontarInformacoesProdutorSaida, so the dependent display follows the current
    ''' product.
    ''' </summary>
    Private Sub txt_Produto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Produto.Validating

        Try

            ' When the box holds Variaveis.txt_DescCampo, validation is skipped entirely and
            ' nothing is refreshed.
            If txt_Produto.Text = Variaveis.txt_DescCampo Then Exit Sub

            ' IsNumeric is False for empty text too, so clearing the box takes this path and
            ' removes any error marker.
            If Not IsNumeric(txt_Produto.Text) Then
                txt_Produto.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "")
                MontarInformacoesProdutorSaida()
                Exit Sub
            End If

            ' The lookup result is stored in the _material field, so a miss leaves it Nothing
            ' rather than holding the previous product.
            _material = RetornaValorMaterial(txt_Produto.Text)

            ' The label is cleared first so a code that finds nothing never shows the old
            ' description.
            lbl_Produto.Text = ""

            If _material Is Nothing Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Nenhum Produto com este C" & Chr(243) & "digo.")
                ' Cancelling the Validating event keeps focus in the box.
                e.Cancel = True
            Else
                lbl_Produto.Text = _material.Descricao
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "")
            End If

            MontarInformacoesProdutorSaida()

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' No return type is declared, so the material comes back as Object and is assigned late-bound.
    ''' CType to Long throws for non-numeric text, which is why the validator checks IsNumeric
    ''' first; GerarNota calls this directly with txt_Produto.Text.
    ''' </summary>
    Private Function RetornaValorMaterial(codigoProduto As String)

        Return _repositorioMaterial.BuscarMaterial(CType(codigoProduto, Long))

    End Function

    ''' <summary>
    ''' Stores this form's name with the "_Transferencia" suffix in Variaveis.frm_Nome, opens the
    ''' material search through Centra_Pesquisa, then rebuilds the producer display after the search
    ''' returns. txt_Produto_KeyDown also calls this.
    ''' </summary>
    Private Sub Btn_Produto_CLick(sender As Object, e As System.EventArgs) Handles Btn_Produto.Click

        Try

            Variaveis.frm_Nome = Me.Name & "_Transferencia"

            Call Centra_Pesquisa(frm_PesqMateriais, "frm_Cereais_Transferencia_Produtor")

            MontarInformacoesProdutorSaida()

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub
#End Region


#Region " Produtor Saída "

    Private Sub txt_Produtor_Saida_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Produtor_Saida.GotFocus

        ' ComFocus shows the hint text for the box, and SemFocus is called when focus leaves;
        ' every box in this form uses this pair.
        Call ComFocus(txt_Produtor_Saida, "Informe o Produtor de Sa" & Chr(237) & "da.", 0)

    End Sub

    Private Sub txt_Produtor_Saida_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Produtor_Saida.KeyPress

        ' The key code passes through Numeros and the returned code replaces the typed character,
        ' so Numeros decides what reaches the box; the entry producer, weight, date and harvest
        ' boxes use the same filter.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_Produtor_Saida_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Produtor_Saida.LostFocus

        Call SemFocus(txt_Produtor_Saida, 1)

    End Sub

    ''' <summary>
    ''' Looks up the exit producer in TBL_ENTIDADES, accepting only rows with X_PRODUTOR_RURAL = 1,
    ''' so an existing entity that is not flagged as a rural producer is reported as not found.
    ''' Non-numeric text clears the label and the stored description without an error.
    ''' </summary>
    Private Sub txt_Produtor_Saida_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Produtor_Saida.Validating

        Dim Tabela As String

        Dim Consulta As ADODB.Recordset

        Try

            If txt_Produtor_Saida.Text = Variaveis.txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Produtor_Saida.Text) Then

                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Produtor de Sa" & Chr(237) & "da."

                ' DoEvents lets the status bar repaint before the query blocks the UI thread.
                System.Windows.Forms.Application.DoEvents()

                Consulta = New ADODB.Recordset

                Consulta.ActiveConnection = CnBanco

                ' With a client-side cursor ADO fetches the rows, so RecordCount is a real count,
                ' which the zero check below relies on; server-side cursors can report -1.
                Consulta.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                '> Selecionando Entidade:
                Tabela = "SELECT CD_ENTIDADE, " + _
                         "DS_ENTIDADE, " + _
                         "X_PRODUTOR_RURAL " + _
                         "FROM DBO.TBL_ENTIDADES " + _
                         "WHERE CD_ENTIDADE = " & CLng(txt_Produtor_Saida.Text) & _
                         " AND X_PRODUTOR_RURAL = 1"

                ' CLng turns the text into a Long before it is joined into the SQL, so only a
                ' number reaches the WHERE clause; text that passes IsNumeric but overflows Long,
                ' such as a 20-digit code, throws and ends in Trata_Erros.
                Consulta.Open(Tabela, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                Tabela = ""

                If Consulta.RecordCount = 0 Then

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produtor_Saida, "Nenhum Produtor Rural com este C" & Chr(243) & "digo.")
                    lbl_Produtor_Saida.Text = ""
                    e.Cancel = True

                Else

                    lbl_Produtor_Saida.Text = Consulta.Fields("DS_ENTIDADE").Value

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produtor_Saida, "")

                End If

                ' The productive unit box is cleared on every numeric lookup, whether or not the
                ' producer was found.
                txtUnidadeProdutivaSaida.Text = ""

                ' The stored description is updated before MontarInformacoesProdutorSaida runs;
                ' after a miss it becomes empty because the label was cleared above.
                Me._descricaoProdutorSaida = lbl_Produtor_Saida.Text

                MontarInformacoesProdutorSaida()

                Consulta.Close()

                Consulta = Nothing

            Else
                ' Clearing the box to non-numeric text also empties the description and rebuilds
                ' the display.
                lbl_Produtor_Saida.Text = ""
                _descricaoProdutorSaida = ""

                MontarInformacoesProdutorSaida()

                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produtor_Saida, "")

            End If

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)

        End Try


    End Sub

    ''' <summary>
    ''' Opens the rural producer search modally, then loads the name for Variaveis.Codigo_Pesquisado
    ''' into the label and field. The name lookup, display rebuild and unit clearing run even when
    ''' the code is 0; only clearing the error marker is skipped then.
    ''' </summary>
    Private Sub Btn_Produtor_Saida_CLick(sender As Object, e As EventArgs) Handles Btn_Produtor_Saida.Click

        Try

            GerarFormularioPesquisaProdutorRural()

            BuscarNomeProdutorSaida(CInt(Variaveis.Codigo_Pesquisado))

            MontarInformacoesProdutorSaida()

            txtUnidadeProdutivaSaida.Text = ""

            If Variaveis.Codigo_Pesquisado = 0 Then Exit Sub

            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produtor_Saida, "")

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Passes the code as text to BuscaNomePesquisaSecundaria, together with the table, label, text
    ''' box, description column DS_ENTIDADE and key column CD_ENTIDADE. It then copies whatever the
    ''' label shows into _descricaoProdutorSaida, so the stored description matches the label.
    ''' </summary>
    Private Sub BuscarNomeProdutorSaida(codigo As Integer)

        Dim conteudoProcurado As String = CStr(codigo)

        Dim tabelaPesquisa As String = "TBL_ENTIDADES"

        BuscaNomePesquisaSecundaria(conteudoProcurado, tabelaPesquisa, Me.lbl_Produtor_Saida, Me.txt_Produtor_Saida, "DS_ENTIDADE", "CD_ENTIDADE", "", True)

        Me._descricaoProdutorSaida = Me.lbl_Produtor_Saida.Text

    End Sub
#End Region

#Region " Produtor Entrada "

    ''' <summary>
    ''' Builds the rural producer search definition and shows it as a modal dialog. Control returns
    ''' only after the dialog closes, and the dialog is disposed straight away.
    ''' </summary>
    Private Sub GerarFormularioPesquisaProdutorRural()

        Dim parametros As New ParametrosPesquisa()

        parametros.tituloFormulario = "Pesquisa Operação"
        ' The six grid columns map, in order, to the six columns selected in sqlPesquisa below;
        ' only the Entidade column passes True as the third and sixth arguments.
        parametros.AdicionarColunaGrid("Cod.", "TBL_ENTIDADES.CD_ENTIDADE", False, 160, True, False, DataGridViewContentAlignment.NotSet)
        parametros.AdicionarColunaGrid("Entidade", "TBL_ENTIDADES.DS_ENTIDADE", True, 160, True, True, DataGridViewContentAlignment.NotSet)
        parametros.AdicionarColunaGrid("Cidade", "TBL_ENDERECO_CIDADES.DS_CIDADE", False, 160, True, False, DataGridViewContentAlignment.NotSet)
        parametros.AdicionarColunaGrid("Estado", "TBL_ENDERECO_ESTADOS.DS_ESTADO", False, 160, True, False, DataGridViewContentAlignment.NotSet)
        parametros.AdicionarColunaGrid("CNPJ/CPF", "TBL_ENTIDADES.NR_CPFCNPJ_SEM_FORMATO", False, 160, True, False, DataGridViewContentAlignment.NotSet)
        parametros.AdicionarColunaGrid("Inscrição", "TBL_ENTIDADES.NR_IE", False, 160, True, False, DataGridViewContentAlignment.NotSet)

        parametros.tabelaPesquisa = "TBL_ENTIDADES"

        parametros.sqlPesquisa =
            "SELECT TBL_ENTIDADES.CD_ENTIDADE, " &
                   "TBL_ENTIDADES.DS_ENTIDADE, " &
                   "TBL_ENDERECO_CIDADES.DS_CIDADE, " &
                   "TBL_ENDERECO_ESTADOS.DS_ESTADO, " &
                   "TBL_ENTIDADES.NR_CPFCNPJ_SEM_FORMATO, " &
                   "TBL_ENTIDADES.NR_IE " &
              "FROM TBL_ENTIDADES " &
              "JOIN TBL_ENDERECO_CIDADES " &
                "ON TBL_ENTIDADES.CD_CIDADE = TBL_ENDERECO_CIDADES.CD_CIDADE " &
              "JOIN TBL_ENDERECO_ESTADOS " &
                "ON TBL_ENDERECO_ESTADOS.CD_ESTADO = TBL_ENDERECO_CIDADES.CD_ESTADO "

        ' The filter restricts results to X_PRODUTOR_RURAL=1, the same rule the typed-code
        ' validators apply.
        parametros.filtroSqlPesquisa =
            "X_PRODUTOR_RURAL=1"

        Dim formularioPesquisa As New frmPesquisaPadraoPraticagem(parametros)

        formularioPesquisa.ShowDialog()
        formularioPesquisa.Dispose()

    End Sub


    Private Sub txt_Produtor_Entrada_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Produtor_Entrada.GotFocus
        Call ComFocus(txt_Produtor_Entrada, "Informe o Produtor de Entrada.", 0)
    End Sub

    Private Sub txt_Produtor_Entrada_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Produtor_Entrada.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Produtor_Entrada_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Produtor_Entrada.LostFocus
        Call SemFocus(txt_Produtor_Entrada, 1)
    End Sub

    ''' <summary>
    ''' Performs the same rural producer lookup as the exit side, but affects only
    ''' lbl_Produtor_Entrada and txtUnidadeProdutivaEntrada. It stores no description and does not
    ''' call MontarInformacoesProdutorSaida. When no row is found, the label keeps whatever it
    ''' showed before.
    ''' </summary>
    Private Sub txt_Produtor_Entrada_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Produtor_Entrada.Validating

        Dim Tabela As String

        Dim Consulta As ADODB.Recordset

        Try

            If txt_Produtor_Entrada.Text = Variaveis.txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Produtor_Entrada.Text) Then

                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Produtor de Entrada."

                System.Windows.Forms.Application.DoEvents()

                Consulta = New ADODB.Recordset

                Consulta.ActiveConnection = CnBanco

                Consulta.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                '> Selecionando Entidade:
                Tabela = "SELECT CD_ENTIDADE, " + _
                         "DS_ENTIDADE, " + _
                         "X_PRODUTOR_RURAL " + _
                         "FROM DBO.TBL_ENTIDADES " + _
                         "WHERE CD_ENTIDADE = " & CLng(txt_Produtor_Entrada.Text) & _
                         " AND X_PRODUTOR_RURAL = 1"

                Consulta.Open(Tabela, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                Tabela = ""

                If Consulta.RecordCount = 0 Then

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produtor_Entrada, "Nenhum Produtor Rural com este C" & Chr(243) & "digo.")

                    e.Cancel = True

                Else

                    lbl_Produtor_Entrada.Text = Consulta.Fields("DS_ENTIDADE").Value

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produtor_Entrada, "")

                End If

                txtUnidadeProdutivaEntrada.Text = ""
                Consulta.Close()

                Consulta = Nothing

            Else

                lbl_Produtor_Entrada.Text = ""

                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produtor_Entrada, "")

            End If

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the entity search, not the rural producer search the exit side uses, after tagging
    ''' Variaveis.frm_Nome with the "_Produtor_Entrada" suffix; the productive unit box is cleared
    ''' once the search returns.
    ''' </summary>
    Private Sub Btn_Produtor_Entrada_CLick(sender As Object, e As EventArgs) Handles Btn_Produtor_Entrada.Click

        Try

            Variaveis.frm_Nome = Me.Name & "_Produtor_Entrada"

            Call Centra_Pesquisa(frm_PesqEntidades, "frm_Cereais_Transferencia_Produtor")

            txtUnidadeProdutivaEntrada.Text = ""

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub
#End Region

#Region " Peso "
    Private Sub txt_Nr_Peso_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Nr_Peso.GotFocus

        Call ComFocus(txt_Nr_Peso, "Informe o Peso da Transferencia.", 0)

    End Sub

    Private Sub txt_Nr_Peso_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Nr_Peso.KeyPress

        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_Nr_Peso_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Nr_Peso.LostFocus

        Call SemFocus(txt_Nr_Peso, 1)

    End Sub

    ''' <summary>
    ''' Runs the weight checks in order. An empty box gets the required message and exits without
    ''' cancelling, so focus can still leave. Otherwise this box's error is cleared when
    ''' Verifica_ErrorProvider returns True, and set again if the text is not numeric; for example,
    ''' "150" ends with no error and "12a" ends with the error set.
    ''' </summary>
    Private Sub txt_Nr_Peso_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Nr_Peso.Validating

        Try

            'Se for vazio, erro:
            If txt_Nr_Peso.Text = "" Then

                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Nr_Peso, "Peso é Obrigatório.")

                Exit Sub

            End If

            'Se existe erro no ErrorProvider (= True), e se o campo não é vazio, tira o erro:
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) And txt_Nr_Peso.Text <> "" Then

                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Nr_Peso, "")

            End If

            '> Validando erro quando o peso não tenha numeros:
            If Not IsNumeric(txt_Nr_Peso.Text) Then
                'Atualiza ErrorProvider:
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Nr_Peso, "Peso é Obrigatório.")
            End If

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub
#End Region

#Region " Alíquota e Valor do Desconto "

    Private Sub txt_Al_Desconto_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Al_Desconto.GotFocus

        Call ComFocus(txt_Al_Desconto, "Informe a Al" & Chr(237) & "quota do Desconto.", 0)

    End Sub

    Private Sub txt_Al_Desconto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Al_Desconto.KeyPress

        ' Uses NumerosD instead of Numeros, so this box and the discount value box accept a
        ' different set of characters from the code boxes.
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))

    End Sub

    ''' <summary>
    ''' Recalculates the rate-based discount before SemFocus, every time the box loses focus, even
    ''' if its text did not change.
    ''' </summary>
    Private Sub txt_Al_Desconto_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Al_Desconto.LostFocus

        Try
            Call CalcularDescontoAliquota()

            Call SemFocus(txt_Al_Desconto, 1)

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub txt_Vl_Desconto_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Vl_Desconto.GotFocus

        Call ComFocus(txt_Vl_Desconto, "Informe o Valor de Desconto.", 0)

    End Sub

    Private Sub txt_Vl_Desconto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Vl_Desconto.KeyPress

        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))

    End Sub

    ''' <summary>
    ''' Runs CalcularDescontoValor on leaving the value box, before SemFocus. This handler has no
    ''' Try block, so an error in the calculation does not pass through Trata_Erros.
    ''' </summary>
    Private Sub txt_Vl_Desconto_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Vl_Desconto.LostFocus

        Call CalcularDescontoValor()

        Call SemFocus(txt_Vl_Desconto, 1)

    End Sub
#End Region

#Region " Observação "
    Private Sub txt_Observacoes_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Observacoes.GotFocus

        ' The observations box only gets the focus hint pair, with no key filter or validation.
        Call ComFocus(txt_Observacoes, "Informe as Observações.", 0)

    End Sub

    Private Sub txt_Observacoes_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Observacoes.LostFocus

        Call SemFocus(txt_Observacoes, 1)

    End Sub
#End Region

#Region " Chamando Pesquisa "
    ''' <summary>
    ''' Pressing the key stored in Variaveis.Cd_Campo_Pesq calls the button's click handler
    ''' directly, passing the KeyEventArgs as its EventArgs; other keys do nothing here.
    ''' </summary>
    Private Sub txt_Empresa_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Empresa.KeyDown

        Try

            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then btn_Empresa_Click(sender, e)

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub txt_Filial_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Filial.KeyDown

        Try

            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then btn_Filial_Click(sender, e)

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub txt_Operacao_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Operacao.KeyDown

        Try

            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then btn_Operacao_Click(sender, e)

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub txt_Produto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Produto.KeyDown

        Try

            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then Btn_Produto_CLick(sender, e)

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub txt_Produtor_Saida_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Produtor_Saida.KeyDown

        Try

            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then Btn_Produtor_Saida_CLick(sender, e)

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub txt_Produtor_Entrada_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Produtor_Entrada.KeyDown

        Try

            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then Btn_Produtor_Entrada_CLick(sender, e)

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub
#End Region

#Region " Data Entrada "

    Private Sub txt_DtLancamento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_DtLancamento.KeyPress

        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    ''' <summary>
    ''' A blank date is accepted without a check. Otherwise Format_Data receives the box and its
    ''' text, and a False result keeps focus in the box.
    ''' </summary>
    Private Sub txt_DtLancamento_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_DtLancamento.Validating

        Try

            If Trim(txt_DtLancamento.Text) <> "" Then

                If Not Format_Data(txt_DtLancamento, txt_DtLancamento.Text) Then e.Cancel = True

            End If

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Handles the txt_DtLancamento events despite the DtEntrada in its name, as does the LostFocus
    ''' handler below.
    ''' </summary>
    Private Sub txt_DtEntrada_GotFocus(sender As Object, e As System.EventArgs) Handles txt_DtLancamento.GotFocus

        Call ComFocus(txt_DtLancamento, "Data de Lançamento.", 0)

    End Sub

    Private Sub txt_DtEntrada_LostFocus(sender As Object, e As System.EventArgs) Handles txt_DtLancamento.LostFocus

        Call SemFocus(txt_DtLancamento, 1)

    End Sub
#End Region

#Region " Safra "
    Private Sub txt_Safra_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Safra.GotFocus

        ' Unlike the other boxes, this one passes 1 as the third argument to ComFocus.
        Call ComFocus(txt_Safra, "Código da Safra.", 1)

    End Sub

    Private Sub txt_Safra_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Safra.LostFocus

        Call SemFocus(txt_Safra, 1)

    End Sub

    Private Sub txt_Safra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Safra.KeyPress

        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub


    Private Sub txt_Safra_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Safra.KeyDown

        Try

            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then btn_Safra_Click(sender, e)

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Looks up the harvest description in TBL_CEREAIS_SAFRAS by CD_SAFRA, without a status
    ''' message. On a miss, focus stays in the box but lbl_Safra keeps its old text; non-numeric
    ''' text clears both the label and the error.
    ''' </summary>
    Private Sub txt_Safra_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Safra.Validating

        Dim Tabela As String

        Dim Consulta As ADODB.Recordset

        Try

            If txt_Safra.Text = Variaveis.txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Safra.Text) Then

                Consulta = New ADODB.Recordset

                Consulta.ActiveConnection = CnBanco

                Consulta.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                '> Selecionando Tabela:
                Tabela = "SELECT DS_SAFRA " & _
                         "FROM DBO.TBL_CEREAIS_SAFRAS" & _
                         " WHERE CD_SAFRA = " & CLng(txt_Safra.Text)

                Consulta.Open(Tabela, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                Tabela = ""

                If Consulta.RecordCount = 0 Then

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "Nenhum Registro com este C" & Chr(243) & "digo")

                    e.Cancel = True

                Else

                    lbl_Safra.Text = Consulta.Fields("DS_SAFRA").Value

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "")

                End If

                Consulta.Close()

                Consulta = Nothing

            Else

                lbl_Safra.Text = ""

                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "")

            End If

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Passes "frm_Cereais_Safras" as the second argument to Centra_Pesquisa, while
    ''' Variaveis.frm_Nome gets the same "_Transferencia" tag the product search uses.
    ''' </summary>
    Private Sub btn_Safra_Click(sender As Object, e As EventArgs) Handles btn_Safra.Click

        Try

            Variaveis.frm_Nome = Me.Name & "_Transferencia"

            Call Centra_Pesquisa(frm_PesqCereais_Safras, "frm_Cereais_Safras")

        Catch Ex As Exception

            Call Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Creates a note for the given producer and document type and returns the note number from
    ''' GravarNota. txt_Produto must hold the numeric code of an existing material and _operacao
    ''' must be set, because the material's CodigoUnidade and the operation's CodigoCme are read
    ''' without checks.
    ''' </summary>
    Private Function GerarNota(produtor As String, codigoTipoDocumento As Integer) As Integer
        _material = RetornaValorMaterial(txt_Produto.Text)

        Dim materialUnidade As MaterialUnidade = _repositorioMaterial.ObterMaterialUnidade(_material.CodigoUnidade)

        Dim natureza As Cme = _repositorioMaterial.ObterNatureza(_operacao.CodigoCme)

        ' _material and _entidades are stored in fields before ObterOutrasNotas and
        ' ObterOutrasNotasItem are called.
        _entidades = _repositorioEntidade.ObterEntidade(produtor)

        Dim OutrasNotas As OutrasNotas = ObterOutrasNotas(produtor, codigoTipoDocumento)

        ' The header is saved first because its returned number is passed into the item below.
        Dim Nota As Integer = _repositorioOutrasNotas.GravarNota(OutrasNotas)

        ' The natureza loaded from the operation's CME is overwritten with the stock code and
        ' description for this document type, so the item carries those values and not the
        ' operation's.
        natureza.CodigoCme = _repositorioEntidade.ObterNaturezaEstoque(codigoTipoDocumento)

        natureza.Descricao = _repositorioEntidade.ObterDescricaoEstoque(codigoTipoDocumento)

        Dim OutrasNotasItens As OutrasNotasItem = ObterOutrasNotasItem(materialUnidade, natureza, Nota)

        _repositorioOutrasNotas.GravarItemNota(OutrasNotasItens)

        Return Nota

    End Function

End Class
