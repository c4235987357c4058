Imports Mivorio.Empresarial.Design.ViewModels

Partial Public Class frm_Rel_Agricola
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unlike the other handlers there is no Try here, so anything thrown by Numeros or by the
    ''' character conversion leaves this handler instead of reaching Trata_Erros. Convert.ToInt32 on
    ''' the char passes its character code, so typing 7 passes 55.
    ''' </summary>
    Private Sub txt_Area_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Area.KeyPress

        ' The typed key is replaced by whatever character code Numeros returns for it.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub
    ''' <summary>
    ''' The click handler ignores its arguments, so passing this KeyEventArgs where it expects an
    ''' EventArgs changes nothing there.
    ''' </summary>
    Private Sub txt_Area_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Area.KeyDown
        Try
            ' The search key opens the same lookup as the button beside the box.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Area_Click(sender, e)
            End If
        Catch ex As Exception
            ' Trata_Erros gets the exception text, a line break and the running method's name from
            ' reflection, which here is "txt_Area_KeyDown".
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs when focus leaves the box, with three outcomes. The sentinel text txt_DescCampo is let
    ''' through unchecked. Numeric text is looked up and either fills lbl_Area or cancels. Any other
    ''' text, including the empty string because IsNumeric("") is False, clears the label and the
    ''' error icon and lets focus go.
    ''' </summary>
    Private Sub txt_Area_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Area.Validating
        Try
            ' When the box holds txt_DescCampo no lookup runs and the field validates as it is,
            ' leaving the label untouched.
            If txt_Area.Text = txt_DescCampo Then
                Return
            End If
            ' The text goes into the SQL exactly as typed, so whatever IsNumeric accepts becomes
            ' the literal compared in the WHERE clause.
            If IsNumeric(txt_Area.Text) Then
                Dim Rst_Geral As New ADODB.Recordset
                Dim Sql As String
                ' Open below is given no connection argument, so it runs on this CnBanco
                ' connection, and the connection has to be set before Open is called.
                Rst_Geral.ActiveConnection = CnBanco
                ' 3 is adUseClient. A client-side cursor fetches the whole result, so RecordCount
                ' below holds the real row count; with a server-side forward-only cursor it can be
                ' -1 and the zero test would never fire.
                Rst_Geral.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ' For example, text 12 gives "SELECT DS_AREA FROM DBO.TBL_CEREAIS_AREAS WHERE
                ' CD_AREA = 12".
                Sql = "SELECT DS_AREA FROM DBO.TBL_CEREAIS_AREAS WHERE CD_AREA = " & txt_Area.Text
                ' 2 and 1 are adOpenDynamic and adLockReadOnly; with a client-side cursor ADO
                ' opens the set as static and read-only.
                Rst_Geral.Open(Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                ' Clearing Sql after Open does not touch the opened recordset; the query text is
                ' simply no longer needed.
                Sql = String.Empty

                If Rst_Geral.RecordCount = 0 Then
                    ' On a miss lbl_Area is left as it was, so a description from an earlier valid
                    ' code stays visible next to the error icon.
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Area, "Nenhum Registro com este Código")
                    ' Cancelling keeps focus in the box until a known code is typed or the text is
                    ' made non-numeric, for example cleared.
                    e.Cancel = True
                Else
                    ' If the code matches more than one row, only the first row's description is
                    ' shown.
                    lbl_Area.Text = Rst_Geral.Fields("DS_AREA").Value
                    ' Passing an empty message to Provider_Erro is how each lookup here clears the
                    ' icon that the miss branch sets.
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Area, "")
                End If

                Rst_Geral.Close()
                Rst_Geral = Nothing
            Else
                ' Non-numeric text is accepted without cancelling, and this is the way out of the
                ' cancel loop that a miss starts.
                lbl_Area.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Area, "")
            End If
        Catch ex As Exception
            ' e.Cancel is not set on this path, so if the query or the field read throws, the box
            ' still validates and focus moves on.
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' frm_Nome is a shared value written before the lookup opens, so it holds this form's name
    ''' while Centra_Pesquisa runs. The area and crop lookups both use the bare name and differ only
    ''' in the search form passed.
    ''' </summary>
    Private Sub btn_Area_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Area.Click
        Try
            ' Mid(Name, 1, 16) keeps the first 16 characters; "frm_Rel_Agricola" is exactly 16
            ' long, so the whole form name is kept.
            frm_Nome = Mid(Name, 1, 16)
            Call Centra_Pesquisa(frm_PesqCereais_Areas, "frm_Cereais_Areas")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each code box pairs ComFocus on entry with SemFocus on exit, both with the last argument 1.
    ''' Only ComFocus receives the hint text for the box.
    ''' </summary>
    Private Sub txt_Transportador_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Transportador.GotFocus

        Call ComFocus(txt_Transportador, "Código do Transportador.", 1)

    End Sub
    Private Sub txt_Transportador_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Transportador.LostFocus

        Call SemFocus(txt_Transportador, 1)

    End Sub
    Private Sub txt_Transportador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Transportador.KeyPress

        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub
    Private Sub txt_Transportador_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Transportador.KeyDown

        Try
            ' As in the area box, the search key runs the carrier button's handler.
            If e.KeyCode = Cd_Campo_Pesq Then btn_Transportador_Click(sender, e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Follows the same three-way flow as txt_Area_Validating, but against entities and with extra
    ''' conditions. A code that exists but is not a carrier, or that fails the branch filter, is
    ''' reported as not found.
    ''' </summary>
    Private Sub txt_Transportador_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Transportador.Validating

        Try
            If txt_Transportador.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Transportador.Text) Then
                Dim Rst_Geral As New ADODB.Recordset
                Dim Sql As String

                Rst_Geral.ActiveConnection = CnBanco
                Rst_Geral.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                ' Only entities flagged X_Transportador = 1 count as carriers. Whatever
                ' Get_Filtro_Entidade_Filial returns is appended straight after that condition
                ' with no separator, so it has to bring its own leading space and connector.
                Sql = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & txt_Transportador.Text & " AND X_Transportador = 1" & Get_Filtro_Entidade_Filial(Me)
                Rst_Geral.Open(Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                Sql = String.Empty
                ' As with the area box, a miss leaves lbl_Transportador holding the earlier name.
                If Rst_Geral.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Transportador, "Nenhum Registro com este Código")
                    e.Cancel = True
                Else
                    lbl_Transportador.Text = Rst_Geral.Fields("DS_ENTIDADE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Transportador, "")
                End If

                Rst_Geral.Close()
                Rst_Geral = Nothing
            Else
                lbl_Transportador.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Transportador, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    Private Sub btn_Transportador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Transportador.Click

        Try
            ' The suffix gives "frm_Rel_Agricola_Transportador", which sets this lookup apart from
            ' the other-recipient one that opens the same frm_PesqEntidades with
            ' "_OutroRecebedor".
            frm_Nome = Mid(Name, 1, 16) & "_Transportador"
            Call Centra_Pesquisa(frm_PesqEntidades, "frm_Transportador")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    Private Sub btn_Informacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click
        Try
            ' Every report listed maps to the same temporary and source tables; any other text in
            ' the combo opens nothing.
            Select Case cmb_Relatorio.Text
                ' The match is on the combo's displayed text, so an item renamed in the list no
                ' longer opens anything.
                Case "Extrato - Produtor"
                    Call Informacao_Tabelas(Me, "TMP_CEREAIS_EXTRATO_PRODUTOR", "SRE_CEREAIS_EXTRATO_PRODUTOR")
                Case "Diário de Pesagem"
                    Call Informacao_Tabelas(Me, "TMP_CEREAIS_EXTRATO_PRODUTOR", "SRE_CEREAIS_EXTRATO_PRODUTOR")
                Case "Saldos"
                    Call Informacao_Tabelas(Me, "TMP_CEREAIS_EXTRATO_PRODUTOR", "SRE_CEREAIS_EXTRATO_PRODUTOR")
                Case "Reporte Mensal"
                    Call Informacao_Tabelas(Me, "TMP_CEREAIS_EXTRATO_PRODUTOR", "SRE_CEREAIS_EXTRATO_PRODUTOR")
            End Select
        Catch ex As Exception
            ' Only this handler passes the form name to Trata_Erros; the others pass "".
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Name)
        End Try
    End Sub

    Private Sub txt_Lavoura_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Lavoura.GotFocus

        Call ComFocus(txt_Lavoura, "Código da Lavoura.", 1)

    End Sub
    Private Sub txt_Lavoura_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Lavoura.LostFocus

        Call SemFocus(txt_Lavoura, 1)

    End Sub
    Private Sub txt_Lavoura_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Lavoura.KeyPress

        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub
    Private Sub txt_Lavoura_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Lavoura.KeyDown

        Try
            If e.KeyCode = Cd_Campo_Pesq Then btn_Lavoura_Click(sender, e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Checks the crop code with the same flow and failure handling as the area box; only the table
    ''' and the description column change.
    ''' </summary>
    Private Sub txt_Lavoura_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Lavoura.Validating

        Try
            If txt_Lavoura.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Lavoura.Text) Then
                Dim Rst_Geral As New ADODB.Recordset
                Dim Sql As String

                Rst_Geral.ActiveConnection = CnBanco
                Rst_Geral.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                ' For example, 4 gives "SELECT DS_LAVOURA FROM DBO.TBL_CEREAIS_LAVOURAS WHERE
                ' CD_LAVOURA = 4".
                Sql = "SELECT DS_LAVOURA FROM DBO.TBL_CEREAIS_LAVOURAS WHERE CD_LAVOURA = " & txt_Lavoura.Text
                Rst_Geral.Open(Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                Sql = String.Empty
                If Rst_Geral.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Lavoura, "Nenhum Registro com este Código")
                    e.Cancel = True
                Else
                    lbl_Lavoura.Text = Rst_Geral.Fields("DS_LAVOURA").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Lavoura, "")
                End If

                Rst_Geral.Close()
                Rst_Geral = Nothing
            Else
                lbl_Lavoura.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Lavoura, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    Private Sub btn_Lavoura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lavoura.Click
        Try
            frm_Nome = Mid(Name, 1, 16)
            Call Centra_Pesquisa(frm_PesqCereais_Lavouras, "frm_Cereais_Lavouras")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Contrato_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Contrato.GotFocus

        Call ComFocus(txt_Contrato, "Código do Contrato.", 1)

    End Sub
    Private Sub txt_Contrato_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Contrato.LostFocus

        Call SemFocus(txt_Contrato, 1)

    End Sub
    Private Sub txt_Contrato_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Contrato.KeyPress

        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub
    Private Sub txt_Contrato_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Contrato.KeyDown

        Try
            If e.KeyCode = Cd_Campo_Pesq Then btn_Contrato_Click(sender, e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Checks the contract with the area box flow. A miss keeps focus in the box and leaves the
    ''' earlier date in lbl_Contrato.
    ''' </summary>
    Private Sub txt_Contrato_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Contrato.Validating

        Try
            If txt_Contrato.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Contrato.Text) Then
                Dim Rst_Geral As New ADODB.Recordset
                Dim Sql As String
                Rst_Geral.ActiveConnection = CnBanco
                Rst_Geral.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ' For example, 150 gives "SELECT DT_EMISSAO FROM DBO.TBL_CEREAIS_CONTRATOS WHERE
                ' CD_CONTRATO = 150".
                Sql = "SELECT DT_EMISSAO FROM DBO.TBL_CEREAIS_CONTRATOS WHERE CD_CONTRATO = " & txt_Contrato.Text
                Rst_Geral.Open(Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Sql = String.Empty

                If Rst_Geral.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Contrato, "Nenhum Registro com este Código")
                    e.Cancel = True
                Else
                    ' The contract box shows the contract's emission date, since the query reads
                    ' DT_EMISSAO rather than a description.
                    lbl_Contrato.Text = Rst_Geral.Fields("DT_EMISSAO").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Contrato, "")
                End If

                Rst_Geral.Close()
                Rst_Geral = Nothing
            Else
                lbl_Contrato.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Contrato, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    Private Sub btn_Contrato_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Contrato.Click

        Try
            ' Gives "frm_Rel_Agricola_Contrato", because the first 16 characters are the whole
            ' form name.
            frm_Nome = Mid(Name, 1, 16) & "_Contrato"
            Call Centra_Pesquisa(frm_PesqContratos, "frm_Contratos")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    Private Sub txt_Outro_Recebedor_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Outro_Recebedor.GotFocus

        Call ComFocus(txt_Outro_Recebedor, "Código da Entidade.", 1)

    End Sub
    Private Sub txt_Outro_Recebedor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Outro_Recebedor.LostFocus

        Call SemFocus(txt_Outro_Recebedor, 1)

    End Sub
    Private Sub txt_Outro_Recebedor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Outro_Recebedor.KeyPress

        ' This box filters keys through NumerosP, not Numeros as the other code boxes do.
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))

    End Sub
    Private Sub txt_Outro_Recebedor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Outro_Recebedor.KeyDown

        Try
            If e.KeyCode = Cd_Campo_Pesq Then btn_Outro_Recebedor_Click(sender, e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Checks the other recipient with the same flow; only its not-found message ends with a
    ''' period, unlike the other boxes.
    ''' </summary>
    Private Sub txt_Outro_Recebedor_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Outro_Recebedor.Validating

        Try
            If txt_Outro_Recebedor.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Outro_Recebedor.Text) Then
                Dim Rst_Geral As New ADODB.Recordset
                Dim Sql As String

                Rst_Geral.ActiveConnection = CnBanco
                Rst_Geral.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                ' Any entity is accepted here, with no carrier flag and no branch filter, unlike
                ' the carrier box.
                Sql = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & txt_Outro_Recebedor.Text
                Rst_Geral.Open(Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Sql = String.Empty

                If Rst_Geral.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Outro_Recebedor, "Nenhum Registro com este Código.")
                    e.Cancel = True
                Else
                    lbl_Outro_Recebedor.Text = Rst_Geral.Fields("DS_ENTIDADE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Outro_Recebedor, "")
                End If

                Rst_Geral.Close()
                Rst_Geral = Nothing
            Else
                lbl_Outro_Recebedor.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Outro_Recebedor, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
    Private Sub btn_Outro_Recebedor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Outro_Recebedor.Click

        Try
            ' Shares frm_PesqEntidades with the carrier lookup; only the frm_Nome suffix and the
            ' second argument differ.
            frm_Nome = Mid(Name, 1, 16) & "_OutroRecebedor"
            Call Centra_Pesquisa(frm_PesqEntidades, "frm_Clientes")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Index 2 enables the test result and resets it to the first entry; any other choice forces
    ''' entry 3 and locks it. cmb_Resultado_Teste needs at least four items, or setting the index
    ''' throws.
    ''' </summary>
    Private Sub cmb_Soja_Monsanto_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            ' SelectedIndex 2 is the third item. Setting cmb_Resultado_Teste.SelectedIndex raises
            ' that combo's own SelectedIndexChanged whenever the index actually changes.
            If cmb_Soja_Monsanto.SelectedIndex = 2 Then
                cmb_Resultado_Teste.Enabled = True
                cmb_Resultado_Teste.SelectedIndex = 0
            Else
                cmb_Resultado_Teste.SelectedIndex = 3
                cmb_Resultado_Teste.Enabled = False
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds a search description, shows the generic search dialog modally, then reads the chosen
    ''' codes from the shared Codigos_Pesquisados. Unlike the code-box lookups, frm_Nome gets the
    ''' full Me.Name with no truncation or suffix.
    ''' </summary>
    Private Sub btnUnidadeProdutiva_Click(sender As Object, e As EventArgs) Handles btnUnidadeProdutiva.Click
        Try
            frm_Nome = Me.Name
            ' Only Codigo_Pesquisado is zeroed here. The result is read from Codigos_Pesquisados,
            ' which this method does not reset, so its value after the dialog is whatever the
            ' search form leaves there.
            Codigo_Pesquisado = 0

            ' ParamPesquisa carries the title, grid columns, table, query and selection mode into
            ' the frmPesquisaPadraoPraticagem constructor below.
            Dim ParamPesquisa As New ParametrosPesquisa()
            ParamPesquisa.tituloFormulario = "Pesquisa de Unidade Produtiva"

            ' Each column's field name is one of the six that sqlPesquisa selects below; Endereço
            ' is the only column given True as its third argument.
            ParamPesquisa.AdicionarColunaGrid("Código", "CD_ID", False, 160, True, False, DataGridViewContentAlignment.NotSet)
            ParamPesquisa.AdicionarColunaGrid("Descrição", "DS_DESCRICAO", False, 200, True, True, DataGridViewContentAlignment.NotSet)
            ParamPesquisa.AdicionarColunaGrid("Inscrição Produtor", "DS_INSCRICAOPRODUTOR", False, 160, True, True, DataGridViewContentAlignment.NotSet)
            ParamPesquisa.AdicionarColunaGrid("CEP", "DS_CEP", False, 160, True, True, DataGridViewContentAlignment.NotSet)
            ParamPesquisa.AdicionarColunaGrid("Cidade", "CD_CIDADE", False, 160, True, True, DataGridViewContentAlignment.NotSet)
            ParamPesquisa.AdicionarColunaGrid("Endereço", "DS_ENDERECO", True, 250, True, True, DataGridViewContentAlignment.NotSet)

            ParamPesquisa.tabelaPesquisa = "TBL_CLIENTES_INSCRICOES_PRODUTOR"
            ' With no numeric entity code the filter becomes CD_ENTIDADE = NULL, which matches no
            ' row under standard SQL null comparison, so the grid opens empty until an entity is
            ' entered. For example, entity 25 gives "WHERE CD_ENTIDADE = 25".
            ParamPesquisa.sqlPesquisa = $"SELECT CD_ID, DS_DESCRICAO, DS_INSCRICAOPRODUTOR, DS_CEP, CD_CIDADE, DS_ENDERECO FROM TBL_CLIENTES_INSCRICOES_PRODUTOR WHERE CD_ENTIDADE = {If(txt_Entidade.Text <> "" AndAlso IsNumeric(txt_Entidade.Text), txt_Entidade.Text, "NULL")}"

            ' Multi-selection is on, so Codigos_Pesquisados may carry more than one code.
            ParamPesquisa.habilitaMultSelecao = True

            ' ShowDialog blocks until the search form closes, so the shared result read below is
            ' already set when the next line runs.
            Dim FormPesquisa As New frmPesquisaPadraoPraticagem(ParamPesquisa)
            FormPesquisa.ShowDialog()
            ' A form closed after ShowDialog is hidden, not disposed, so it is disposed here
            ' explicitly.
            FormPesquisa.Dispose()

            ' In VB a String compared with Nothing is also equal when it is empty, so this exits
            ' both when the search returned Nothing and when it returned "". The previous unit
            ' then stays in the box.
            If Codigos_Pesquisados = Nothing Then Exit Sub
            If Codigos_Pesquisados.Length > 0 Then
                txtUnidadeProdutiva.Text = Codigos_Pesquisados
                ' The label text comes from DS_INSCRICAOPRODUTOR matched on CD_ID, not from the
                ' DS_DESCRICAO column shown in the grid.
                BuscarNome(txtUnidadeProdutiva, lblUnidadeProdutiva, "TBL_CLIENTES_INSCRICOES_PRODUTOR", "DS_INSCRICAOPRODUTOR", "CD_ID", "")
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same dialog pattern as the production unit search, but the vehicle list is not
    ''' filtered by the carrier typed on this form.
    ''' </summary>
    Private Sub btnVeiculo_Click(sender As Object, e As EventArgs) Handles btnVeiculo.Click
        Try
            frm_Nome = Me.Name
            Codigo_Pesquisado = 0

            Dim ParamPesquisa As New ParametrosPesquisa()
            ParamPesquisa.tituloFormulario = "Pesquisa de Veiculo"

            ' The field names match the four columns selected in sqlPesquisa, and the query
            ' returns its rows ordered by CD_VEICULO.
            ParamPesquisa.AdicionarColunaGrid("Codigo Veiculo", "CD_VEICULO", False, 300, True, False, DataGridViewContentAlignment.NotSet)
            ParamPesquisa.AdicionarColunaGrid("Codigo Transportador", "CD_TRANSPORTADOR", False, 300, True, True, DataGridViewContentAlignment.NotSet)
            ParamPesquisa.AdicionarColunaGrid("Veiculo", "DS_VEICULO", False, 800, True, True, DataGridViewContentAlignment.NotSet)
            ParamPesquisa.AdicionarColunaGrid("Placa Veiculo", "NR_PLACA", False, 800, True, True, DataGridViewContentAlignment.NotSet)

            ParamPesquisa.tabelaPesquisa = "SEL_CEREAIS_LAVOURAS"
            ParamPesquisa.sqlPesquisa = $"SELECT CD_VEICULO,CD_TRANSPORTADOR,DS_VEICULO,NR_PLACA FROM TBL_ENTIDADES_VEICULOS ORDER BY CD_VEICULO"

            ParamPesquisa.habilitaMultSelecao = True

            Dim FormPesquisa As New frmPesquisaPadraoPraticagem(ParamPesquisa)
            FormPesquisa.ShowDialog()
            FormPesquisa.Dispose()

            ' Assigned before the length test, so any string the search leaves in
            ' Codigos_Pesquisados, even an empty string, replaces the earlier vehicle code; the
            ' production unit search keeps its earlier value instead.
            If Codigos_Pesquisados Is Nothing Then Exit Sub
            txtVeiculo.Text = Codigos_Pesquisados

            ' BuscarNome runs only for a non-empty result, so an empty one leaves the box cleared
            ' and lblVeiculo unchanged.
            If Codigos_Pesquisados.Length > 0 Then
                ' lblVeiculo is filled from DS_VEICULO, matched on CD_VEICULO.
                BuscarNome(txtVeiculo, lblVeiculo, "TBL_ENTIDADES_VEICULOS", "DS_VEICULO", "CD_VEICULO", "")
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

End Class
