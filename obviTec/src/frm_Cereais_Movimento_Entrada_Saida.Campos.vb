Imports ADODB
Imports System.ComponentModel

''' <summary>
''' The ticket's fields: each code field checks its code on leaving (Validating, the message through Provider_Erro)
''' and searches on the user's search key or its "..." button, handing the search screen the caller name its own
''' ticket case expects (frm_Nome = this screen's name), or the name of the register whose case returns the code
''' through Codigo_Pesquisado where the search has no ticket case.
''' </summary>
Partial Public Class frm_Cereais_Movimento_Entrada_Saida

#Region "Campos de Código"

    ''' <summary>
    ''' Hint text per code field, keyed by the control's Name; Codigos_GotFocus looks it up, so each
    ''' field in that handler's Handles list needs an entry here (the 17 now match) or focusing it
    ''' raises KeyNotFoundException.
    ''' </summary>
    Private ReadOnly Descricao_Campos As New Dictionary(Of String, String) From {
        {"txt_Filial", "Código da Filial."}, {"txt_Operacao", "Código da Operação."}, {"txt_Entidade", "Código do Produtor."},
        {"txt_Produto", "Código do Produto."}, {"txt_Safra", "Código da Safra."}, {"txt_Area", "Código da Área."},
        {"txt_Lavoura", "Código da Lavoura."}, {"txt_Variedade", "Código da Variedade."}, {"txt_Classe", "Código da Classe."},
        {"txt_Silo", "Código do Silo."}, {"txt_Lote", "Código do Lote."}, {"txt_Contrato", "Código do Contrato."},
        {"txt_Frete", "Código do Frete."}, {"txt_Carteira", "Código da Carteira."}, {"txt_FrPagto", "Código da Forma de Pagamento."},
        {"txt_Transportador", "Código do Transportador."}, {"txt_Veiculo", "Código do Veículo."}}

    Private Sub Codigos_GotFocus(sender As Object, e As EventArgs) Handles txt_Filial.GotFocus, txt_Operacao.GotFocus, txt_Entidade.GotFocus,
        txt_Produto.GotFocus, txt_Safra.GotFocus, txt_Area.GotFocus, txt_Lavoura.GotFocus, txt_Variedade.GotFocus, txt_Classe.GotFocus,
        txt_Silo.GotFocus, txt_Lote.GotFocus, txt_Contrato.GotFocus, txt_Frete.GotFocus, txt_Carteira.GotFocus, txt_FrPagto.GotFocus,
        txt_Transportador.GotFocus, txt_Veiculo.GotFocus
        ' sender is read late-bound through its Name, and the lookup sits outside any Try, so a
        ' missing key stops at this line; code fields pass 1 here where the value fields pass 0.
        Call ComFocus(sender, Descricao_Campos(sender.Name), 1)
    End Sub

    Private Sub Codigos_LostFocus(sender As Object, e As EventArgs) Handles txt_Filial.LostFocus, txt_Operacao.LostFocus, txt_Entidade.LostFocus,
        txt_Produto.LostFocus, txt_Safra.LostFocus, txt_Area.LostFocus, txt_Lavoura.LostFocus, txt_Variedade.LostFocus, txt_Classe.LostFocus,
        txt_Silo.LostFocus, txt_Lote.LostFocus, txt_Contrato.LostFocus, txt_Frete.LostFocus, txt_Carteira.LostFocus, txt_FrPagto.LostFocus,
        txt_Transportador.LostFocus, txt_Veiculo.LostFocus
        ' Code fields and value fields both leave through SemFocus with 1.
        Call SemFocus(sender, 1)
    End Sub

    Private Sub Codigos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Filial.KeyPress, txt_Operacao.KeyPress, txt_Entidade.KeyPress,
        txt_Produto.KeyPress, txt_Safra.KeyPress, txt_Area.KeyPress, txt_Lavoura.KeyPress, txt_Variedade.KeyPress, txt_Classe.KeyPress,
        txt_Silo.KeyPress, txt_Lote.KeyPress, txt_Contrato.KeyPress, txt_Frete.KeyPress, txt_Carteira.KeyPress, txt_FrPagto.KeyPress,
        txt_Transportador.KeyPress, txt_Veiculo.KeyPress
        ' Each key typed is swapped for what Numeros returns for its character code, so whatever
        ' Numeros maps a key to is what reaches the field.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' txt_Filial is not in this Handles list, so the branch field has no search key; every other
    ''' code field maps to its own "..." button.
    ''' </summary>
    Private Sub Codigos_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Operacao.KeyDown, txt_Entidade.KeyDown,
        txt_Produto.KeyDown, txt_Safra.KeyDown, txt_Area.KeyDown, txt_Lavoura.KeyDown, txt_Variedade.KeyDown, txt_Classe.KeyDown,
        txt_Silo.KeyDown, txt_Lote.KeyDown, txt_Contrato.KeyDown, txt_Frete.KeyDown, txt_Carteira.KeyDown, txt_FrPagto.KeyDown,
        txt_Transportador.KeyDown, txt_Veiculo.KeyDown
        Try
            ' Only the key Cd_Campo_Pesq opens a search; any other key is left to the text box.
            If e.KeyCode <> Cd_Campo_Pesq Then Exit Sub
            ' Dispatch is by control Name, so a renamed field silently stops searching; the
            ' KeyEventArgs is handed on as the click handlers' EventArgs, which they do not read.
            Select Case CType(sender, Control).Name
                Case "txt_Operacao" : Call btn_Operacao_Click(sender, e)
                Case "txt_Entidade" : Call btn_Entidade_Click(sender, e)
                Case "txt_Produto" : Call btn_Produto_Click(sender, e)
                Case "txt_Safra" : Call btn_Safra_Click(sender, e)
                Case "txt_Area" : Call btn_Area_Click(sender, e)
                Case "txt_Lavoura" : Call btn_Lavoura_Click(sender, e)
                Case "txt_Variedade" : Call btn_Variedade_Click(sender, e)
                Case "txt_Classe" : Call btn_Classe_Click(sender, e)
                Case "txt_Silo" : Call btn_Silo_Click(sender, e)
                Case "txt_Lote" : Call btn_Lote_Click(sender, e)
                Case "txt_Contrato" : Call btn_Contrato_Click(sender, e)
                Case "txt_Frete" : Call btn_Frete_Click(sender, e)
                Case "txt_Carteira" : Call btn_Carteira_Click(sender, e)
                Case "txt_FrPagto" : Call btn_FrPagto_Click(sender, e)
                Case "txt_Transportador" : Call btn_Transportador_Click(sender, e)
                Case "txt_Veiculo" : Call btn_Veiculo_Click(sender, e)
            End Select

        Catch ex As Exception
            ' A failure while searching is reported through Trata_Erros with this method's name
            ' and never escapes the key event.
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the code typed in Campo against Sql (its one "?" takes the code; the first columns are the code and the
    ''' description shown in Descricao). A code not found is refused with its message and keeps the focus; an empty
    ''' field is left (Gravar asks for the ones the ticket needs). The row found, or Nothing.
    ''' </summary>
    Private Function Valida_Codigo(Campo As TextBox, Descricao As Label, Sql As String, e As CancelEventArgs) As ADODB.Recordset
        ' Nothing is what callers test: it comes back for an empty field, a code already shown, a
        ' refused code or an error, and callers then skip their follow-up steps (Carrega_Operacao,
        ' Calcula_Peso, Mostra_Saldo_Contrato).
        Valida_Codigo = Nothing
        Try
            ' An empty field clears its description and error and is not cancelled, so the focus
            ' can leave it.
            If Trim(Campo.Text) = "" Then
                Descricao.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
                Exit Function
            End If
            ' When the text still equals txt_DescCampo and a description shows, the code counts as
            ' already checked and no query runs; the searches clear txt_DescCampo first so a code
            ' they write is always looked up.
            If Campo.Text = txt_DescCampo AndAlso Descricao.Text <> "" Then Exit Function

            ' IsNumeric also lets decimals through, which CLng below rounds to a whole code,
            ' halves to even: 2.5 becomes 2.
            If Not IsNumeric(Campo.Text) Then
                Descricao.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "Código Inválido.")
                e.Cancel = True
                Exit Function
            End If

            ' The code is bound to the query's single "?" as a Long; each query passed in lists
            ' code then description first, because Fields(1) is read as the description.
            Dim TbRetorno As ADODB.Recordset = Executar_Consulta(ConexaoBd.CnBanco, Sql, CLng(Campo.Text))
            If TbRetorno.EOF Then
                Descricao.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "Nenhum Registro com este Código.")
                e.Cancel = True
            Else
                ' A Null description shows as an empty label rather than failing.
                Descricao.Text = If(IsDBNull(TbRetorno.Fields(1).Value), "", TbRetorno.Fields(1).Value)
                Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
                ' The whole row goes back so callers can read its other columns by name, as the
                ' operation and vehicle handlers do.
                Valida_Codigo = TbRetorno
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' A search whose case for Chave returns only the code (Codigo_Pesquisado): the code goes into Campo, is
    ''' checked as if typed, and the focus moves on (as the searches with a case for this screen do).
    ''' </summary>
    Private Sub Pesquisa_Codigo(Pesquisa As Form, Chave As String, Campo As TextBox, Validacao As CancelEventHandler)
        Try
            ' frm_Nome carries the register's name, so the search screen answers through its case
            ' for that register and not this screen's.
            frm_Nome = Chave
            ' Cleared before the search so a code left by an earlier search is not taken as this
            ' one's; zero afterwards means nothing was picked.
            Codigo_Pesquisado = 0
            Call Centra_Pesquisa(Pesquisa, Chave)
            If Codigo_Pesquisado > 0 Then
                ' Zeroed again once copied so the next search starts clean; the Cancel that the
                ' check sets on its fresh CancelEventArgs is not read here.
                Campo.Text = Codigo_Pesquisado
                Codigo_Pesquisado = 0
                txt_DescCampo = ""
                Validacao(Campo, New CancelEventArgs)
                ' Moves to the next tab stop after Campo, nested controls included, wrapping to
                ' the first.
                Me.SelectNextControl(Campo, True, True, True, True)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>A search with a case for this screen: it writes the field itself, which is then checked.</summary>
    Private Sub Pesquisa_Ticket(Pesquisa As Form, Chave As String, Ds_Formulario As String, Campo As TextBox, Validacao As CancelEventHandler)
        Try
            ' Chave is the caller name the search screen's case expects (usually this screen's
            ' Name), while Ds_Formulario is what Centra_Pesquisa receives; Codigo_Pesquisado plays
            ' no part here.
            frm_Nome = Chave
            Call Centra_Pesquisa(Pesquisa, Ds_Formulario)
            ' The field is checked only when the search left a number in it; a cancelled search
            ' leaves nothing to check.
            If IsNumeric(Campo.Text) Then
                txt_DescCampo = ""
                Validacao(Campo, New CancelEventArgs)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Filial - Operação - Produtor - Produto"

    Private Sub txt_Filial_Validating(sender As Object, e As CancelEventArgs) Handles txt_Filial.Validating
        Try
            ' Empty or non-numeric text goes to Valida_Codigo only for its clearing and message;
            ' both cases return before any query, so its empty Sql is never run.
            If Trim(txt_Filial.Text) = "" OrElse Not IsNumeric(txt_Filial.Text) Then
                Valida_Codigo(txt_Filial, lbl_Filial, "", e)
                Exit Sub
            End If
            ' The branch is looked up directly because it needs two parameters, the code and
            ' Codigo_Empresa; there is no txt_DescCampo shortcut, so this query runs each time the
            ' field is left.
            Dim TbRetorno As ADODB.Recordset = Executar_Consulta(ConexaoBd.CnBanco, "SELECT CD_FILIAL, DS_FILIAL FROM DBO.TBL_EMPRESAS_FILIAIS WHERE (CD_FILIAL = ?) AND (CD_EMPRESA = ?)", CLng(txt_Filial.Text), Codigo_Empresa)
            If TbRetorno.EOF Then
                lbl_Filial.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "Nenhuma Filial com este Código")
                e.Cancel = True
            Else
                lbl_Filial.Text = TbRetorno.Fields("DS_FILIAL").Value
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "")
                ' Discount tables are per branch, so a branch found recalculates the weighing.
                Call Calcula_Peso()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Operacao_Validating(sender As Object, e As CancelEventArgs) Handles txt_Operacao.Validating
        ' Sql_Operacao starts with code and description, the shape Valida_Codigo expects.
        Dim TbRetorno = Valida_Codigo(txt_Operacao, lbl_Operacao, Sql_Operacao, e)
        If TbRetorno IsNot Nothing Then
            ' Carrega_Operacao must run before Calcula_Peso, which reads Cd_Estoque and the two
            ' table flags it sets; when no row comes back, the settings from the last operation
            ' loaded stay.
            Call Carrega_Operacao(TbRetorno)
            Call Calcula_Peso()
        End If
    End Sub

    Private Sub btn_Operacao_Click(sender As Object, e As EventArgs) Handles btn_Operacao.Click
        Call Pesquisa_Codigo(frm_PesqCereais_Operacoes, "frm_Cereais_Operacoes", txt_Operacao, AddressOf txt_Operacao_Validating)
    End Sub

    Private Sub txt_Entidade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Entidade.Validating
        ' The contract balance is shown only for a producer found; Mostra_Saldo_Contrato also
        ' needs a contract.
        If Valida_Codigo(txt_Entidade, lbl_Entidade, "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE (CD_ENTIDADE = ?)", e) IsNot Nothing Then
            Call Mostra_Saldo_Contrato()
        End If
    End Sub

    Private Sub btn_Entidade_Click(sender As Object, e As EventArgs) Handles btn_Entidade.Click
        Call Pesquisa_Codigo(frm_PesqEntidades, "frm_Clientes", txt_Entidade, AddressOf txt_Entidade_Validating)
    End Sub

    Private Sub txt_Produto_Validating(sender As Object, e As CancelEventArgs) Handles txt_Produto.Validating
        ' Discount tables are per product, so a product found recalculates.
        If Valida_Codigo(txt_Produto, lbl_Produto, "SELECT CD_MATERIAL, DS_MATERIAL FROM DBO.SEL_MATERIAIS WHERE (CD_MATERIAL = ?)", e) IsNot Nothing Then
            Call Calcula_Peso()
        End If
    End Sub

    Private Sub btn_Produto_Click(sender As Object, e As EventArgs) Handles btn_Produto.Click
        ' frm_PesqMateriais gets this screen's Name, and its case for this screen writes
        ' txt_Produto itself.
        Call Pesquisa_Ticket(frm_PesqMateriais, Me.Name, "frm_Materiais", txt_Produto, AddressOf txt_Produto_Validating)
    End Sub

