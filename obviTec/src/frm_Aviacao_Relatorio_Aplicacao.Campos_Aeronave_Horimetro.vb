' Handles the input fields of this report form: five code boxes (aircraft, team, service type,
' product, harvest) are resolved against database tables, and the remaining boxes hold free text,
' a date and two hour-meter readings. Each box follows the same event chain. GotFocus calls
' ComFocus, KeyPress passes the typed character through a filter helper, and KeyDown on the search
' key opens the matching lookup form. Validating then checks the text and reports through
' Provider_Erro on the shared ErrorProvider of frm_Principal. The code lookups all use the shared
' connection CnBanco, and any exception is passed to Trata_Erros together with the handler's name.
Imports ADODB

Partial Public Class frm_Aviacao_Relatorio_Aplicacao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when focus tries to leave the aircraft box. A blank or non-numeric entry only reports
    ''' an error. A numeric code with no matching row sets e.Cancel, which keeps focus in the box
    ''' until the code is corrected.
    ''' </summary>
    Private Sub txt_Aeronave_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Aeronave.Validating
        Try
            ' Trim makes an entry of only spaces count as blank. This branch reports the error and
            ' clears the description label but does not cancel, so focus can still leave an empty
            ' box.
            If Trim(txt_Aeronave.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Aeronave, "O Código do Aeronave é Obrigatório.")
                lbl_Aeronave.Text = "" : Exit Sub
            End If

            ' Text equal to txt_DescCampo skips every later check and keeps the label as it is.
            ' This test sits after the blank test, so a blank box is still flagged.
            If txt_Aeronave.Text = txt_DescCampo Then Exit Sub

            ' VB's IsNumeric gates the query, so text such as "12" reaches the database while
            ' letters fall to the Else branch.
            If IsNumeric(txt_Aeronave.Text) = True Then
                Dim Rst_Consulta As New ADODB.Recordset
                With Rst_Consulta
                    .ActiveConnection = CnBanco
                    ' A client-side cursor gives a real RecordCount after Open; with a server-side
                    ' cursor ADO may report -1, and the zero test below would never fire.
                    .CursorLocation = CursorLocationEnum.adUseClient

                    Dim Sql_Narrativa As String
                    ' The typed code is concatenated straight into the statement, so "12" gives
                    ' "... WHERE CD_AERONAVE = 12".
                    Sql_Narrativa = "SELECT DS_MODELO, DS_PREFIXO FROM DBO.TBL_AVIACAO_AERONAVE WHERE CD_AERONAVE = " & txt_Aeronave.Text
                    Rst_Consulta.Open(Sql_Narrativa, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Sql_Narrativa = String.Empty

                    ' Zero rows means the code does not exist. Cancelling here is the only case in
                    ' this handler that holds focus in the box.
                    If Rst_Consulta.RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Aeronave, "Nenhum Registro este Código.")
                        e.Cancel = True

                    Else
                        ' The label joins the two columns with a slash, so model "A" and prefix
                        ' "B" show as "A/B". The empty message passed next is the call used on
                        ' every successful path.
                        lbl_Aeronave.Text = Rst_Consulta.Fields("DS_MODELO").Value & "/" & Rst_Consulta.Fields("DS_PREFIXO").Value

                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Aeronave, "")
                    End If

                    ' The recordset is closed inside the With block and then set to Nothing, so
                    ' each validation opens a fresh one on CnBanco.
                    Rst_Consulta.Close()
                End With
                Rst_Consulta = Nothing

            Else
                ' A non-numeric entry clears any description left from an earlier valid code, so
                ' the label never shows a name for text that was not looked up.
                lbl_Aeronave.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Aeronave, "Código da Aeronave é Obrigatório.")
            End If

        Catch Ex As Exception
            ' Errors are reported with the handler name appended. e.Cancel is not set on this
            ' path, so focus moves on after a failure.
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the aircraft lookup form. It is shared by the button and, in the other fields, by the
    ''' search key in KeyDown.
    ''' </summary>
    Private Sub btn_Aeronave_Click(sender As System.Object, e As System.EventArgs) Handles btn_Aeronave.Click
        Try
            ' frm_Nome is set before Centra_Pesquisa runs, so the shared variable already holds
            ' this form's name when the lookup form opens.
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqAviacao_Aeronave, "")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Equipe_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Equipe.GotFocus
        ' The third argument is 1 for the code boxes and 0 for the free-text, date and hour-meter
        ' boxes; LostFocus always passes 1.
        Call ComFocus(txt_Equipe, "Código da Equipe.", 1)
    End Sub

    Private Sub txt_Equipe_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Equipe.LostFocus
        Call SemFocus(txt_Equipe, 1)
    End Sub

    Private Sub txt_Equipe_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Equipe.KeyPress
        ' The character code is sent through Numeros and the result replaces the typed key, so
        ' whatever Numeros returns is what the box receives.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Equipe_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Equipe.KeyDown
        Try
            ' Pressing the key held in Cd_Campo_Pesq calls the button handler directly, passing
            ' the KeyEventArgs as its EventArgs, so the key and the button follow one path.
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Equipe_Click(sender, e)
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other code boxes there is no blank test. Empty text is not numeric, so it lands
    ''' in the Else branch, which clears the label with an empty message, making the team optional.
    ''' </summary>
    Private Sub txt_Equipe_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Equipe.Validating
        Try
            If txt_Equipe.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Equipe.Text) = True Then
                Dim Rst_Consulta As New ADODB.Recordset
                With Rst_Consulta
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient

                    Dim Sql_Narrativa As String
                    ' Same lookup pattern as the aircraft box, against TBL_AVIACAO_EQUIPES. A
                    ' missing code cancels, and a found code shows DS_EQUIPE.
                    Sql_Narrativa = "SELECT DS_EQUIPE FROM DBO.TBL_AVIACAO_EQUIPES WHERE CD_EQUIPE = " & txt_Equipe.Text
                    Rst_Consulta.Open(Sql_Narrativa, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Sql_Narrativa = String.Empty

                    If Rst_Consulta.RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Equipe, "Nenhum Registro este Código.")
                        e.Cancel = True

                    Else
                        lbl_Equipe.Text = Rst_Consulta.Fields("DS_EQUIPE").Value

                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Equipe, "")
                    End If

                    Rst_Consulta.Close()
                End With
                Rst_Consulta = Nothing

            Else
                ' Non-numeric or empty text passes an empty message rather than an error, so this
                ' box never blocks or flags on those inputs.
                lbl_Equipe.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Equipe, "")
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Equipe_Click(sender As System.Object, e As System.EventArgs) Handles btn_Equipe.Click
        Try
            frm_Nome = Me.Name
            ' Opens the team lookup after recording this form's name, in the same order as the
            ' aircraft button.
            Call Centra_Pesquisa(frm_PesqAviacao_Equipes, "")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Tipo_Servico_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Tipo_Servico.GotFocus
        Call ComFocus(txt_Tipo_Servico, "Código do Tipo de Serviço.", 1)
    End Sub

    Private Sub txt_Tipo_Servico_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Tipo_Servico.LostFocus
        Call SemFocus(txt_Tipo_Servico, 1)
    End Sub

    ''' <summary>
    ''' Same numeric key filter as the other code boxes.
    ''' </summary>
    Private Sub txt_Tipo_Servico_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Tipo_Servico.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Tipo_Servico_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Tipo_Servico.KeyDown
        Try
            ' The search key reuses the service-type button handler.
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Tipo_Servico_Click(sender, e)
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the aircraft validation: a blank entry is flagged without cancelling, text equal to
    ''' txt_DescCampo is skipped, and a numeric code is looked up, cancelling only when no row
    ''' matches.
    ''' </summary>
    Private Sub txt_Tipo_Servico_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Tipo_Servico.Validating
        Try
            If Trim(txt_Tipo_Servico.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Tipo_Servico, "O Código do Tipo de Serviço é Obrigatório.")
                lbl_Tipo_Servico.Text = "" : Exit Sub
            End If

            If txt_Tipo_Servico.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Tipo_Servico.Text) = True Then
                Dim Rst_Consulta As New ADODB.Recordset
                With Rst_Consulta
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient

                    Dim Sql_Narrativa As String
                    ' For the code 3 this runs "... WHERE CD_TIPO = 3" and shows DS_TIPO from the
                    ' single expected row.
                    Sql_Narrativa = "SELECT DS_TIPO FROM DBO.TBL_AVIACAO_TIPO_SERVICO WHERE CD_TIPO = " & txt_Tipo_Servico.Text
                    Rst_Consulta.Open(Sql_Narrativa, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Sql_Narrativa = String.Empty

                    If Rst_Consulta.RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Tipo_Servico, "Nenhum Registro este Código.")
                        e.Cancel = True

                    Else
                        lbl_Tipo_Servico.Text = Rst_Consulta.Fields("DS_TIPO").Value

                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Tipo_Servico, "")
                    End If

                    Rst_Consulta.Close()
                End With
                Rst_Consulta = Nothing

            Else
                lbl_Tipo_Servico.Text = ""
                ' Non-numeric text clears the label and is flagged, but focus is still allowed to
                ' leave.
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Tipo_Servico, "Código do Tipo do Serviço é Obrigatório.")
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Tipo_Servico_Click(sender As System.Object, e As System.EventArgs) Handles btn_Tipo_Servico.Click
        Try
            frm_Nome = Me.Name
            ' Opens the service-type lookup once frm_Nome holds this form's name.
            Call Centra_Pesquisa(frm_PesqAviacao_Tipo_Servico, "")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Produto_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Produto.GotFocus
        Call ComFocus(txt_Produto, "Código do Produto.", 1)
    End Sub

    Private Sub txt_Produto_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Produto.LostFocus
        Call SemFocus(txt_Produto, 1)
    End Sub

    Private Sub txt_Produto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Produto.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Produto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Produto.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Produto_Click(sender, e)
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Product codes are checked against the general materials table TBL_MATERIAIS, not an aviation
    ''' table, using the same blank, skip, lookup and cancel sequence.
    ''' </summary>
    Private Sub txt_Produto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Produto.Validating
        Try
            If Trim(txt_Produto.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "O Código do Produto é Obrigatório.")
                lbl_Produto.Text = "" : Exit Sub
            End If

            If txt_Produto.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Produto.Text) = True Then
                Dim Rst_Consulta As New ADODB.Recordset
                With Rst_Consulta
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient

                    Dim Sql_Narrativa As String
                    Sql_Narrativa = "SELECT DS_MATERIAL FROM DBO.TBL_MATERIAIS WHERE CD_MATERIAL = " & txt_Produto.Text
                    Rst_Consulta.Open(Sql_Narrativa, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Sql_Narrativa = String.Empty

                    If Rst_Consulta.RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Nenhum Registro este Código.")
                        e.Cancel = True

                    Else
                        ' DS_MATERIAL from the first row becomes the description shown beside the
                        ' product code.
                        lbl_Produto.Text = Rst_Consulta.Fields("DS_MATERIAL").Value

                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "")
                    End If

                    Rst_Consulta.Close()
                End With
                Rst_Consulta = Nothing

            Else
                lbl_Produto.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Código do Produto é Obrigatório.")
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Produto_Click(sender As System.Object, e As System.EventArgs) Handles btn_Produto.Click
        Try
            frm_Nome = Me.Name
            ' The product button opens frm_PesqMateriais, the lookup form for that same materials
            ' table.
            Call Centra_Pesquisa(frm_PesqMateriais, "")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Safra_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Safra.GotFocus
        Call ComFocus(txt_Safra, "Código da Safra.", 1)
    End Sub

    Private Sub txt_Safra_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Safra.LostFocus
        Call SemFocus(txt_Safra, 1)
    End Sub

    Private Sub txt_Safra_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Safra.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Safra_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Safra.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Safra_Click(sender, e)
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The harvest code follows the same pattern against TBL_CEREAIS_SAFRAS, so harvests come from
    ''' a table outside the aviation set.
    ''' </summary>
    Private Sub txt_Safra_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Safra.Validating
        Try
            If Trim(txt_Safra.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "O Código da Safra é Obrigatório.")
                lbl_Safra.Text = "" : Exit Sub
            End If

            If txt_Safra.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Safra.Text) = True Then
                Dim Rst_Consulta As New ADODB.Recordset
                With Rst_Consulta
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient

                    Dim Sql_Narrativa As String
                    Sql_Narrativa = "SELECT DS_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE CD_SAFRA = " & txt_Safra.Text
                    Rst_Consulta.Open(Sql_Narrativa, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Sql_Narrativa = String.Empty

                    If Rst_Consulta.RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "Nenhum Registro este Código.")
                        ' Only a numeric code with no matching harvest holds focus; blank and
                        ' non-numeric entries are flagged but let focus leave.
                        e.Cancel = True

                    Else
                        lbl_Safra.Text = Rst_Consulta.Fields("DS_SAFRA").Value

                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "")
                    End If

                    Rst_Consulta.Close()
                End With
                Rst_Consulta = Nothing

            Else
                lbl_Safra.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "O Código da Safra é Obrigatório.")
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Safra_Click(sender As System.Object, e As System.EventArgs) Handles btn_Safra.Click
        Try
            frm_Nome = Me.Name
            ' Opens the harvest lookup after setting frm_Nome.
            Call Centra_Pesquisa(frm_PesqCereais_Safras, "")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Pista_Uso_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Pista_Uso.GotFocus
        ' Free-text box. ComFocus gets 0 here, as for every box that is not a code lookup.
        Call ComFocus(txt_Pista_Uso, "Pista de Uso.", 0)
    End Sub

    Private Sub txt_Pista_Uso_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Pista_Uso.KeyPress
        ' Free-text boxes pass the raw character to Letras rather than its integer code as the
        ' numeric boxes do.
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Pista_Uso_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Pista_Uso.LostFocus
        Call SemFocus(txt_Pista_Uso, 1)
    End Sub

    ''' <summary>
    ''' The runway field is optional. Blank text does nothing at all, and non-blank text only calls
    ''' Provider_Erro with an empty message. Nothing here cancels.
    ''' </summary>
    Private Sub txt_Pista_Uso_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Pista_Uso.Validating
        Try
            If txt_Pista_Uso.Text = txt_DescCampo Then Exit Sub

            If Trim(txt_Pista_Uso.Text) <> "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Pista_Uso, "")
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Veiculante_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Veiculante.GotFocus
        Call ComFocus(txt_Veiculante, "Veiculante.", 0)
    End Sub

    Private Sub txt_Veiculante_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Veiculante.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Veiculante_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Veiculante.LostFocus
        Call SemFocus(txt_Veiculante, 1)
    End Sub

    ''' <summary>
    ''' Same optional handling as the runway box: only non-blank text triggers the empty-message
    ''' call.
    ''' </summary>
    Private Sub txt_Veiculante_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Veiculante.Validating
        Try
            If txt_Veiculante.Text = txt_DescCampo Then Exit Sub

            If Trim(txt_Veiculante.Text) <> "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Veiculante, "")
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Data_Lancamento_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Data_Lancamento.GotFocus
        Call ComFocus(txt_Data_Lancamento, "Data Lancamento.", 0)
    End Sub

    Private Sub txt_Data_Lancamento_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Data_Lancamento.KeyPress
        ' The date box uses the numeric key filter, so any separators must come from Format_Data
        ' during validation.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Data_Lancamento_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Data_Lancamento.LostFocus
        Call SemFocus(txt_Data_Lancamento, 1)
    End Sub

    ''' <summary>
    ''' This box has no txt_DescCampo test. Blank text is flagged without cancelling. Non-blank text
    ''' is passed to Format_Data, and only a False result keeps focus in the box.
    ''' </summary>
    Private Sub txt_Data_Lancamento_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Data_Lancamento.Validating
        Try
            If Trim(txt_Data_Lancamento.Text) <> "" Then
                ' Format_Data receives the box itself as well as its text, so it has access to the
                ' control when it formats or rejects the entry.
                If Format_Data(txt_Data_Lancamento, txt_Data_Lancamento.Text) = False Then
                    e.Cancel = True
                End If

            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Data_Lancamento, "Data Lancameto é Obrigatório.")
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Obs_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Obs.GotFocus
        Call ComFocus(txt_Obs, "Observação.", 0)
    End Sub

    Private Sub txt_Obs_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Obs.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Obs_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Obs.LostFocus
        Call SemFocus(txt_Obs, 1)
    End Sub

    ''' <summary>
    ''' Observation text is never rejected. Apart from the txt_DescCampo case, every exit from the
    ''' box makes the empty-message call.
    ''' </summary>
    Private Sub txt_Obs_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Obs.Validating
        Try
            If txt_Obs.Text = txt_DescCampo Then Exit Sub

            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Obs, "")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Hora_Inicial_Horimetro_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Hora_Inicial_Horimetro.GotFocus
        Call ComFocus(txt_Hora_Inicial_Horimetro, "Hora Inicial Horimetro.", 0)
    End Sub

    Private Sub txt_Hora_Inicial_Horimetro_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Hora_Inicial_Horimetro.KeyPress
        ' The hour-meter boxes use NumerosD instead of Numeros, a separate filter from the
        ' whole-number code boxes.
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Hora_Inicial_Horimetro_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Hora_Inicial_Horimetro.LostFocus
        Call SemFocus(txt_Hora_Inicial_Horimetro, 1)
    End Sub

    ''' <summary>
    ''' Leaving the initial hour-meter box calls Formata_Campos unless the text equals
    ''' txt_DescCampo. Nothing here cancels, so an unusual value never holds focus.
    ''' </summary>
    Private Sub txt_Hora_Inicial_Horimetro_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Hora_Inicial_Horimetro.Validating
        Try
            If txt_Hora_Inicial_Horimetro.Text = txt_DescCampo Then Exit Sub

            Call Formata_Campos()

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Hora_Final_Horimetro_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Hora_Final_Horimetro.GotFocus
        Call ComFocus(txt_Hora_Final_Horimetro, "Hora Final Horimetro.", 0)
    End Sub

    Private Sub txt_Hora_Final_Horimetro_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Hora_Final_Horimetro.KeyPress
        ' The final hour-meter box shares the NumerosD key filter with the initial reading.
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

End Class
