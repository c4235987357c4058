' Code-entry fields for product, executor, pilot, responsible, aircraft and team on the aerial
' application report form, each handled with the same pattern. On focus, ComFocus and SemFocus are
' called; each keystroke is replaced by what Numeros returns; and the search key set in
' Variaveis.Cd_Campo_Pesq opens the matching search form, as the button beside the field does. On
' Validating, a numeric code is looked up in the database and its description is shown in the
' paired label. A code with no record keeps focus in the box and flags it through
' frm_Principal.ErrorProvider. Every handler sends exceptions to Trata_Erros, tagged with the
' handler's name.
Partial Public Class frm_Rel_Aplicacao_Aerea
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the material description for the typed product code. Executor, pilot, responsible,
    ''' aircraft and team repeat these same steps with their own table and label.
    ''' </summary>
    Private Sub txt_Produto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Produto.Validating
        Try
            ' Text equal to Variaveis.txt_DescCampo skips the lookup entirely, leaving the label
            ' and any error mark as they are.
            If txt_Produto.Text = Variaveis.txt_DescCampo Then Exit Sub

            ' IsNumeric is False for an empty box, so clearing the field takes the Else branch:
            ' the label is emptied and the error is cleared without touching the database.
            If IsNumeric(txt_Produto.Text) Then

                Dim Sql_Texto As String
                Dim rsConsulta As New ADODB.Recordset
                rsConsulta.ActiveConnection = ConexaoBd.CnBanco
                ' A client-side cursor fetches the whole result, so RecordCount below gives the
                ' real row count; a server-side cursor can report -1 and would never match the
                ' zero test.
                rsConsulta.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                ' The typed text is placed into the WHERE clause exactly as entered, so the lookup
                ' depends on IsNumeric having accepted it.
                Sql_Texto = "SELECT DS_MATERIAL FROM DBO.TBL_MATERIAIS WHERE CD_MATERIAL = " & txt_Produto.Text
                rsConsulta.Open(Sql_Texto, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Try

                Sql_Texto = String.Empty
                ' Setting e.Cancel keeps focus in the text box until a code that exists is typed
                ' or the field is cleared.
                If rsConsulta.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Nenhum Registro este Código.")
                    e.Cancel = True
                Else
                    ' A null description cannot convert to the label's String, so it raises an
                    ' error; the Finally closes the recordset and the outer Catch reports it.
                    lbl_Produto.Text = rsConsulta.Fields("DS_MATERIAL").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "")
                End If
                Finally

                ' This is reached whenever Open succeeds, even if reading the field fails. An
                ' error from Open jumps to the Catch instead.
                rsConsulta.Close()
                rsConsulta = Nothing
                End Try
            Else
                ' A non-numeric entry clears the old description, so the label never shows a name
                ' left over from a previous code.
                lbl_Produto.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "")
            End If

        Catch ex As Exception
            ' An exception here leaves e.Cancel False, so focus may move on even though no
            ' description was loaded.
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Produto_Click(sender As Object, e As EventArgs) Handles btn_Produto.Click
        Try
            ' frm_Nome is set before the search form opens, so it is already in place while
            ' Centra_Pesquisa runs. Mid keeps at most the first 23 characters: a form named
            ' frm_Rel_Aplicacao_Aerea, exactly 23 characters, gives back its whole name.
            frm_Nome = Mid(Me.Name, 1, 23)
            ' The product search uses its own form, frm_PesqMateriais, so no suffix is added to
            ' frm_Nome here.
            Call Centra_Pesquisa(frm_PesqMateriais, "")
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Executor_GotFocus(sender As Object, e As EventArgs) Handles txt_Executor.GotFocus
        ' ComFocus on entry and SemFocus on exit form a pair; both receive the same flag value 1
        ' for every field on this form.
        Call ComFocus(txt_Executor, "Código Executor.", 1)
    End Sub

    Private Sub txt_Executor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Executor.KeyPress
        ' The typed character goes to Numeros as its UTF-16 code, and the code returned replaces
        ' the key, so any filtering or blocking of keys is decided entirely inside Numeros.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Executor_LostFocus(sender As Object, e As EventArgs) Handles txt_Executor.LostFocus
        ' Undoes what ComFocus did when the field gained focus.
        Call SemFocus(txt_Executor, 1)
    End Sub

    Private Sub txt_Executor_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Executor.KeyDown
        Try
            ' Pressing the search key works the same as clicking the button; the KeyEventArgs is
            ' passed on as plain EventArgs, which the click handler ignores.
            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then
                Call btn_Executor_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as the product field, but the executor is read from the SEL_ENTIDADES source.
    ''' </summary>
    Private Sub txt_Executor_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Executor.Validating
        Try
            If txt_Executor.Text = Variaveis.txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Executor.Text) Then

                Dim Sql_Texto As String
                Dim rsConsulta As New ADODB.Recordset
                rsConsulta.ActiveConnection = ConexaoBd.CnBanco
                rsConsulta.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                ' Executor and pilot are checked against SEL_ENTIDADES, while the responsible
                ' field uses TBL_ENTIDADES, so a code can be accepted in one field and refused in
                ' the other.
                Sql_Texto = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.SEL_ENTIDADES WHERE CD_ENTIDADE = " & txt_Executor.Text
                rsConsulta.Open(Sql_Texto, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Try

                Sql_Texto = String.Empty
                If rsConsulta.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Executor, "Nenhum Registto com este Código")
                    e.Cancel = True
                Else
                    lbl_Executor.Text = rsConsulta.Fields("DS_ENTIDADE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Executor, "")
                End If
                Finally

                rsConsulta.Close()
                rsConsulta = Nothing
                End Try
            Else
                lbl_Executor.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Executor, "")
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Executor, pilot and responsible share frm_PesqEntidades; only the suffix added to frm_Nome
    ''' tells which field the search was opened for.
    ''' </summary>
    Private Sub btn_Executor_Click(sender As Object, e As EventArgs) Handles btn_Executor.Click
        Try
            ' For a form named frm_Rel_Aplicacao_Aerea this sets frm_Nome to
            ' frm_Rel_Aplicacao_Aerea_Executor.
            frm_Nome = Mid(Me.Name, 1, 23) & "_Executor"
            Call Centra_Pesquisa(frm_PesqEntidades, "")
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Piloto_GotFocus(sender As Object, e As EventArgs) Handles txt_Piloto.GotFocus
        Call ComFocus(txt_Piloto, "Código Piloto.", 1)
    End Sub

    Private Sub txt_Piloto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Piloto.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Piloto_LostFocus(sender As Object, e As EventArgs) Handles txt_Piloto.LostFocus
        Call SemFocus(txt_Piloto, 1)
    End Sub

    Private Sub txt_Piloto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Piloto.KeyDown
        Try
            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then
                Call btn_Piloto_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the executor field, with the same source and the same description column.
    ''' </summary>
    Private Sub txt_Piloto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Piloto.Validating
        Try
            If txt_Piloto.Text = Variaveis.txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Piloto.Text) Then

                Dim Sql_Texto As String
                Dim rsConsulta As New ADODB.Recordset
                rsConsulta.ActiveConnection = ConexaoBd.CnBanco
                rsConsulta.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                ' This is the same query as the executor's; only the target label and the error
                ' text differ.
                Sql_Texto = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.SEL_ENTIDADES WHERE CD_ENTIDADE = " & txt_Piloto.Text
                rsConsulta.Open(Sql_Texto, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Try

                Sql_Texto = String.Empty
                If rsConsulta.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Piloto, "Nenhum Registro com este Código")
                    e.Cancel = True
                Else
                    lbl_Piloto.Text = rsConsulta.Fields("DS_ENTIDADE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Piloto, "")
                End If
                Finally

                rsConsulta.Close()
                rsConsulta = Nothing
                End Try
            Else
                lbl_Piloto.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Piloto, "")
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Piloto_Click(sender As Object, e As EventArgs) Handles btn_Piloto.Click
        Try
            ' The _Piloto suffix sets this search apart from the executor one, which opens the
            ' same frm_PesqEntidades.
            frm_Nome = Mid(Me.Name, 1, 23) & "_Piloto"
            Call Centra_Pesquisa(frm_PesqEntidades, "")
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Responsavel_GotFocus(sender As Object, e As EventArgs) Handles txt_Responsavel.GotFocus
        Call ComFocus(txt_Responsavel, "Código do Respondavel.", 1)
    End Sub

    Private Sub txt_Responsavel_LostFocus(sender As Object, e As EventArgs) Handles txt_Responsavel.LostFocus
        Call SemFocus(txt_Responsavel, 1)
    End Sub

    Private Sub txt_Responsavel_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Responsavel.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Responsavel_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Responsavel.KeyDown
        Try
            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then
                Call btn_Responsavel_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The Handles clause binds this to txt_Responsavel whatever the method is called, but the name
    ''' reported to Trata_Erros is the method's own spelling, txt_Respondavel_Validating.
    ''' </summary>
    Private Sub txt_Respondavel_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Responsavel.Validating
        Try
            If txt_Responsavel.Text = Variaveis.txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Responsavel.Text) Then

                Dim Sql_Texto As String
                Dim rsConsulta As New ADODB.Recordset
                rsConsulta.ActiveConnection = ConexaoBd.CnBanco
                rsConsulta.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                ' Only DS_ENTIDADE is selected, read from TBL_ENTIDADES rather than the
                ' SEL_ENTIDADES source that the executor and pilot use.
                Sql_Texto = "SELECT DS_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & txt_Responsavel.Text
                rsConsulta.Open(Sql_Texto, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Try

                Sql_Texto = String.Empty
                If rsConsulta.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Responsavel, "Nenhum Registro este Código.")
                    e.Cancel = True
                Else
                    lbl_Responsavel.Text = rsConsulta.Fields("DS_ENTIDADE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Responsavel, "")
                End If
                Finally

                rsConsulta.Close()
                rsConsulta = Nothing
                End Try
            Else
                lbl_Responsavel.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Responsavel, "")
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Responsavel_Click(sender As Object, e As EventArgs) Handles btn_Responsavel.Click
        Try
            frm_Nome = Mid(Me.Name, 1, 23) & "_Responsavel"
            ' This is the only search call here that passes a non-empty second argument,
            ' frm_Responsavel, together with the _Responsavel suffix in frm_Nome.
            Call Centra_Pesquisa(frm_PesqEntidades, "frm_Responsavel")
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Aeronave_GotFocus(sender As Object, e As EventArgs) Handles txt_Aeronave.GotFocus
        Call ComFocus(txt_Aeronave, "Código da Aeronave.", 1)
    End Sub

    Private Sub txt_Aeronave_LostFocus(sender As Object, e As EventArgs) Handles txt_Aeronave.LostFocus
        Call SemFocus(txt_Aeronave, 1)
    End Sub

    Private Sub txt_Aeronave_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Aeronave.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Aeronave_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Aeronave.KeyDown
        Try
            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then
                Call btn_Aeronave_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The aircraft lookup fills its label from two columns instead of one.
    ''' </summary>
    Private Sub txt_Aeronave_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Aeronave.Validating
        Try
            If txt_Aeronave.Text = Variaveis.txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Aeronave.Text) Then

                Dim Sql_Texto As String
                Dim rsConsulta As New ADODB.Recordset
                rsConsulta.ActiveConnection = ConexaoBd.CnBanco
                rsConsulta.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                Sql_Texto = "SELECT DS_MODELO, DS_PREFIXO FROM DBO.TBL_AVIACAO_AERONAVE WHERE CD_AERONAVE = " & txt_Aeronave.Text
                rsConsulta.Open(Sql_Texto, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Try

                Sql_Texto = String.Empty
                If rsConsulta.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Aeronave, "Nenhum Registro este Código.")
                    e.Cancel = True
                Else
                    ' Model and prefix are joined with a slash, so model M1 with prefix P1 shows
                    ' as M1/P1. A null in either column makes the conversion to the label's String
                    ' fail, and that error goes to the outer Catch.
                    lbl_Aeronave.Text = rsConsulta.Fields("DS_MODELO").Value & "/" & rsConsulta.Fields("DS_PREFIXO").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Aeronave, "")
                End If
                Finally

                rsConsulta.Close()
                rsConsulta = Nothing
                End Try
            Else
                lbl_Aeronave.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Aeronave, "")
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Aeronave_Click(sender As Object, e As EventArgs) Handles btn_Aeronave.Click
        Try
            ' No suffix is needed because aircraft has its own search form,
            ' frm_PesqAviacao_Aeronave.
            frm_Nome = Mid(Me.Name, 1, 23)
            Call Centra_Pesquisa(frm_PesqAviacao_Aeronave, "")
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Equipe_GotFocus(sender As Object, e As EventArgs) Handles txt_Equipe.GotFocus
        Call ComFocus(txt_Equipe, "Código da Equipe.", 1)
    End Sub

    Private Sub txt_Equipe_LostFocus(sender As Object, e As EventArgs) Handles txt_Equipe.LostFocus
        Call SemFocus(txt_Equipe, 1)
    End Sub

    Private Sub txt_Equipe_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Equipe.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Equipe_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Equipe.KeyDown
        Try
            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then
                Call btn_Equipe_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The team code is checked against TBL_AVIACAO_EQUIPES, and DS_EQUIPE fills lbl_Equipe.
    ''' </summary>
    Private Sub txt_Equipe_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Equipe.Validating
        Try
            If txt_Equipe.Text = Variaveis.txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Equipe.Text) Then

                Dim Sql_Texto As String
                Dim rsConsulta As New ADODB.Recordset
                rsConsulta.ActiveConnection = ConexaoBd.CnBanco
                rsConsulta.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                ' As in the other lookups, the numeric text is placed into the query unquoted.
                Sql_Texto = "SELECT DS_EQUIPE FROM DBO.TBL_AVIACAO_EQUIPES WHERE CD_EQUIPE = " & txt_Equipe.Text
                rsConsulta.Open(Sql_Texto, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Try

                Sql_Texto = String.Empty
                If rsConsulta.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Equipe, "Nenhum Registro este Código.")
                    e.Cancel = True
                Else
                    lbl_Equipe.Text = rsConsulta.Fields("DS_EQUIPE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Equipe, "")
                End If
                Finally

                rsConsulta.Close()
                rsConsulta = Nothing
                End Try
            Else
                lbl_Equipe.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Equipe, "")
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Equipe_Click(sender As Object, e As EventArgs) Handles btn_Equipe.Click
        Try
            ' The team search has its own form, so frm_Nome gets no suffix, as with product and
            ' aircraft.
            frm_Nome = Mid(Me.Name, 1, 23)
            Call Centra_Pesquisa(frm_PesqAviacao_Equipes, "")
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the report generation in Aviacao. It reads no field itself, so any error from Aviacao
    ''' is only reported through Trata_Erros and does not stop the form.
    ''' </summary>
    Private Sub btn_Executar_Click(sender As Object, e As EventArgs) Handles btn_Executar.Click
        Try
            Call Aviacao()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

End Class