#End Region

#Region "Safra - Área - Lavoura - Variedade - Classe - Silo - Lote"

    Private Sub txt_Safra_Validating(sender As Object, e As CancelEventArgs) Handles txt_Safra.Validating
        Valida_Codigo(txt_Safra, lbl_Safra, "SELECT CD_SAFRA, DS_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE (CD_SAFRA = ?)", e)
    End Sub

    Private Sub btn_Safra_Click(sender As Object, e As EventArgs) Handles btn_Safra.Click
        Call Pesquisa_Codigo(frm_PesqCereais_Safras, "frm_Cereais_Safras", txt_Safra, AddressOf txt_Safra_Validating)
    End Sub

    Private Sub txt_Area_Validating(sender As Object, e As CancelEventArgs) Handles txt_Area.Validating
        Valida_Codigo(txt_Area, lbl_Area, "SELECT CD_AREA, DS_AREA FROM DBO.TBL_CEREAIS_AREAS WHERE (CD_AREA = ?)", e)
    End Sub

    Private Sub btn_Area_Click(sender As Object, e As EventArgs) Handles btn_Area.Click
        Call Pesquisa_Codigo(frm_PesqCereais_Areas, "frm_Cereais_Areas", txt_Area, AddressOf txt_Area_Validating)
    End Sub

    Private Sub txt_Lavoura_Validating(sender As Object, e As CancelEventArgs) Handles txt_Lavoura.Validating
        Valida_Codigo(txt_Lavoura, lbl_Lavoura, "SELECT CD_LAVOURA, DS_LAVOURA FROM DBO.TBL_CEREAIS_LAVOURAS WHERE (CD_LAVOURA = ?)", e)
    End Sub

    Private Sub btn_Lavoura_Click(sender As Object, e As EventArgs) Handles btn_Lavoura.Click
        Call Pesquisa_Codigo(frm_PesqCereais_Lavouras, "frm_Cereais_Lavouras", txt_Lavoura, AddressOf txt_Lavoura_Validating)
    End Sub

    Private Sub txt_Variedade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Variedade.Validating
        ' The result is ignored, so the recalculation below runs whether the code was accepted,
        ' refused or cleared; an empty field gives Percentual_Desconto a variety of 0.
        Valida_Codigo(txt_Variedade, lbl_Variedade, "SELECT CD_VARIEDADE, DS_VARIEDADE FROM DBO.TBL_CEREAIS_VARIEDADES WHERE (CD_VARIEDADE = ?)", e)
        ' The discount table may hold grades of the variety.
        Call Calcula_Peso()
    End Sub

    Private Sub btn_Variedade_Click(sender As Object, e As EventArgs) Handles btn_Variedade.Click
        Call Pesquisa_Codigo(frm_PesqCereais_Variedades, "frm_Cereais_Variedades", txt_Variedade, AddressOf txt_Variedade_Validating)
    End Sub

    Private Sub txt_Classe_Validating(sender As Object, e As CancelEventArgs) Handles txt_Classe.Validating
        Valida_Codigo(txt_Classe, lbl_Classe, "SELECT CD_CLASSE, DS_CLASSE FROM DBO.TBL_CEREAIS_CLASSES WHERE (CD_CLASSE = ?)", e)
    End Sub

    Private Sub btn_Classe_Click(sender As Object, e As EventArgs) Handles btn_Classe.Click
        Call Pesquisa_Codigo(frm_PesqCereais_Classes, "frm_Cereais_Classes", txt_Classe, AddressOf txt_Classe_Validating)
    End Sub

    Private Sub txt_Silo_Validating(sender As Object, e As CancelEventArgs) Handles txt_Silo.Validating
        Valida_Codigo(txt_Silo, lbl_Silo, "SELECT CD_SILO, DS_SILO FROM DBO.TBL_CEREAIS_SILOS WHERE (CD_SILO = ?)", e)
    End Sub

    Private Sub btn_Silo_Click(sender As Object, e As EventArgs) Handles btn_Silo.Click
        Call Pesquisa_Ticket(frm_PesqCereais_Silos, Me.Name, "frm_Cereais_Silos", txt_Silo, AddressOf txt_Silo_Validating)
    End Sub

    Private Sub txt_Lote_Validating(sender As Object, e As CancelEventArgs) Handles txt_Lote.Validating
        Valida_Codigo(txt_Lote, lbl_Lote, "SELECT CD_LOTE, DS_LOTE FROM DBO.TBL_LOTES WHERE (CD_LOTE = ?)", e)
    End Sub

    Private Sub btn_Lote_Click(sender As Object, e As EventArgs) Handles btn_Lote.Click
        Call Pesquisa_Ticket(frm_PesqLotes, Me.Name, "frm_Lotes", txt_Lote, AddressOf txt_Lote_Validating)
    End Sub

