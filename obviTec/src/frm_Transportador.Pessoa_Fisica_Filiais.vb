' Part of the transport entity form that filters keystrokes in its text boxes, looks up typed
' codes for region, city and federal activity, opens search dialogs, and checks whether a CNPJ/CPF
' is already registered. The search dialogs and the duplicate check exchange the chosen entity
' code through the shared Codigo_Pesquisado, which each dialog handler resets to 0 before opening.
' Validating handlers query the database through ADODB recordsets, show the description in a
' label, and flag problems through frm_Principal.ErrorProvider. Most handlers send exceptions to
' Trata_Erros with the current method name instead of raising them.
Imports ADODB
Imports Mivorio.Empresarial
Imports Mivorio.Empresaria.DBO
Imports System.Text

Partial Public Class frm_Transportador
    Inherits System.Windows.Forms.Form

    Private Sub txt_Regiao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Regiao.KeyPress

        ' Convert.ToInt32 turns the typed char into its UTF-16 code (for example '7' becomes 55),
        ' which is passed to Numeros; the result is converted back to a char and replaces the
        ' keystroke.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_Origem_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Origem.KeyDown

        Try
            ' The key whose code is held in Cd_Campo_Pesq opens the same origin search as the
            ' button, so the user can search without leaving the keyboard.
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Origem_Click(sender, e)
            End If
        Catch ex As Exception
            ' GetCurrentMethod().Name adds the handler's own name to the message, so the error
            ' report shows which event failed.
            Call Mivorio.Empresarial.Utilitarios.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try


    End Sub

    Private Sub txt_Origem_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Origem.KeyPress

        ' Same Numeros filter as the region field, keeping the origin code field to what Numeros
        ' lets through.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_Pai_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Pai.KeyPress

        ' Each name-like field passes the typed char through Letras, and the returned char
        ' replaces the keystroke.
        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_Mae_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Mae.KeyPress

        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_Conjuge_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Conjuge.KeyPress

        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_EmpresaTrabalho_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_EmpresaTrabalho.KeyPress

        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_Escolaridade_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Escolaridade.KeyPress

        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_Naturalidade_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Naturalidade.KeyPress

        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_Profissao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Profissao.KeyPress

        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_Atividade_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Atividade.KeyDown

        ' No Try here; exceptions thrown inside btn_Atividade_Click are still caught by that
        ' method's own handler.
        If e.KeyCode = Cd_Campo_Pesq Then
            Call btn_Atividade_Click(sender, e)
        End If

    End Sub

    Private Sub txt_Atividade_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Atividade.KeyPress

        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_DtAniversario_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_DtAniversario.KeyPress

        ' The birthday field uses the same Letras filter as the name fields, not Numeros.
        e.KeyChar = Letras(e.KeyChar)

    End Sub

    ''' <summary>
    ''' Reads the per-user switch that turns branch-list maintenance on or off in
    ''' Verifica_CNPJ_CPF_Duplicado; the user is taken from Codigo_Usuario.
    ''' </summary>
    Private Function IsValidarFiliaisPermitidas() As Boolean
        Return retornarValorConsulta(Of Boolean)($"SELECT X_VALIDAR_CLIENTES_FILIAL FROM TBL_CONFIGURACOES_PADRAO_SISTEMA WHERE CD_USUARIO = {Codigo_Usuario}", False, False)
    End Function
    ''' <summary>
    ''' Returns the entity's raw branch list as stored in DS_FILIAL_ENTIDADE, which the code treats
    ''' as codes joined by semicolons.
    ''' </summary>
    Private Function ObterFiliaisPermitidasAgrupadas(codigoPesquisado As Integer) As String
        Return retornarValorConsulta(Of String)($"SELECT DS_FILIAL_ENTIDADE FROM TBL_ENTIDADES WHERE CD_ENTIDADE = {codigoPesquisado}", Nothing, False)
    End Function
    ''' <summary>
    ''' Splits the stored list into whole codes, so "1;13" becomes {"1","13"}. Membership is then
    ''' tested per element rather than by substring.
    ''' </summary>
    Private Function ObterFiliaisPermitidasSegregadas(codigoPesquisado As Integer) As List(Of String)
        Dim CaractereSeparador As Char = ";"c
        Return Me.ObterFiliaisPermitidasAgrupadas(codigoPesquisado).Split(CaractereSeparador).ToList
    End Function
    ''' <summary>
    ''' Returns True when the branch is not yet in the entity's list. For list "1;13" and branch 3,
    ''' "3" matches no element, so the result is True; for branch 13 it is False.
    ''' </summary>
    Private Function ValidarFiliaisPermitidasTransportador(codigoPesquisado As Integer, codigoFilial As Integer) As Boolean
        Return Not Me.ObterFiliaisPermitidasSegregadas(codigoPesquisado).Contains(CStr(codigoFilial))
    End Function

    ''' <summary>
    ''' Looks up entities whose CNPJ/CPF matches txt_NrCNPJ. On a match it informs the user, may add
    ''' the current branch to that entity's allowed list, and loads the record through Localizar.
    ''' </summary>
    Private Sub Verifica_CNPJ_CPF_Duplicado()

        Dim Consulta_sql As String
        Dim RG_Consulta As New ADODB.Recordset

        Try

            frm_Principal.st_Status.Text = "Aguarde... Verificando CNPJ/CPF."
            ' DoEvents lets the status bar repaint before the query blocks the UI thread.
            System.Windows.Forms.Application.DoEvents()

            With RG_Consulta
                .ActiveConnection = CnBanco
                .CursorLocation = CursorLocationEnum.adUseClientBatch
            End With
            ' Single quotes are doubled so the typed text stays inside the SQL string literal. The
            ' same database function is applied to both the stored and typed numbers, so they are
            ' compared on its output rather than their raw text.
            Consulta_sql = "SELECT CD_ENTIDADE, NR_CPFCNPJ, DS_ENTIDADE, NR_IE, DS_FILIAL_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE DBO.LIMPAR_CNPJ_ALFANUMERICO(NR_CPFCNPJ) = DBO.LIMPAR_CNPJ_ALFANUMERICO('" & Replace(txt_NrCNPJ.Text, "'", "''") & "')"
            Call Abrir_RecordSet(System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name, 0, RG_Consulta, Consulta_sql)
            Consulta_sql = ""

            Dim builder As StringBuilder = New StringBuilder
            Dim codigosPermitidos As String = ""

            ' Only the first returned row is read, even if several entities match.
            If RG_Consulta.RecordCount > 0 Then

                ' A NULL branch list reads as DBNull, whose ToString is "", so the branch line and
                ' the list update below are both skipped.
                If RG_Consulta.Fields("DS_FILIAL_ENTIDADE").Value.ToString <> "" Then
                    codigosPermitidos = CType(RG_Consulta.Fields("DS_FILIAL_ENTIDADE").Value, String)
                    ' The stored separator ";" is shown as ",", for example "1;3" appears as
                    ' "Permitida nas filiais: 1,3".
                    builder.Append($"Permitida nas filiais: {Replace(RG_Consulta.Fields("DS_FILIAL_ENTIDADE").Value, ";", ",")}")
                End If

                MsgBox("CNPJ Já Cadastrado. Para a Entidade: " & RG_Consulta.Fields("CD_ENTIDADE").Value & " - " &
                RG_Consulta.Fields("DS_ENTIDADE").Value & vbCr & builder.ToString & vbCr & "Pesquisando Registro.", MsgBoxStyle.Information, My.Application.Info.Title)

                System.Windows.Forms.Application.DoEvents()

                If txt_Codigo.Enabled = True Then
                    txt_Codigo.Focus()
                End If

                ' The found code goes into the shared Codigo_Pesquisado before the branch check
                ' and Localizar run, and both of those take this value.
                Codigo_Pesquisado = RG_Consulta.Fields("CD_ENTIDADE").Value

                ' The list is only extended when the entity already has a non-empty list and the
                ' current user's configuration enables branch validation.
                If Not String.IsNullOrEmpty(codigosPermitidos) AndAlso Me.IsValidarFiliaisPermitidas Then
                    If Me.ValidarFiliaisPermitidasTransportador(Codigo_Pesquisado, Codigo_Filial) Then
                        ' Appends the current branch to the list read above. For list "1;3" and
                        ' Codigo_Filial 5, the column becomes "1;3;5".
                        CnBanco.Execute($"UPDATE TBL_ENTIDADES SET DS_FILIAL_ENTIDADE = '{codigosPermitidos};{Codigo_Filial}' WHERE CD_ENTIDADE = {Codigo_Pesquisado}")
                    End If
                End If

                Localizar()

            Else

                ' This path exits early, so it closes the recordset and resets the status itself
                ' instead of reaching the shared cleanup below.
                RG_Consulta.Close()
                RG_Consulta = Nothing
                frm_Principal.st_Status.Text = "Pronto."

                Exit Sub

            End If

            RG_Consulta.Close()
            RG_Consulta = Nothing

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Mivorio.Empresarial.Utilitarios.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Blank or whitespace-only text gets an error icon, but e.Cancel is left unset, so focus can
    ''' still leave the field.
    ''' </summary>
    Private Sub txt_Fantasia_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Fantasia.Validating

        Try

            If Trim(txt_Fantasia.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Fantasia, "Nome Fantasia é Obrigatório.")
                Exit Sub
            End If

            ' Passing an empty message clears any earlier error icon on the field.
            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Fantasia, "")

            If txt_Fantasia.Text = "" Then txt_Fantasia.Text = txt_Entidade.Text

        Catch ex As Exception
            Call Mivorio.Empresarial.Utilitarios.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Numeric input must match a TBL_REGIAO row; anything else, including an empty field, clears
    ''' the label and the error and is accepted.
    ''' </summary>
    Private Sub txt_Regiao_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Regiao.Validating

        Dim Consulta_sql As String
        Dim RG_Consulta As New ADODB.Recordset

        Try

            ' Text equal to Utilitarios.txt_DescCampo skips validation entirely, leaving the label
            ' and error state as they were.
            If txt_Regiao.Text = Mivorio.Empresarial.Utilitarios.txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Regiao.Text) = True Then

                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Região."
                System.Windows.Forms.Application.DoEvents()

                With RG_Consulta
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClientBatch
                End With
                ' Only reached after IsNumeric passes, so the text is placed in the SQL unquoted
                ' as a number.
                Consulta_sql = "SELECT CD_REGIAO, DS_REGIAO FROM DBO.TBL_REGIAO WHERE CD_REGIAO = " & txt_Regiao.Text
                Call Abrir_RecordSet(System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name, 0, RG_Consulta, Consulta_sql)
                Consulta_sql = ""

                If RG_Consulta.RecordCount = 0 Then

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Regiao, "Nenhuma Região com este Código.")
                    lbl_Regiao.Text = ""
                    ' Cancelling keeps focus in the field until an existing region code is
                    ' entered.
                    e.Cancel = True

                Else

                    lbl_Regiao.Text = RG_Consulta.Fields("DS_REGIAO").Value

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Regiao, "")

                End If

                RG_Consulta.Close()
                RG_Consulta = Nothing
                frm_Principal.st_Status.Text = "Pronto."

            Else

                lbl_Regiao.Text = ""

                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Regiao, "")

            End If

        Catch ex As Exception
            Call Mivorio.Empresarial.Utilitarios.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Same required-field rule as the fantasy name: the error is flagged but focus is not held.
    ''' </summary>
    Private Sub txt_Bairro_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Bairro.Validating

        Try

            If Trim(txt_Bairro.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Bairro, "Nome do Bairro é Obrigatório.")
                Exit Sub
            End If

            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Bairro, "")

        Catch ex As Exception
            Call Mivorio.Empresarial.Utilitarios.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Empty or non-numeric text is flagged as required without cancelling. A numeric code that
    ''' matches no row sets e.Cancel, which holds focus.
    ''' </summary>
    Private Sub txt_Cidade_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Cidade.Validating

        Dim Consulta_sql As String
        Dim RG_Consulta As New ADODB.Recordset

        Try

            If txt_Cidade.Text = "" Then

                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "Código da Cidade é Obrigatório.")
                Exit Sub

            End If

            ' Checked after the empty test, so an empty field is flagged even though this marker
            ' text would skip the lookup.
            If txt_Cidade.Text = Mivorio.Empresarial.Utilitarios.txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Cidade.Text) = True Then

                With RG_Consulta
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClientBatch
                End With
                Consulta_sql = "SELECT CD_CIDADE, DS_CIDADE, DS_UF FROM DBO.TBL_ENDERECO_CIDADES WHERE CD_CIDADE = " & txt_Cidade.Text
                Call Abrir_RecordSet(System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name, 0, RG_Consulta, Consulta_sql)
                Consulta_sql = ""

                If RG_Consulta.RecordCount = 0 Then

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "Nenhuma Cidade com este Código.")
                    lbl_Cidade.Text = ""
                    e.Cancel = True

                Else

                    ' The label shows city and state joined by a slash, for example DS_CIDADE
                    ' "Campinas" and DS_UF "SP" give "Campinas/SP".
                    lbl_Cidade.Text = RG_Consulta.Fields("DS_CIDADE").Value & "/" & RG_Consulta.Fields("DS_UF").Value

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "")

                    ' A valid city also clears any error shown on the CEP field.
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_CEP, "")

                End If

                RG_Consulta.Close()
                RG_Consulta = Nothing

            Else

                lbl_Cidade.Text = ""

                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "Código da Cidade é Obrigatório.")

            End If

        Catch ex As Exception
            Call Mivorio.Empresarial.Utilitarios.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub txt_Atividade_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Atividade.Validating

        Dim Consulta_sql As String
        Dim RG_Consulta As New ADODB.Recordset

        Try

            ' Same flow as the region check: the marker text skips it, a numeric code must exist,
            ' and other text is accepted with the label cleared.
            If txt_Atividade.Text = Mivorio.Empresarial.Utilitarios.txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Atividade.Text) = True Then

                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Atividade Federal."
                System.Windows.Forms.Application.DoEvents()

                With RG_Consulta
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClientBatch
                End With
                Consulta_sql = "SELECT CD_ATIVIDADE_FEDERAL, DS_ATIVIDADE_FEDERAL FROM DBO.TBL_ATIVIDADE_FEDERAL WHERE CD_ATIVIDADE_FEDERAL = " & txt_Atividade.Text
                Call Abrir_RecordSet(System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name, 0, RG_Consulta, Consulta_sql)
                Consulta_sql = ""

                If RG_Consulta.RecordCount = 0 Then

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Atividade, "Nenhuma Atividade com este Código.")
                    lbl_Atividade.Text = ""
                    ' Holds focus on the field while the activity code does not exist in
                    ' TBL_ATIVIDADE_FEDERAL.
                    e.Cancel = True

                Else

                    lbl_Atividade.Text = RG_Consulta.Fields("DS_ATIVIDADE_FEDERAL").Value

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Atividade, "")

                End If

                RG_Consulta.Close()
                RG_Consulta = Nothing
                frm_Principal.st_Status.Text = "Pronto."

            Else

                lbl_Atividade.Text = ""

                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Atividade, "")

            End If

        Catch ex As Exception
            Call Mivorio.Empresarial.Utilitarios.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub btn_Cidade_Click(sender As Object, e As EventArgs) Handles btn_Cidade.Click

        Try

            ' Stores this form's name in the shared frm_Nome before opening the city search, which
            ' Centra_Pesquisa opens with the name "frm_Cidades".
            frm_Nome = Me.Name

            Call Mivorio.Empresarial.Utilitarios.Centra_Pesquisa(frm_PesqCidade, "frm_Cidades")

        Catch ex As Exception
            Call Mivorio.Empresarial.Utilitarios.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub btn_Regiao_Click(sender As Object, e As EventArgs) Handles btn_Regiao.Click

        Try

            frm_Nome = Me.Name

            ' Reset so that a value still above zero after the dialog closes is taken as a new
            ' selection, and closing without choosing skips the fill step.
            Codigo_Pesquisado = 0

            Dim parametros As ParametrosPesquisa

            parametros = New ParametrosPesquisa()
            parametros.tituloFormulario = "Pesquisa de Região"
            ' Two grid columns are configured, code and description, with widths 300 and 800; the
            ' other flags are passed to AdicionarColunaGrid as given.
            parametros.AdicionarColunaGrid("Código", "CD_REGIAO", False, 300, True, False, DataGridViewContentAlignment.NotSet)
            parametros.AdicionarColunaGrid("Descrição da Região", "DS_REGIAO", True, 800, True, True, DataGridViewContentAlignment.NotSet)
            parametros.tabelaPesquisa = "TBL_REGIAO"
            parametros.sqlPesquisa = "SELECT CD_REGIAO, DS_REGIAO FROM TBL_REGIAO "

            Dim pesquisa = New frmPesquisaPadraoPraticagem(parametros)
            ' ShowDialog blocks until the search closes, so Codigo_Pesquisado is read only after
            ' the user has finished.
            pesquisa.ShowDialog()
            pesquisa.Dispose()

            If Codigo_Pesquisado > 0 Then

                ' Fills txt_Regiao and lbl_Regiao from TBL_REGIAO for the chosen code, using
                ' DS_REGIAO as the description and CD_REGIAO as the key.
                Call BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_REGIAO", lbl_Regiao, txt_Regiao, "DS_REGIAO", "CD_REGIAO", "", True)

            End If

        Catch ex As Exception
            Call Mivorio.Empresarial.Utilitarios.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub btn_Origem_Click(sender As Object, e As EventArgs) Handles btn_Origem.Click

        Try

            frm_Nome = Me.Name

            ' Same reset-open-check sequence as the region search, here against
            ' TBL_ENTIDADES_ORIGENS.
            Codigo_Pesquisado = 0

            Dim parametros As ParametrosPesquisa

            parametros = New ParametrosPesquisa()
            parametros.tituloFormulario = "Pesquisa de Origem"
            parametros.AdicionarColunaGrid("Código", "CD_ORIGEM", False, 300, True, False, DataGridViewContentAlignment.NotSet)
            parametros.AdicionarColunaGrid("Descrição da Origem", "DS_ORIGEM", True, 800, True, True, DataGridViewContentAlignment.NotSet)
            parametros.tabelaPesquisa = "TBL_ENTIDADES_ORIGENS"
            parametros.sqlPesquisa = "SELECT CD_ORIGEM, DS_ORIGEM FROM TBL_ENTIDADES_ORIGENS "

            Dim pesquisa = New frmPesquisaPadraoPraticagem(parametros)
            pesquisa.ShowDialog()
            pesquisa.Dispose()
            ' A selection fills txt_Origem and lbl_Origem with the chosen origin.
            If Codigo_Pesquisado > 0 Then

                Call BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_ENTIDADES_ORIGENS", lbl_Origem, txt_Origem, "DS_ORIGEM", "CD_ORIGEM", "", True)

            End If

        Catch ex As Exception
            Call Mivorio.Empresarial.Utilitarios.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub btn_Atividade_Click(sender As Object, e As EventArgs) Handles btn_Atividade.Click

        Try

            frm_Nome = Me.Name

            ' Cleared before the dialog so that a stale code, such as one left by
            ' Verifica_CNPJ_CPF_Duplicado, is not mistaken for a choice.
            Codigo_Pesquisado = 0

            Dim parametros As ParametrosPesquisa

            parametros = New ParametrosPesquisa()
            parametros.tituloFormulario = "Pesquisa de Atividade Federal"
            parametros.AdicionarColunaGrid("Código", "CD_ATIVIDADE_FEDERAL", False, 300, True, False, DataGridViewContentAlignment.NotSet)
            parametros.AdicionarColunaGrid("Descrição da Atividade Federal", "DS_ATIVIDADE_FEDERAL", True, 800, True, True, DataGridViewContentAlignment.NotSet)
            parametros.tabelaPesquisa = "TBL_ATIVIDADE_FEDERAL"
            parametros.sqlPesquisa = "SELECT CD_ATIVIDADE_FEDERAL, DS_ATIVIDADE_FEDERAL FROM TBL_ATIVIDADE_FEDERAL "

            Dim pesquisa As New frmPesquisaPadraoPraticagem(parametros)
            pesquisa.ShowDialog()
            pesquisa.Dispose()

            If Codigo_Pesquisado > 0 Then
                ' Writes the chosen activity into txt_Atividade and lbl_Atividade, following the
                ' same pattern as the other searches.
                BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_ATIVIDADE_FEDERAL", lbl_Atividade, txt_Atividade, "DS_ATIVIDADE_FEDERAL", "CD_ATIVIDADE_FEDERAL", "", True)
            End If

        Catch ex As Exception
            Call Mivorio.Empresarial.Utilitarios.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub web_DocumentCompleted()

    End Sub

    ''' <summary>
    ''' Disposes the frm_PesqInscricoes instance; any failure is reported through Trata_Erros rather
    ''' than raised to the caller.
    ''' </summary>
    Private Sub frm_PesqInscricoes_Closed()

        Try

            frm_PesqInscricoes.Dispose()

        Catch ex As Exception
            Call Mivorio.Empresarial.Utilitarios.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

End Class
