' Handles the field events of the contract form. Lookup buttons and search keys open search forms,
' and Validating handlers query the database for a typed code and either fill the matching
' description label or flag the field through frm_Principal.ErrorProvider. KeyPress filters pass
' each keystroke through Numeros, for code fields, or NumerosD, for value and rate fields. Rate
' and discount handlers rebuild txtTotalRCV and keep _valorTotalContrato and
' _valorAnteriorRoyaltie in step with it. Every search opener first stores this form's Name in
' frm_Nome, and most steps that change a code end in InformarSaldos.
Imports Mivorio.Empresarial
Imports Mivorio.Empresarial.Design
Imports Mivorio.Empresarial.DBO

Partial Public Class frm_Contratos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the entity search and then loads the Funrural and Senar rates, but only when the
    ''' contract type is at index 2 or 3. The production unit is cleared afterwards because
    ''' txtUnidadeProdutiva_Validating filters units by CD_ENTIDADE, so a unit kept from a previous
    ''' entity might not belong to the new one.
    ''' </summary>
    Private Sub btn_Entidade_Click(sender As Object, e As EventArgs) Handles btn_Entidade.Click
        Try
            frm_Nome = Name
            Centra_Pesquisa(frm_PesqEntidades, "frm_Clientes")
            If cmb_Tipo_Contrato.SelectedIndex = 2 OrElse cmb_Tipo_Contrato.SelectedIndex = 3 Then
                ' txt_Entidade.Text is converted implicitly to the Integer parameter, so
                ' non-numeric text throws here and the Catch below reports it.
                BuscarAliquotaFunruralSenar(txt_Entidade.Text)
            End If

            txtUnidadeProdutiva.Text = ""
            InformarSaldos()
        Catch ex As Exception
            ' Every handler in this class reports errors the same way: the exception message, a
            ' new line, and the running method's name obtained through reflection.
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#Region "Unidade Produtiva"
    ''' <summary>
    ''' Reads the two rate columns of TBL_ENTIDADES for one entity and passes them to
    ''' AtribuirValoresAliquota, Funrural first and Senar second.
    ''' </summary>
    Private Sub BuscarAliquotaFunruralSenar(codigoEntidade As Integer)
        Dim sql As String = $"SELECT AL_FUNRURAL as aliquotaFunrural, AL_SENAR as aliquotaSenar FROM TBL_ENTIDADES WHERE CD_ENTIDADE = {codigoEntidade}"

        ' The column aliases in the query are the same names read from the result on the next
        ' statement, so renaming one side without the other breaks that access.
        Dim codigoAliquotaFruralSenar = RepositorioBaseEmpresarial.ObterInstancia.BuscarPorQuery(sql.ToString)

        AtribuirValoresAliquota(codigoAliquotaFruralSenar.aliquotaFunrural,
                               codigoAliquotaFruralSenar.aliquotaSenar)

    End Sub

    ''' <summary>
    ''' This field hard-codes F5 as its search key, while the other code fields compare against
    ''' Cd_Campo_Pesq. The search runs through the button so keyboard and mouse share the entity
    ''' check in btnUnidadeProdutiva_Click.
    ''' </summary>
    Private Sub txtUnidadeProdutiva_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUnidadeProdutiva.KeyDown
        If e.KeyCode = Keys.F5 Then
            btnUnidadeProdutiva.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The production unit depends on a numeric entity. If the entity is missing, the unit is
    ''' cleared, focus moves to the entity and the handler returns before the saldos refresh. An
    ''' empty unit only clears its error and label. e.Cancel is never set, so focus can still leave
    ''' the unit box.
    ''' </summary>
    Private Sub txtUnidadeProdutiva_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtUnidadeProdutiva.Validating
        Dim codigoEntidade As Long
        ' Trimmed text must parse as a Long: for example " 12 " passes as 12, while "" or "12a"
        ' fail.
        If txt_Entidade.Text = "" OrElse Not Long.TryParse(txt_Entidade.Text.Trim(), codigoEntidade) Then
            Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Código da Entidade é Obrigatória.")
            txtUnidadeProdutiva.Text = ""
            txt_Entidade.Focus()

            Exit Sub
        ElseIf txtUnidadeProdutiva.Text = "" Then
            Provider_Erro(frm_Principal.ErrorProvider, txtUnidadeProdutiva, "")
            lblUnidadeProdutiva.Text = ""
        Else
            ' The entity code is written with the invariant culture so the filter text does not
            ' depend on the user's regional settings.
            FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(txtUnidadeProdutiva.Text, "TBL_CLIENTES_INSCRICOES_PRODUTOR", lblUnidadeProdutiva, txtUnidadeProdutiva, "DS_DESCRICAO", "CD_ID", $" CD_ENTIDADE = {codigoEntidade.ToString(Globalization.CultureInfo.InvariantCulture)}", True)
        End If

        ' Reached for both an empty and a filled unit. The entity error is cleared here because
        ' reaching this point means the entity code parsed.
        InformarSaldos()
        Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "")
    End Sub

    ''' <summary>
    ''' The search opens only when ValidarCampoEntidade accepts the entity text, and the saldos are
    ''' refreshed before the search form appears.
    ''' </summary>
    Private Sub btnUnidadeProdutiva_Click(sender As Object, e As EventArgs) Handles btnUnidadeProdutiva.Click
        If ValidarCampoEntidade(txt_Entidade.Text) Then
            InformarSaldos()
            PesquisarUnidadeProdutiva()
        End If
    End Sub
#End Region

#Region "Produto"
    ''' <summary>
    ''' Each code and value field pairs ComFocus on GotFocus, with its hint text, with SemFocus on
    ''' LostFocus.
    ''' </summary>
    Private Sub txt_Produto_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Produto.GotFocus
        ComFocus(txt_Produto, "Código do Produto.", 1)

    End Sub

    Private Sub txt_Produto_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Produto.LostFocus
        SemFocus(txt_Produto, 1)

    End Sub

    Private Sub txt_Produto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Produto.KeyDown
        Try
            ' Pressing the key held in Cd_Campo_Pesq calls the button handler directly, passing
            ' the KeyEventArgs as its EventArgs.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Produto_Click(sender, e)
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento    " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' One filter shared by five boxes: the typed character code goes through Numeros, and the code
    ''' it returns replaces the keystroke.
    ''' </summary>
    Private Sub txtSomenteNumero_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Produto.KeyPress, txtOperacaoDevolucao.KeyPress, txtOperacaoCompra.KeyPress, txtSafra.KeyPress, txtFrete.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    ''' <summary>
    ''' An empty product flags an error but does not cancel, so focus may leave. An unknown numeric
    ''' code sets e.Cancel and keeps focus. Non-numeric text clears the label and the saldos.
    ''' </summary>
    Private Sub txt_Produto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Produto.Validating
        Dim Select_Sql As String
        Dim Rst_Local As ADODB.Recordset
        Try
            If txt_Produto.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Código do Material é Obrigatório.")
                lbl_Produto.Text = ""
            Else
                ' When the text equals txt_DescCampo, the handler leaves the label, the saldos and
                ' the error untouched.
                If txt_Produto.Text = txt_DescCampo Then
                    Exit Sub
                End If

                If IsNumeric(txt_Produto.Text) Then
                    Rst_Local = New ADODB.Recordset With {
                        .ActiveConnection = CnBanco,
                        .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    }
                    ' Only rows with X_ATIVO = 1 match, so the code of an inactive product is
                    ' reported as not found.
                    Select_Sql = "SELECT DS_MATERIAL, DS_ABREVIATURA, VL_VENDA, NR_PERCENTUAL_RED_ICMS FROM DBO.SEL_MATERIAIS WHERE X_ATIVO = 1 And CD_MATERIAL = " & txt_Produto.Text
                    Rst_Local.Open(Select_Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    Select_Sql = String.Empty
                    ' RecordCount gives the real row count here because the recordset uses a
                    ' client-side cursor.
                    If Rst_Local.RecordCount = 0 Then
                        Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Nenhum Produto com este Código.")
                        e.Cancel = True
                    Else
                        lbl_Produto.Text = Rst_Local.Fields("DS_MATERIAL").Value
                        InformarSaldos()
                        Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "")
                    End If
                    InformarSaldos()
                    Rst_Local.Close()
                    Rst_Local = Nothing
                Else
                    lbl_Produto.Text = ""
                    LimparSaldos()
                    Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Código do Produto é Obrigatório.")
                End If
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' After the materials search closes, the saldos are refreshed for whatever product it left.
    ''' </summary>
    Private Sub btn_Produto_Click(sender As Object, e As System.EventArgs) Handles btn_Produto.Click
        Try
            frm_Nome = Name
            Centra_Pesquisa(frm_PesqMateriais, "frm_Materiais")
            InformarSaldos()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Forma de Pagamento"
    Private Sub txt_FrPagto_GotFocus(sender As Object, e As System.EventArgs) Handles txt_FrPagto.GotFocus
        ComFocus(txt_FrPagto, "Código da Forma de Pagamento.", 1)

    End Sub

    Private Sub txt_FrPagto_LostFocus(sender As Object, e As System.EventArgs) Handles txt_FrPagto.LostFocus
        SemFocus(txt_FrPagto, 1)

    End Sub

    Private Sub txt_FrPagto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_FrPagto.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_FrPagto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_FrPagto.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_FrPagto_Click(sender, e)
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the product, an empty or non-numeric payment code only clears its label and error,
    ''' and btnDetalhamento keeps its current state in that case.
    ''' </summary>
    Private Sub txt_FrPagto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_FrPagto.Validating
        Dim Select_Sql As String
        Dim Rst_Local As ADODB.Recordset = Nothing
        Try
            If txt_FrPagto.Text = txt_DescCampo Then
                Exit Sub
            End If

            If IsNumeric(txt_FrPagto.Text) Then
                Rst_Local = New ADODB.Recordset With {
                    .ActiveConnection = CnBanco,
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                }
                Select_Sql = "SELECT DS_FORMA_PAGAMENTO, CD_TIPO_PAGAMENTO FROM DBO.TBL_FINANCEIRO_FORMAS_PAGAMENTO WHERE CD_FORMA_PAGAMENTO = " & txt_FrPagto.Text

                Rst_Local.Open(Select_Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Select_Sql = String.Empty
                If Rst_Local.RecordCount = 0 Then
                    Provider_Erro(frm_Principal.ErrorProvider, txt_FrPagto, "Nenhum Registro com este Código")
                    e.Cancel = True
                Else
                    lbl_FrPagto.Text = Rst_Local.Fields("DS_FORMA_PAGAMENTO").Value
                    Provider_Erro(frm_Principal.ErrorProvider, txt_FrPagto, "")
                End If

                ' OrElse keeps CD_TIPO_PAGAMENTO from being read when no row came back. For
                ' example, type 0 disables btnDetalhamento and type 3 enables it.
                If Rst_Local.RecordCount = 0 OrElse Rst_Local.Fields("CD_TIPO_PAGAMENTO").Value = 0 Then
                    btnDetalhamento.Enabled = False
                Else
                    btnDetalhamento.Enabled = True
                End If

                Rst_Local.Close()
                Rst_Local = Nothing
            Else
                lbl_FrPagto.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txt_FrPagto, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Covers the exception path; after a normal close Rst_Local is already Nothing, so
            ' this check is skipped.
            If Rst_Local IsNot Nothing AndAlso Rst_Local.State <> ADODB.ObjectStateEnum.adStateClosed Then
                Rst_Local.Close()
            End If
        End Try
    End Sub

    Private Sub btn_FrPagto_Click(sender As Object, e As System.EventArgs) Handles btn_FrPagto.Click
        Try
            frm_Nome = Name
            Centra_Pesquisa(frm_PesqForma_Pagamento, "frm_Forma_Pagamento")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Carteira"
    Private Sub txt_Carteira_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Carteira.GotFocus
        ComFocus(txt_Carteira, "Código da Carteira.", 1)

    End Sub

    Private Sub txt_Carteira_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Carteira.LostFocus
        SemFocus(txt_Carteira, 1)

    End Sub

    Private Sub txt_Carteira_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Carteira.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_Carteira_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Carteira.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Carteira_Click(sender, e)
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the payment pattern: an unknown numeric code cancels and keeps focus, while empty or
    ''' non-numeric text clears the label without an error.
    ''' </summary>
    Private Sub txt_Carteira_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Carteira.Validating
        Dim Select_Sql As String
        Dim Rst_Local As ADODB.Recordset
        Try
            If txt_Carteira.Text = txt_DescCampo Then
                Exit Sub
            End If

            If IsNumeric(txt_Carteira.Text) Then
                Rst_Local = New ADODB.Recordset With {
                    .ActiveConnection = CnBanco,
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                }
                Select_Sql = "SELECT DS_CARTEIRA FROM DBO.TBL_FINANCEIRO_CARTEIRA WHERE CD_CARTEIRA = " & txt_Carteira.Text

                Rst_Local.Open(Select_Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Select_Sql = String.Empty
                If Rst_Local.RecordCount = 0 Then
                    Provider_Erro(frm_Principal.ErrorProvider, txt_Carteira, "Nenhum Registro com este Código.")
                    e.Cancel = True
                Else
                    lbl_Carteira.Text = Rst_Local.Fields("DS_CARTEIRA").Value
                    Provider_Erro(frm_Principal.ErrorProvider, txt_Carteira, "")
                End If
                Rst_Local.Close()
                Rst_Local = Nothing
            Else
                lbl_Carteira.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txt_Carteira, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the wallet search with this form recorded in frm_Nome.
    ''' </summary>
    Private Sub btn_Carteira_Click(sender As Object, e As System.EventArgs) Handles btn_Carteira.Click
        Try
            frm_Nome = Name
            Centra_Pesquisa(frm_PesqCarteira, "frm_Carteira")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Valor Total"
    ''' <summary>
    ''' The total passes 0 to ComFocus here but 1 to SemFocus on LostFocus; the date field does the
    ''' same.
    ''' </summary>
    Private Sub txt_VlTotal_GotFocus(sender As Object, e As System.EventArgs) Handles txt_VlTotal.GotFocus
        ComFocus(txt_VlTotal, "Informe o Valor Total.", 0)

    End Sub

    Private Sub txt_VlTotal_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_VlTotal.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_VlTotal_LostFocus(sender As Object, e As System.EventArgs) Handles txt_VlTotal.LostFocus
        SemFocus(txt_VlTotal, 1)

    End Sub

    ''' <summary>
    ''' Only reformats the fields; no rate amounts are recalculated when the total changes.
    ''' </summary>
    Private Sub txt_VlTotal_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_VlTotal.Validating
        Try
            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Data de Emissao"
    Private Sub txt_DtEmissao_GotFocus(sender As Object, e As System.EventArgs) Handles txt_DtEmissao.GotFocus
        ComFocus(txt_DtEmissao, "Data de Emissão.", 0)

    End Sub

    Private Sub txt_DtEmissao_LostFocus(sender As Object, e As System.EventArgs) Handles txt_DtEmissao.LostFocus
        SemFocus(txt_DtEmissao, 1)

    End Sub

    Private Sub txt_DtEmissao_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DtEmissao.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    ''' <summary>
    ''' An empty date is accepted. A non-empty date that Format_Data rejects sets e.Cancel and keeps
    ''' focus on the box.
    ''' </summary>
    Private Sub txt_DtEmissao_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_DtEmissao.Validating
        Try
            If Trim(txt_DtEmissao.Text) <> "" AndAlso Not Format_Data(txt_DtEmissao, txt_DtEmissao.Text) Then
                e.Cancel = True
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

    Private Sub txtAlFunrural_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAlFunrural.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is bound to txtValorFunrural, as is the Validating handler
    ''' below.
    ''' </summary>
    Private Sub txtTotalFunrural_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValorFunrural.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Formata_Campos runs first so ValorAliquotasUltrapassaLimite reads formatted fields. Over the
    ''' limit, the Funrural rate is cleared and nothing is recalculated. Otherwise
    ''' RecalcularDescontoTotal runs before CalcularValores, so the amounts it adds back are the
    ''' ones in the boxes before recalculation.
    ''' </summary>
    Private Sub txtAlFunrural_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtAlFunrural.Validating
        Try

            Formata_Campos()

            If ValorAliquotasUltrapassaLimite() Then
                txtAlFunrural.Text = ""
                Formata_Campos()
                Exit Sub
            End If

            RecalcularDescontoTotal()
            CalcularValores()
            VerificarDescontoSelecionado()
            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds back to txtTotalRCV each discount whose box is checked. For example, with a total of
    ''' 1000, Funrural 15 checked and Senar 2 unchecked, the total becomes 1015. Empty text makes
    ''' CDbl throw, and the caller's Catch handles it. The Double result is written raw, so the
    ''' caller reformats afterwards.
    ''' </summary>
    Private Sub RecalcularDescontoTotal()

        If chkGerarDescontoFunrural.Checked Then
            txtTotalRCV.Text = CDbl(txtTotalRCV.Text) + CDbl(txtValorFunrural.Text)
        End If

        If chkGerarDescontoSenar.Checked Then
            txtTotalRCV.Text = CDbl(txtTotalRCV.Text) + CDbl(txtValorSenar.Text)
        End If
    End Sub

    Private Sub txtTotalFunrural_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtValorFunrural.Validating
        Try

            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#Region "Desconto Funrural"

    ''' <summary>
    ''' Runs on both checking and unchecking. The rate fields must pass ValidarCamposAliquota first.
    ''' The new total from DescontarFunruralTotal is then mirrored into _valorTotalContrato.
    ''' </summary>
    Private Sub chkGerarDesconto_CheckedChanged(sender As Object, e As EventArgs) Handles chkGerarDescontoFunrural.CheckedChanged
        Try
            If ValidarCamposAliquota() = False Then Exit Sub

            txtTotalRCV.Text = DescontarFunruralTotal()
            _valorTotalContrato = CDbl(txtTotalRCV.Text)
            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region
#Region "Desconto Senar"
    ''' <summary>
    ''' The Senar counterpart of the Funrural checkbox: same validation, with the total and
    ''' _valorTotalContrato taken from DescontarSenarTotal.
    ''' </summary>
    Private Sub chkGerarDescontoSenar_CheckedChanged(sender As Object, e As EventArgs) Handles chkGerarDescontoSenar.CheckedChanged
        Try
            If ValidarCamposAliquota() = False Then Exit Sub

            txtTotalRCV.Text = DescontarSenarTotal()
            _valorTotalContrato = CDbl(txtTotalRCV.Text)
            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

    Private Sub txtAlSenar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAlSenar.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Re-enables fields for the new contract type. lblSaldos is visible only at index 2, while
    ''' indexes 2 and 3 also make btn_Entidade_Click load the entity's rates.
    ''' </summary>
    Private Sub cmb_Tipo_Contrato_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Tipo_Contrato.SelectedIndexChanged

        HabilitarCampos()
        lblSaldos.Visible = (cmb_Tipo_Contrato.SelectedIndex = 2)
        VerificarObrigatoriedadeMonsanto()
    End Sub

    Private Sub txtValorSenar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValorSenar.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Whatever was typed is replaced by CalcularValoresAliquotas applied to the total and the
    ''' Senar rate, so a manually typed Senar amount never persists past validation.
    ''' </summary>
    Private Sub txtValorSenar_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtValorSenar.Validating
        Try
            txtValorSenar.Text = CalcularValoresAliquotas(txt_VlTotal.Text, txtAlSenar.Text)
            Formata_Campos()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txtAlRoyalties_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAlRoyalties.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Rates up to 100 are accepted: 100 passes, but 100.5 shows the message, clears the rate and
    ''' skips every recalculation. Empty text makes CDbl throw into the Catch.
    ''' </summary>
    Private Sub txtAlRoyalties_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtAlRoyalties.Validating
        Try
            Formata_Campos()
            If CDbl(txtAlRoyalties.Text) > 100 Then
                MsgBox("A Porcentagem da aliquota não pode ultrapassar 100%.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                txtAlRoyalties.Text = ""
                Formata_Campos()
                Exit Sub
            End If
            CalcularValores()

            txtTotalRCV.Text = DescontarRoyaltiesTotal()
            ' Updated only after DescontarRoyaltiesTotal has run, so during that call it still
            ' holds the royalty amount recorded at the previous validation.
            _valorAnteriorRoyaltie = CDbl(txtValorRoyalties.Text)
            Formata_Campos()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txtValorRoyalties_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValorRoyalties.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' The royalty amount and txtTotalRCV are only reformatted on validation; neither recomputes
    ''' the other fields.
    ''' </summary>
    Private Sub txtValorRoyalties_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtValorRoyalties.Validating
        Try
            Formata_Campos()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' A decimal filter shared by the return unit value and the freight value boxes.
    ''' </summary>
    Private Sub txtSomenteNumerosDecimaisKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValorUnitarioDevolucao.KeyPress, txtValorFrete.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txtTotalRCV_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtTotalRCV.Validating
        Try
            Formata_Campos()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The code box shows its hint on focus and uses the integer filter below for typing.
    ''' </summary>
    Private Sub txtCodigo_GotFocus(sender As Object, e As EventArgs) Handles txtCodigo.GotFocus
        ComFocus(txtCodigo, "Informe o código", 1)
    End Sub

    Private Sub txtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub
End Class