#End Region

#Region "Contrato - Frete - Carteira - Forma de Pagamento"

    Private Sub txt_Contrato_Validating(sender As Object, e As CancelEventArgs) Handles txt_Contrato.Validating
        ' The description column is DS_ENTIDADE, so lbl_Contrato shows the contract's entity name.
        Valida_Codigo(txt_Contrato, lbl_Contrato, "SELECT CD_CONTRATO, DS_ENTIDADE FROM DBO.SEL_CEREAIS_CONTRATOS WHERE (CD_CONTRATO = ?)", e)
        ' Runs even for a refused or empty contract: Valida_Codigo has then cleared lbl_Contrato,
        ' and Mostra_Saldo_Contrato clears the balance and exits on an empty label.
        Call Mostra_Saldo_Contrato()
    End Sub

    Private Sub btn_Contrato_Click(sender As Object, e As EventArgs) Handles btn_Contrato.Click
        Call Pesquisa_Codigo(frm_PesqContratos, "frm_Contratos", txt_Contrato, AddressOf txt_Contrato_Validating)
    End Sub

    Private Sub txt_Frete_Validating(sender As Object, e As CancelEventArgs) Handles txt_Frete.Validating
        Valida_Codigo(txt_Frete, lbl_Frete, "SELECT CD_FRETE, DS_FRETE FROM DBO.TBL_FRETES WHERE (CD_FRETE = ?)", e)
    End Sub

    ''' <summary>frm_PesqFrete writes this screen's freight fields under the caller name frm_NotaFiscal_Entrada.</summary>
    Private Sub btn_Frete_Click(sender As Object, e As EventArgs) Handles btn_Frete.Click
        Call Pesquisa_Ticket(frm_PesqFrete, "frm_NotaFiscal_Entrada", "frm_Frete", txt_Frete, AddressOf txt_Frete_Validating)
    End Sub

    Private Sub txt_Carteira_Validating(sender As Object, e As CancelEventArgs) Handles txt_Carteira.Validating
        Valida_Codigo(txt_Carteira, lbl_Carteira, "SELECT CD_CARTEIRA, DS_CARTEIRA FROM DBO.TBL_FINANCEIRO_CARTEIRA WHERE (CD_CARTEIRA = ?)", e)
    End Sub

    Private Sub btn_Carteira_Click(sender As Object, e As EventArgs) Handles btn_Carteira.Click
        Call Pesquisa_Ticket(frm_PesqCarteira, Me.Name, "frm_Carteira", txt_Carteira, AddressOf txt_Carteira_Validating)
    End Sub

    Private Sub txt_FrPagto_Validating(sender As Object, e As CancelEventArgs) Handles txt_FrPagto.Validating
        Valida_Codigo(txt_FrPagto, lbl_FrPagto, "SELECT CD_FORMA_PAGAMENTO, DS_FORMA_PAGAMENTO FROM DBO.TBL_FINANCEIRO_FORMAS_PAGAMENTO WHERE (CD_FORMA_PAGAMENTO = ?)", e)
    End Sub

    Private Sub btn_FrPagto_Click(sender As Object, e As EventArgs) Handles btn_FrPagto.Click
        Call Pesquisa_Ticket(frm_PesqForma_Pagamento, Me.Name, "frm_Forma_Pagamento", txt_FrPagto, AddressOf txt_FrPagto_Validating)
    End Sub

#End Region

#Region "Transportador - Veículo"

    Private Sub txt_Transportador_Validating(sender As Object, e As CancelEventArgs) Handles txt_Transportador.Validating
        Valida_Codigo(txt_Transportador, lbl_Transportador, "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.SEL_TRANSPORTADORES WHERE (CD_ENTIDADE = ?)", e)
    End Sub

    Private Sub btn_Transportador_Click(sender As Object, e As EventArgs) Handles btn_Transportador.Click
        ' The same entity search as the producer's, told apart only by the caller name
        ' frm_Transportador.
        Call Pesquisa_Codigo(frm_PesqEntidades, "frm_Transportador", txt_Transportador, AddressOf txt_Transportador_Validating)
    End Sub

    ''' <summary>frm_Transportador opens on the carrier typed here (or a new one) and writes back the one it saves.</summary>
    Private Sub btn_Cadastro_Transportador_Click(sender As Object, e As EventArgs) Handles btn_Cadastro_Transportador.Click
        Try
            ' This screen's Name lets frm_Transportador know where to write the carrier back.
            frm_Nome = Me.Name
            Call Centra_Detalhamento(frm_Transportador)
            ' Once Centra_Detalhamento returns, a numeric code in the field is looked up again so
            ' its description matches.
            If IsNumeric(txt_Transportador.Text) Then
                txt_DescCampo = ""
                Call txt_Transportador_Validating(txt_Transportador, New CancelEventArgs)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Veiculo_Validating(sender As Object, e As CancelEventArgs) Handles txt_Veiculo.Validating
        ' The extra columns after code and description are read below by name from the returned
        ' row.
        Dim TbRetorno = Valida_Codigo(txt_Veiculo, lbl_Veiculo, "SELECT CD_VEICULO, DS_VEICULO, NR_PLACA, DS_UF_SIGLA_PLACA, NR_ANTT, DS_MOTORISTA FROM DBO.SEL_ENTIDADES_VEICULOS WHERE (CD_VEICULO = ?)", e)
        ' Also exits when the same code is left again with its description showing, so plate,
        ' state and ANTT typed by hand are not overwritten then.
        If TbRetorno Is Nothing Then Exit Sub
        ' The vehicle's plate, state, ANTT and driver fill the ticket where the vehicle has them.
        If Not IsDBNull(TbRetorno.Fields("NR_PLACA").Value) Then txt_Placa.Text = TbRetorno.Fields("NR_PLACA").Value
        If Not IsDBNull(TbRetorno.Fields("DS_UF_SIGLA_PLACA").Value) Then txt_UFVeiculo.Text = TbRetorno.Fields("DS_UF_SIGLA_PLACA").Value
        If Not IsDBNull(TbRetorno.Fields("NR_ANTT").Value) Then txt_ANTT.Text = TbRetorno.Fields("NR_ANTT").Value
        ' A driver already typed is kept, while plate, state and ANTT are replaced by the
        ' vehicle's whenever it has them.
        If Trim(txt_Motorista.Text) = "" AndAlso Not IsDBNull(TbRetorno.Fields("DS_MOTORISTA").Value) Then txt_Motorista.Text = TbRetorno.Fields("DS_MOTORISTA").Value
    End Sub

    ''' <summary>frmPesqTransportadorVeiculos lists the vehicles of the carrier typed here.</summary>
    Private Sub btn_Veiculo_Click(sender As Object, e As EventArgs) Handles btn_Veiculo.Click
        ' The vehicle search lists the carrier's vehicles, so without a numeric carrier it is not
        ' opened and the focus goes to the carrier field.
        If Not IsNumeric(txt_Transportador.Text) Then
            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Transportador, "Informe o Transportador do Veículo.")
            txt_Transportador.Focus()
            Exit Sub
        End If
        Call Pesquisa_Ticket(frmPesqTransportadorVeiculos, Me.Name, "frm_Transportador_Veiculos", txt_Veiculo, AddressOf txt_Veiculo_Validating)
    End Sub

    ''' <summary>frmTransportadorVeiculos opens on the vehicle typed here (or a new one) and writes back the one it saves.</summary>
    Private Sub btn_Cadastro_Veiculo_Click(sender As Object, e As EventArgs) Handles btn_Cadastro_Veiculo.Click
        Try
            ' This screen's Name tells frmTransportadorVeiculos where to write the saved vehicle
            ' back.
            frm_Nome = Me.Name
            Call Centra_Detalhamento(frmTransportadorVeiculos)
            If IsNumeric(txt_Veiculo.Text) Then
                txt_DescCampo = ""
                Call txt_Veiculo_Validating(txt_Veiculo, New CancelEventArgs)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Pesos, Graus e Valores"

    ''' <summary>
    ''' Hint text per value field for Valores_GotFocus, keyed by control Name; the 12 keys match
    ''' that handler's Handles list.
    ''' </summary>
    Private ReadOnly Descricao_Valores As New Dictionary(Of String, String) From {
        {"txt_Peso_Entrada", "Peso de Entrada (Kg)."}, {"txt_Peso_Saida", "Peso de Saída (Kg)."}, {"txt_Peso_NFP", "Peso da Nota do Produtor (Kg)."},
        {"txt_Umidade", "Grau de Umidade."}, {"txt_Impureza", "Grau de Impureza."}, {"txt_VlUnitario", "Valor Unitário."},
        {"txt_Motorista", "Nome do Motorista."}, {"txt_Placa", "Placa do Veículo."}, {"txt_UFVeiculo", "UF da Placa."},
        {"txt_ANTT", "ANTT do Veículo."}, {"txt_NFP", "Número da Nota do Produtor."}, {"txt_Obs", "Observações."}}

    Private Sub Valores_GotFocus(sender As Object, e As EventArgs) Handles txt_Peso_Entrada.GotFocus, txt_Peso_Saida.GotFocus, txt_Peso_NFP.GotFocus,
        txt_Umidade.GotFocus, txt_Impureza.GotFocus, txt_VlUnitario.GotFocus, txt_Motorista.GotFocus, txt_Placa.GotFocus, txt_UFVeiculo.GotFocus,
        txt_ANTT.GotFocus, txt_NFP.GotFocus, txt_Obs.GotFocus
        Call ComFocus(sender, Descricao_Valores(sender.Name), 0)
    End Sub

    Private Sub Valores_LostFocus(sender As Object, e As EventArgs) Handles txt_Peso_Entrada.LostFocus, txt_Peso_Saida.LostFocus, txt_Peso_NFP.LostFocus,
        txt_Umidade.LostFocus, txt_Impureza.LostFocus, txt_VlUnitario.LostFocus, txt_Motorista.LostFocus, txt_Placa.LostFocus, txt_UFVeiculo.LostFocus,
        txt_ANTT.LostFocus, txt_NFP.LostFocus, txt_Obs.LostFocus
        Call SemFocus(sender, 1)
    End Sub

    Private Sub Valores_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Peso_Entrada.KeyPress, txt_Peso_Saida.KeyPress, txt_Peso_NFP.KeyPress,
        txt_Umidade.KeyPress, txt_Impureza.KeyPress, txt_VlUnitario.KeyPress
        ' Only the six weight, grade and value fields take NumerosD; the text fields take Letras
        ' instead.
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub Textos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Motorista.KeyPress, txt_Placa.KeyPress, txt_UFVeiculo.KeyPress,
        txt_ANTT.KeyPress, txt_NFP.KeyPress, txt_Obs.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Peso_Entrada_Validating(sender As Object, e As CancelEventArgs) Handles txt_Peso_Entrada.Validating
        ' Weights are shown as whole Kg with thousands grouping.
        Call Valida_Valor(txt_Peso_Entrada, "#,##0", e)
    End Sub

    Private Sub txt_Peso_Saida_Validating(sender As Object, e As CancelEventArgs) Handles txt_Peso_Saida.Validating
        Call Valida_Valor(txt_Peso_Saida, "#,##0", e)
    End Sub

    Private Sub txt_Peso_NFP_Validating(sender As Object, e As CancelEventArgs) Handles txt_Peso_NFP.Validating
        Call Valida_Valor(txt_Peso_NFP, "#,##0", e)
    End Sub

    Private Sub txt_Umidade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Umidade.Validating
        ' Grades are kept to two decimals, which is the precision Percentual_Desconto then
        ' receives.
        Call Valida_Valor(txt_Umidade, "0.00", e)
    End Sub

    Private Sub txt_Impureza_Validating(sender As Object, e As CancelEventArgs) Handles txt_Impureza.Validating
        Call Valida_Valor(txt_Impureza, "0.00", e)
    End Sub

    Private Sub txt_VlUnitario_Validating(sender As Object, e As CancelEventArgs) Handles txt_VlUnitario.Validating
        ' The unit value keeps four decimals; Calcula_Peso rounds only the total to two.
        Call Valida_Valor(txt_VlUnitario, "#,##0.0000", e)
    End Sub

    ''' <summary>A weight, grade or value left: what is not a number is refused; else the net weight is worked out again.</summary>
    Private Sub Valida_Valor(Campo As TextBox, Formato As String, e As CancelEventArgs)
        Try
            ' An empty field is accepted; text that is not a number, or a negative number, is
            ' refused and keeps the focus.
            If Trim(Campo.Text) <> "" AndAlso (Not IsNumeric(Campo.Text) OrElse CDbl(Campo.Text) < 0) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "Valor Inválido.")
                e.Cancel = True
                Exit Sub
            End If
            Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
            ' The text is rewritten in its format before the recalculation, so the rounded value
            ' is the one used: a moisture of 14.567 becomes 14.57.
            If Trim(Campo.Text) <> "" Then Campo.Text = Format(CDbl(Campo.Text), Formato)
            ' Every value field left, accepted or empty, recalculates the weighing, including
            ' fields Calcula_Peso does not read.
            Call Calcula_Peso()

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
