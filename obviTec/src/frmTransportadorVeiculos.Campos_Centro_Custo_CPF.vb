' Backs the cost-centre and CPF inputs of this form. A cost-centre code can be typed and then
' checked on Validating by querying SEL_CUSTOS_CENTRO_CUSTOS for the current company. It can also
' be picked in the search dialog, which the search key opens too and which reports its choice
' through the shared Codigo_Pesquisado. The CPF box filters keys through Funcoes.Numeros, and on
' Validating its text is stripped, checked and reformatted. Each handler sends its errors to
' Trata_Erros with the handler's name.
Partial Public Class frmTransportadorVeiculos
    Inherits System.Windows.Forms.Form

    Private Sub txt_Centro_Custo_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Centro_Custo.KeyDown

        Try

            ' Variaveis.Cd_Campo_Pesq holds the key that opens the search; the KeyEventArgs can
            ' stand in for the click's EventArgs because it derives from it.
            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then
                btn_Centro_Custo_Click(sender, e)
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub txt_Centro_Custo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Centro_Custo.Validating

        Try

            ' Text equal to Variaveis.txt_DescCampo counts as nothing entered, so no lookup runs
            ' and no error is set.
            If txt_Centro_Custo.Text = Variaveis.txt_DescCampo Then
                Exit Sub
            End If

            ' Non-numeric text, including empty, clears the description and the error instead of
            ' failing validation.
            If IsNumeric(txt_Centro_Custo.Text) Then

                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Centro de Custo."
                ' DoEvents lets the status text paint before the query blocks the UI thread.
                Application.DoEvents()

                Dim sql As String

                Dim Tabela As New ADODB.Recordset
                Tabela.ActiveConnection = CnBanco
                ' A client-side cursor makes RecordCount a real count below, whereas a server-side
                ' cursor can report -1.
                Tabela.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                ' CDbl then invariant formatting normalises the code, so text such as 007 is sent
                ' as 7 with a dot for any decimal part.
                sql = "SELECT DS_CENTRO_CUSTO FROM DBO.SEL_CUSTOS_CENTRO_CUSTOS WHERE CD_CENTRO_CUSTO = " & CDbl(txt_Centro_Custo.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " AND CD_EMPRESA = " & Codigo_Empresa
                Tabela.Open(sql, CursorType:=ADODB.CursorTypeEnum.adOpenDynamic, LockType:=ADODB.LockTypeEnum.adLockReadOnly)

                sql = String.Empty

                If Tabela.RecordCount = 0 Then
                    Provider_Erro(frm_Principal.ErrorProvider, txt_Centro_Custo, "Nenhum Registro com este Código.")
                    ' Cancel keeps focus in the box until a matching or non-numeric value is
                    ' entered.
                    e.Cancel = True
                Else

                    ' Only the first returned row's description is shown.
                    lbl_Centro_Custo.Text = Tabela.Fields("DS_CENTRO_CUSTO").Value
                    Provider_Erro(frm_Principal.ErrorProvider, txt_Centro_Custo, "")

                End If

                Tabela.Close()
                Tabela = Nothing

            Else
                lbl_Centro_Custo.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txt_Centro_Custo, "")

            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub


    Private Sub btn_Centro_Custo_Click(sender As Object, e As EventArgs) Handles btn_Centro_Custo.Click

        Try

            ' The search form reads frm_Nome and writes Codigo_Pesquisado; resetting the code to 0
            ' means a dialog closed without a pick changes nothing.
            frm_Nome = Me.Name
            Codigo_Pesquisado = 0

            Dim frm As frmPesquisaPadraoPraticagem
            Dim obj As New ParametrosPesquisa

            obj.tituloFormulario = "Pesquisa de Centro de Custo"
            obj.AdicionarColunaGrid("Código", "CD_CENTRO_CUSTO", False, 300, True, False, DataGridViewContentAlignment.NotSet)
            obj.AdicionarColunaGrid("Descrição do Centro de Custo", "DS_CENTRO_CUSTO", True, 800, True, True, DataGridViewContentAlignment.NotSet)
            obj.tabelaPesquisa = "SEL_CUSTOS_CENTRO_CUSTOS"
            obj.sqlPesquisa = "SELECT CD_CENTRO_CUSTO, DS_CENTRO_CUSTO FROM SEL_CUSTOS_CENTRO_CUSTOS "

            frm = New frmPesquisaPadraoPraticagem(obj)
            frm.ShowDialog()
            ' Once the dialog is disposed, the choice can only be read from Codigo_Pesquisado.
            frm.Dispose()

            If Codigo_Pesquisado > 0 Then
                Call BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "SEL_CUSTOS_CENTRO_CUSTOS", lbl_Centro_Custo, txt_Centro_Custo, "DS_CENTRO_CUSTO", "CD_CENTRO_CUSTO", "", True)
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub txt_Placa_Reboque_Extra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Placa_Reboque_Extra.KeyPress
        ' Each typed character is replaced by whatever Funcoes.Letras returns for it.
        e.KeyChar = Funcoes.Letras(e.KeyChar)
    End Sub

    Private Sub txt_AnttReboque_Extra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_AnttReboque_Extra.KeyPress
        e.KeyChar = Funcoes.Letras(e.KeyChar)
    End Sub

    Private Sub txtCPF_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtCPF.Validating

        Try

            Dim cpf As String = Trim(txtCPF.Text)

            ' Blank input sets no error and leaves any earlier error message in place.
            If Not String.IsNullOrEmpty(cpf) Then

                If cpf = Variaveis.txt_DescCampo Then
                    Exit Sub
                End If

                ' Separators are removed, so 123.456.789-09 becomes the 11 digits 12345678909.
                cpf = cpf.Replace(".", "").Replace("/", "").Replace("-", "")

                ' A wrong length only sets the error; unlike the cost-centre box, Cancel is never
                ' set, so focus can still leave.
                If Len(cpf) <> 11 Then
                    Provider_Erro(frm_Principal.ErrorProvider, txtCPF, "Informe um CNPJ ou CPF Válido..")
                ElseIf Len(cpf) = 11 Then
                    If nMivorioEmpresarial.Funcoes.CPF_Valido(cpf) Then
                        ' Valid digits are rewritten in mask form from Mid slices 1-3, 4-6, 7-9
                        ' and 10-11, turning 12345678909 into 123.456.789-09.
                        txtCPF.Text = String.Format("{0}.{1}.{2}-{3}", Mid(cpf, 1, 3), Mid(cpf, 4, 3), Mid(cpf, 7, 3), Mid(cpf, 10, 2))
                        Provider_Erro(frm_Principal.ErrorProvider, txtCPF, "")
                    Else
                        ' The message quotes the box text as typed, before separators were
                        ' stripped.
                        Provider_Erro(frm_Principal.ErrorProvider, txtCPF, "O Número " & txtCPF.Text & " é um CPF Informado é Inválido.")
                    End If
                End If

            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub txtCPF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCPF.KeyPress
        ' The key goes to its character code, through Funcoes.Numeros and back to a Char, so
        ' Numeros must return a valid code.
        e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

End Class
