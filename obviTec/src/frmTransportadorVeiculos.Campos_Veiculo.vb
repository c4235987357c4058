' Handles the vehicle fields of the transporter-vehicle form: key filters, code lookups against
' the database, search dialogs and a duplicate-plate check. When the user leaves a code field, its
' Validating handler builds a SQL query, opens an ADODB recordset on the shared CnBanco
' connection, and either shows the description in the matching label or sets an error and keeps
' focus in the field. Pressing the key held in Cd_Campo_Pesq in a code field runs the same handler
' as its search button. Each search handler resets the shared Codigo_Pesquisado to 0 and opens a
' modal search form. It reads that variable only after the form closes.
#Region "Imports"
Imports System.ComponentModel
Imports ADODB
Imports nMivorio.Global
Imports nMivorio.Funcoes
Imports nMivorio.Variaveis
Imports nMivorio.Procedures
Imports nMivorio.FuncoesClientesInscricoesProdutor
Imports nMivorio.ConexaoBd
Imports nMivorio.FormatarDados
Imports nMivorio.ValidarDados
Imports Mivorio.Empresarial.BD
#End Region

Partial Public Class frmTransportadorVeiculos
    Inherits System.Windows.Forms.Form

#Region "Controles"

    ''' <summary>
    ''' Enter in the observations box saves the record. With no numeric code in lbl_Cod it calls
    ''' Gravar(0) at once. With an existing code it asks first, and only when the X_ALTERAR
    ''' permission field is True and btn_Editar is disabled.
    ''' </summary>
    Private Sub txt_OBS_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_OBS.KeyDown
        Try
            ' The test is equality, so only a plain Ctrl combination is ignored here;
            ' Ctrl+Shift+Enter still falls through to the Enter check.
            If e.Modifiers = Keys.Control Then Exit Sub
            If e.KeyCode = Keys.Enter Then
                ' Suppressing the key press keeps the Enter from also reaching the text box as a
                ' typed character.
                e.SuppressKeyPress = True
                If Not IsNumeric(lbl_Cod.Text) Then
                    Gravar(0)
                    ' Gravar may leave lbl_Cod non-numeric, for example if the save does not
                    ' complete, and the handler then stops here.
                    If Not IsNumeric(lbl_Cod.Text) Then Exit Sub
                Else
                    If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                        If Not btn_Editar.Enabled Then
                            ' DefaultButton2 makes "No" the default, so a second Enter pressed in
                            ' the dialog does not save.
                            If MsgBox("Salvar Registro?", MsgBoxStyle.Question + vbYesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = vbYes Then
                                Gravar(0)
                            End If
                        End If
                    End If
                End If
            End If
        Catch Ex As Exception

            Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Sub

    Private Sub txt_Numero_Chassi_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Numero_Chassi.KeyPress

        ' Each typed character is replaced by whatever Letras returns for it, so the same filter
        ' applies to every field wired to Letras in this file.
        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_Modelo_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Modelo.KeyDown

        Try

            ' The search key opens the model search dialog, exactly as clicking btn_Modelo does.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Modelo_Click(sender, e)
            End If

        Catch Ex As Exception

            Call Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    Private Sub txt_Modelo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Modelo.KeyPress

        ' Numeros works on the character code: the key is converted to Int32, filtered, and turned
        ' back into a Char, which replaces the typed key.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_Modelo_Validating(sender As Object, e As CancelEventArgs) Handles txt_Modelo.Validating

        Try

            ' Text equal to txt_DescCampo is left unvalidated, so the label and error state stay
            ' as they are.
            If txt_Modelo.Text = txt_DescCampo Then Exit Sub

            ' Non-numeric text, including an empty box, is not searched. It clears the label and
            ' the error and lets focus leave.
            If IsNumeric(txt_Modelo.Text) Then

                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Modelo."

                ' DoEvents lets the status bar repaint with the waiting message before the query
                ' blocks the UI thread.
                Application.DoEvents()

                Dim Tb As New ADODB.Recordset

                Dim Sql As String

                With Tb
                    .ActiveConnection = CnBanco
                    ' A client-side cursor makes ADO return the real RecordCount, which the test
                    ' below depends on; server-side forward-only cursors report -1.
                    .CursorLocation = CursorLocationEnum.adUseClient

                    ' The text is concatenated straight into the query. The IsNumeric guard above
                    ' is the only check, so typing 12 produces WHERE CD_MODELO_VEICULO = 12.
                    Sql = "SELECT DS_MODELO_VEICULO FROM DBO.TBL_ENTIDADES_VEICULOS_MODELOS WHERE CD_MODELO_VEICULO = " & txt_Modelo.Text

                    Call Abrir_RecordSet(System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name, 0, Tb, Sql)

                    Sql = String.Empty

                    If .RecordCount = 0 Then

                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Modelo, "Nenhum Registro com este Código.")
                        lbl_Modelo.Text = ""
                        ' Cancelling keeps focus in txt_Modelo until the user enters an existing
                        ' code or clears the field.
                        e.Cancel = True

                    Else

                        lbl_Modelo.Text = .Fields("DS_MODELO_VEICULO").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Modelo, "")

                    End If

                    .Close()
                    Tb = Nothing
                End With
                frm_Principal.st_Status.Text = "Pronto."

            Else

                lbl_Modelo.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Modelo, "")

            End If

        Catch Ex As Exception

            Call Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    Private Sub btn_Modelo_Click(sender As Object, e As EventArgs) Handles btn_Modelo.Click

        Try

            ' The form name goes into the shared frm_Nome and Codigo_Pesquisado is reset before
            ' the dialog opens. If the dialog closes without a selection, the > 0 test below fails
            ' and nothing is filled.
            frm_Nome = Me.Name
            Codigo_Pesquisado = 0

            Dim Parametro As New ParametrosPesquisa

            Parametro.tituloFormulario = "Pesquisa de Modelo"

            Parametro.AdicionarColunaGrid("Código", "CD_MODELO_VEICULO", False, 300, True, False, DataGridViewContentAlignment.NotSet)
            Parametro.AdicionarColunaGrid("Descrição de Modelo", "DS_MODELO_VEICULO", True, 800, True, True, DataGridViewContentAlignment.NotSet)

            Parametro.tabelaPesquisa = "TBL_ENTIDADES_VEICULOS_MODELOS"
            ' This query has no WHERE clause, so every model is listed, unlike the owner search,
            ' which filters on X_TRANSPORTADOR.
            Parametro.sqlPesquisa = "SELECT CD_MODELO_VEICULO, DS_MODELO_VEICULO FROM TBL_ENTIDADES_VEICULOS_MODELOS "

            Dim frm_Pesq As New frmPesquisaPadraoPraticagem(Parametro)

            frm_Pesq.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
            ' explicitly here.
            frm_Pesq.Dispose()

            If Codigo_Pesquisado > 0 Then

                ' Passes the chosen code with the table, the target label and text box, and the
                ' description and key column names to fill both controls.
                Call BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_ENTIDADES_VEICULOS_MODELOS", lbl_Modelo, txt_Modelo, "DS_MODELO_VEICULO", "CD_MODELO_VEICULO", "", True)

            End If

        Catch Ex As Exception

            Call Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    Private Sub txt_NrMotor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_NrMotor.KeyPress

        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_Potencia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Potencia.KeyPress

        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_Cambio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Cambio.KeyPress

        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_Proprietario_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Proprietario.KeyDown

        Try

            If e.KeyCode = Cd_Campo_Pesq Then
                ' The search key opens the owner search, as clicking btn_Proprietario does.
                btn_Proprietario_Click(sender, e)
            End If

        Catch Ex As Exception

            Call Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    Private Sub txt_Proprietario_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Proprietario.KeyPress

        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_Proprietario_Validating(sender As Object, e As CancelEventArgs) Handles txt_Proprietario.Validating

        Try

            ' Text equal to txt_DescCampo skips validation, as in the model field.
            If txt_Proprietario.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Proprietario.Text) Then

                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Proprietário."

                Application.DoEvents()

                Dim Tb As New ADODB.Recordset

                Dim Sql As String

                With Tb
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient

                    ' The X_TRANSPORTADOR = 1 filter matches the one in the owner search dialog,
                    ' so any entity offered there also passes this validation. An entity without
                    ' the flag is rejected as if the code did not exist.
                    Sql = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & txt_Proprietario.Text & " AND X_TRANSPORTADOR = 1"

                    Call Abrir_RecordSet(System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name, 0, Tb, Sql)

                    Sql = String.Empty

                    If .RecordCount = 0 Then

                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Proprietario, "Nenhum Registro com este Código.")
                        lbl_Proprietario.Text = ""
                        ' The owner field keeps focus until the code refers to a flagged entity or
                        ' the box is cleared.
                        e.Cancel = True

                    Else

                        lbl_Proprietario.Text = .Fields("DS_ENTIDADE").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Proprietario, "")

                    End If

                    .Close()
                    Tb = Nothing
                End With
                frm_Principal.st_Status.Text = "Pronto."

            Else

                lbl_Proprietario.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Proprietario, "")

            End If

        Catch Ex As Exception

            Call Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    Private Sub btn_Proprietario_Click(sender As Object, e As EventArgs) Handles btn_Proprietario.Click

        Try

            frm_Nome = Me.Name
            Codigo_Pesquisado = 0

            Dim Parametro As New ParametrosPesquisa

            Parametro.tituloFormulario = "Pesquisa de Proprietário"

            Parametro.AdicionarColunaGrid("Código", "CD_ENTIDADE", False, 300, True, False, DataGridViewContentAlignment.NotSet)
            Parametro.AdicionarColunaGrid("Descrição de Proprietário", "DS_ENTIDADE", True, 800, True, True, DataGridViewContentAlignment.NotSet)

            Parametro.tabelaPesquisa = "TBL_ENTIDADES"
            ' Only entities with X_TRANSPORTADOR = 1 appear in the list, matching the Validating
            ' query.
            Parametro.sqlPesquisa = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM TBL_ENTIDADES WHERE X_TRANSPORTADOR = 1"

            Dim frm_Pesq As New frmPesquisaPadraoPraticagem(Parametro)

            frm_Pesq.ShowDialog()
            frm_Pesq.Dispose()

            ' Codigo_Pesquisado was reset to 0 above, so a value left from an earlier search
            ' cannot be picked up here.
            If Codigo_Pesquisado > 0 Then

                Call BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_ENTIDADES", lbl_Proprietario, txt_Proprietario, "DS_ENTIDADE", "CD_ENTIDADE", "", True)

            End If

        Catch Ex As Exception

            Call Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    Private Sub txt_Codigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Codigo.KeyPress

        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_Codigo_Validating(sender As Object, e As CancelEventArgs) Handles txt_Codigo.Validating

        Try

            ' Text equal to txt_DescCampo leaves the code field alone, without loading or clearing
            ' a record.
            If txt_Codigo.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Codigo.Text) Then

                Dim Tb As New ADODB.Recordset

                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Dados."

                Application.DoEvents()

                Dim Sql As String

                With Tb
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient

                    ' For input 25 the query becomes WHERE (CD_VEICULO = 25). It only checks that
                    ' the vehicle exists before the full load.
                    Sql = "SELECT CD_VEICULO FROM DBO.TBL_ENTIDADES_VEICULOS WHERE (CD_VEICULO = " & txt_Codigo.Text & ")"

                    Call Abrir_RecordSet(System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name, 0, Tb, Sql)

                    Sql = String.Empty

                    If .RecordCount > 0 Then

                        ' The found key is stored in the shared Codigo_Pesquisado before Localizar
                        ' runs.
                        Codigo_Pesquisado = .Fields("CD_VEICULO").Value
                        Call Localizar()

                    Else

                        ' An unknown code does not start a new record under that number. The
                        ' message, the cleared box and Novo(0) put the form in new-record state
                        ' instead.
                        MsgBox("Nenhum Registro Localizado!" & vbNewLine & "O Código Digitado é Utilizado Apenas para Pesquisa.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                        ' Focus moves to txt_Transportador only when it is enabled, and before the
                        ' code box is cleared and the form reset.
                        If txt_Transportador.Enabled Then txt_Transportador.Focus()
                        txt_Codigo.Text = ""
                        Call Novo(0)

                    End If

                    .Close()
                    Tb = Nothing
                End With

            End If

            ' The status is reset here on every path, including non-numeric input, where the
            ' waiting text was never set.
            frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception

            Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the save may go on: the plate is blank, the transporter is blank, no other
    ''' vehicle of that transporter has the plate, or the user accepts the duplicate. It returns
    ''' False only when the user refuses. On an exception it also returns False, because the
    ''' function value was never assigned.
    ''' </summary>
    Private Function Verifica_Veiculo_Duplicado(ByVal Nr_Placa As String) As Boolean

        Try

            If Trim(Nr_Placa) = "" Then Verifica_Veiculo_Duplicado = True : Exit Function

            Dim Tb As New ADODB.Recordset
            Dim Sql As String = String.Empty

            With Tb
                .ActiveConnection = CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient

                ' When txt_Codigo holds a value, that vehicle is excluded so an edited record does
                ' not match its own plate. For example, plate ABC1234, transporter 5 and vehicle
                ' 10 only find other vehicles of transporter 5 with that plate.
                If Trim(txt_Transportador.Text) <> "" Then
                    If Trim(txt_Codigo.Text) <> "" Then
                        ' Single quotes in the plate are doubled for the SQL literal. CLng throws
                        ' if either box holds non-numeric text, which sends control to the Catch
                        ' and a False result.
                        Sql = "SELECT CD_VEICULO, NR_PLACA FROM [dbo].[TBL_ENTIDADES_VEICULOS] " &
                                "WHERE NR_PLACA = '" & Replace(Nr_Placa, "'", "''") & "' " &
                                "AND CD_TRANSPORTADOR = " & CLng(txt_Transportador.Text).ToString() & " " &
                                "AND CD_VEICULO != " & CLng(txt_Codigo.Text).ToString() & ""

                    Else
                        Sql = "SELECT CD_VEICULO, NR_PLACA FROM [dbo].[TBL_ENTIDADES_VEICULOS] " &
                                "WHERE NR_PLACA = '" & Replace(Nr_Placa, "'", "''") & "' " & "AND CD_TRANSPORTADOR = " & CLng(txt_Transportador.Text).ToString() & ""
                    End If
                Else
                    ' Without a transporter there is nothing to compare against, so the check
                    ' passes without querying.
                    Verifica_Veiculo_Duplicado = True : Exit Function
                End If

                Call Abrir_RecordSet(System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name, 0, Tb, Sql)

                Sql = String.Empty

                If .RecordCount > 0 Then
                    ' The message shows the CD_VEICULO of the first matching row only.
                    ' DefaultButton2 makes refusing the duplicate the default answer.
                    If MsgBox("Placa já Cadastrada Para Esse Transportador Para o Veículo: " & .Fields("CD_VEICULO").Value & vbCr & vbCr & "Confirma Cadastrar Placa Duplicada?", MsgBoxStyle.Question + vbYesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = vbYes Then
                        .Close()
                        Verifica_Veiculo_Duplicado = True
                        Exit Function
                    End If

                    ' Exit Function skips the Close further down, so each early exit closes the
                    ' recordset itself.
                    .Close()
                    Verifica_Veiculo_Duplicado = False
                    Exit Function

                End If

                .Close()
                Verifica_Veiculo_Duplicado = True
            End With

        Catch Ex As Exception

            Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Function

    Private Sub txt_Placa_Validating(sender As Object, e As CancelEventArgs) Handles txt_Placa.Validating

        Try

            ' A non-blank plate clears the error indicator. A blank plate leaves any existing
            ' error in place and never cancels the focus change.
            If Trim(txt_Placa.Text) <> "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Placa, "")

            End If

        Catch Ex As Exception

            Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    Private Sub txt_NrPeso_Bruto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_NrPeso_Bruto.KeyPress

        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_NrPeso_Bruto_Validating(sender As Object, e As CancelEventArgs) Handles txt_NrPeso_Bruto.Validating

        Try

            ' Formata_Campos runs only when the gross weight is left blank; a filled value is not
            ' changed here.
            If Trim(txt_NrPeso_Bruto.Text) = "" Then Call Formata_Campos()

        Catch Ex As Exception

            Call Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    Private Sub txt_TaraVeiculo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_TaraVeiculo.KeyPress

        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_TaraVeiculo_Validating(sender As Object, e As CancelEventArgs) Handles txt_TaraVeiculo.Validating

        Try

            ' Same rule as gross weight: only a blank tare triggers Formata_Campos.
            If Trim(txt_TaraVeiculo.Text) = "" Then Call Formata_Campos()

        Catch Ex As Exception

            Call Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    Private Sub txt_Vl_Aquisicao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Vl_Aquisicao.KeyPress

        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_Vl_Aquisicao_Validating(sender As Object, e As CancelEventArgs) Handles txt_Vl_Aquisicao.Validating

        Try

            ' Same rule for the acquisition value: only a blank entry triggers Formata_Campos.
            If Trim(txt_Vl_Aquisicao.Text) = "" Then Call Formata_Campos()

        Catch Ex As Exception

            Call Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    Private Sub txt_Conta_Gerencial_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Conta_Gerencial.KeyDown

        Try

            ' The search key opens the management-account search, as clicking btn_Conta_Gerencial
            ' does.
            If e.KeyCode = Cd_Campo_Pesq Then btn_Conta_Gerencial_Click(sender, e)

        Catch Ex As Exception

            Call Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to txt_Conta_Gerencial.KeyPress and applies the
    ''' Numeros filter used by the other code fields.
    ''' </summary>
    Private Sub txt_Conta_Credito_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Conta_Gerencial.KeyPress

        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_Conta_Gerencial_Validating(sender As Object, e As CancelEventArgs) Handles txt_Conta_Gerencial.Validating

        Try

            ' Unlike the other code fields, there is no txt_DescCampo check, so any numeric text
            ' is looked up.
            If IsNumeric(txt_Conta_Gerencial.Text) Then

                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Conta Gerencial."

                Application.DoEvents()

                Dim Tb As New ADODB.Recordset

                Dim Sql As String

                With Tb
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient
                End With

                ' Account codes belong to a company: the same CD_CONTA_GERENCIAL is accepted only
                ' with a row for the current Codigo_Empresa. Code 300 with company 2 must exist as
                ' that exact pair.
                Sql = "SELECT DS_CONTA_GERENCIAL FROM DBO.TBL_CONTABIL_PLANO_CONTAS_GERENCIAL WHERE CD_CONTA_GERENCIAL = " & txt_Conta_Gerencial.Text & " AND CD_EMPRESA = " & Codigo_Empresa

                ' The recordset is opened directly rather than through Abrir_RecordSet. With the
                ' client-side cursor set above, ADO supplies a static cursor regardless of the
                ' dynamic type requested, so RecordCount is reliable.
                Tb.Open(Sql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                Sql = String.Empty

                If Tb.RecordCount = 0 Then

                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Conta_Gerencial, "Nenhum Registro com este Código")
                    lbl_Conta_Gerencial.Text = ""
                    ' As in the other lookups, an unknown account keeps focus in the field.
                    e.Cancel = True

                Else

                    lbl_Conta_Gerencial.Text = Tb.Fields("DS_CONTA_GERENCIAL").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Conta_Gerencial, "")

                End If

                Tb.Close()
                Tb = Nothing
                frm_Principal.st_Status.Text = "Pronto."

            Else

                lbl_Conta_Gerencial.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Conta_Gerencial, "")

            End If

        Catch Ex As Exception

            Call Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    Private Sub btn_Conta_Gerencial_Click(sender As Object, e As EventArgs) Handles btn_Conta_Gerencial.Click

        Try

            frm_Nome = Me.Name
            Codigo_Pesquisado = 0

            Dim Parametro As New ParametrosPesquisa
            Dim frm_Pesq As frmPesquisaPadraoPraticagem

            Parametro.tituloFormulario = "Pesquisa de Conta Gerencial"

            Parametro.AdicionarColunaGrid("Código", "CD_CONTA_GERENCIAL", False, 300, True, False, DataGridViewContentAlignment.NotSet)
            Parametro.AdicionarColunaGrid("Descrição de Conta Gerencial", "DS_CONTA_GERENCIAL", True, 800, True, True, DataGridViewContentAlignment.NotSet)

            Parametro.tabelaPesquisa = "TBL_CONTABIL_PLANO_CONTAS_GERENCIAL"
            ' The list is limited to the current company, matching the Validating query, so a code
            ' picked here also passes validation.
            Parametro.sqlPesquisa = $"SELECT CD_CONTA_GERENCIAL, DS_CONTA_GERENCIAL FROM TBL_CONTABIL_PLANO_CONTAS_GERENCIAL WHERE CD_EMPRESA = {Codigo_Empresa}"

            frm_Pesq = New frmPesquisaPadraoPraticagem(Parametro)

            frm_Pesq.ShowDialog()
            frm_Pesq.Dispose()

            ' A dialog closed without a selection leaves Codigo_Pesquisado at the 0 set above, and
            ' the label is not touched.
            If Codigo_Pesquisado > 0 Then

                Call BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_CONTABIL_PLANO_CONTAS_GERENCIAL", lbl_Conta_Gerencial, txt_Conta_Gerencial, "DS_CONTA_GERENCIAL", "CD_CONTA_GERENCIAL", "", True)

            End If

        Catch Ex As Exception

            Call Trata_Erros($"{Ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)

        End Try

    End Sub

    Private Sub txt_Centro_Custo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Centro_Custo.KeyPress

        ' The cost-center code box uses the same Numeros key filter as the other numeric code
        ' fields.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

#End Region

End Class
