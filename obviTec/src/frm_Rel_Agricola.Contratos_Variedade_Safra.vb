' Builds and runs the contracts report on the agricultural report form. Contratos validates the
' date range and the required fields, turns each filled filter box into an SQL condition, and
' replaces the current user's rows in TMP_CEREAIS_CONTRATOS with the matching rows of
' SRE_CEREAIS_CONTRATOS. It calls Relatorio only when that copy produced rows. Code boxes accept
' several codes separated by ";", which Lista_Codigos turns into OR chains. The variety, class and
' harvest boxes share one pattern: keystroke filtering, a lookup key that opens the search form,
' and a Validating step that looks the code up and shows its description in the neighbouring
' label.
Imports System.Math
Imports System.Windows.Forms
Imports System.Globalization
Imports obviTec.Procedures
Imports obviTec.Variaveis
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports rptDocument = CrystalDecisions.CrystalReports.Engine.ReportDocument
Imports Microsoft.Office.Interop
Imports obviTec.Interop.Microsoft.Office
Imports Mivorio.Empresarial.DBO

Partial Public Class frm_Rel_Agricola
    Inherits System.Windows.Forms.Form

#Region "Métodos Privados Contratos"

    Private Sub Contratos()
        Try
            ' Setting the status text and then calling DoEvents lets the status bar repaint before
            ' the blocking work that follows; the same pair is repeated before each long step.
            frm_Principal.st_Status.Text = "Aguarde... Definindo Filtros."

            Application.DoEvents()

            ' Each failed check only marks its control on the shared ErrorProvider, and the
            ' decision to stop is taken once below, so every problem is marked in one pass.
            If Not IsDate(txt_DtInicial.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "Informe a Data Inicial.")
            End If

            If Not IsDate(txt_DtFinal.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtFinal, "Informe a Data Final.")
            End If

            ' The order check runs only when both dates parse. When they are in order, the mark on
            ' txt_DtInicial is cleared, which also removes a "Data Final inferior" message left by
            ' an earlier attempt.
            If IsDate(txt_DtInicial.Text) And IsDate(txt_DtFinal.Text) Then
                If CDate(txt_DtFinal.Text) < CDate(txt_DtInicial.Text) Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "Data Final inferior a Data Inicial.")
                Else
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "")
                End If
            End If

            ' Verifica_ErrorProvider reports whether any control on this form still carries an
            ' error. If one does, the user is told, focus moves to the marked field, and nothing
            ' is queried or deleted.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                Call Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            ' CD_LANCAMENTO > 0 seeds the filter so that every later condition can be appended the
            ' same way, with a leading " AND ".
            Dim Filtro As String = "(CD_LANCAMENTO > 0)"

            ' This per-user setting from TBL_CONFIGURACOES_PADRAO_SISTEMA makes the production
            ' unit box mandatory when it is true.
            Dim xUnidadeProdutiva = RepositorioBaseEmpresarial.ObterInstancia.BuscarPorQuery(Of Boolean)($"SELECT X_UNIDADE_PRODUTIVA_OBRIGATORIA FROM TBL_CONFIGURACOES_PADRAO_SISTEMA WHERE CD_USUARIO = {Codigo_Usuario}")

            If xUnidadeProdutiva = True Then
                If txtUnidadeProdutiva.Text = "" Then
                    ' Unlike the date checks, this path marks the field and returns without a
                    ' message box or a focus change.
                    Call Provider_Erro(frm_Principal.ErrorProvider, txtUnidadeProdutiva, "Informe a Unidade Produtiva.")
                    Exit Sub
                End If
            End If

            'PARA SETEMBRO DE 2011 DEIXAR APENAS DT_ENTRADA, DEPOIS ALTERAR PARA DT_EMISSAO
            Filtro = Filtro & " AND " & _
                    "(DT_ENTRADA BETWEEN CONVERT(DATETIME, '" & Format(CDate(txt_DtInicial.Text), "yyyy-MM-dd") & "', 102) AND " & _
                    "CONVERT(DATETIME, '" & Format(CDate(txt_DtFinal.Text), "yyyy-MM-dd") & "', 102))"

            ' The IsNumeric-gated filters below are added only when the whole
            ' text passes IsNumeric. Otherwise the field adds no condition.
            If Trim(txt_Filial.Text) <> "" Then
                ' The Lista_Codigos output sits inside parentheses so its OR chain binds before
                ' the surrounding AND. For example, "3;7" gives "(CD_FILIAL = 3 OR CD_FILIAL =
                ' 7)"; without the parentheses, a row with CD_FILIAL = 7 would pass whatever the
                ' other conditions say. A malformed code throws here, before any table is touched.
                Filtro = Filtro & " AND (CD_FILIAL = " & Lista_Codigos(txt_Filial.Text, "CD_FILIAL") & ")"
            End If

            If Trim(txt_Empresa.Text) <> "" Then
                Filtro = Filtro & " AND (CD_EMPRESA = " & Lista_Codigos(txt_Empresa.Text, "CD_EMPRESA") & ")"
            End If

            If Trim(txt_Produto.Text) <> "" Then
                Filtro = Filtro & " AND (CD_PRODUTO = " & Lista_Codigos(txt_Produto.Text, "CD_PRODUTO") & ")"
            End If

            If Trim(txt_SubGrupo.Text) <> "" Then
                Filtro = Filtro & " AND (CD_SUBGRUPO = " & Lista_Codigos(txt_SubGrupo.Text, "CD_SUBGRUPO") & ")"
            End If

            If Trim(txt_Entidade.Text) <> "" Then
                Filtro = Filtro & " AND (CD_ENTIDADE =  " & Lista_Codigos(txt_Entidade.Text, "CD_ENTIDADE") & ")"
            End If

            If Trim(txt_Operacao.Text) <> "" Then
                Filtro = Filtro & " AND (CD_OPERACAO = " & Lista_Codigos(txt_Operacao.Text, "CD_OPERACAO") & ")"
            End If

            ' An empty status box does not mean any status: the report then restricts itself to
            ' CD_STATUS = 2.
            If Trim(txt_Status.Text) <> "" Then
                Filtro = Filtro & " AND (CD_STATUS = " & Lista_Codigos(txt_Status.Text, "CD_STATUS") & ")"
            Else
                Filtro = Filtro & " AND (CD_STATUS = 2)"
            End If

            If Trim(txtVeiculo.Text) <> "" Then
                Filtro = Filtro & " AND (CD_VEICULO = " & Lista_Codigos(txtVeiculo.Text, "CD_VEICULO") & ")"
            End If

            If Trim(txt_Classe.Text) <> "" Then
                Filtro = Filtro & " AND (CD_CLASSE = " & Lista_Codigos(txt_Classe.Text, "CD_CLASSE") & ")"
            End If

            ' Commas become dots so that a decimal comma reaches SQL as a decimal point: "2,5"
            ' yields "(NR_SERVICO = 2.5)". Semicolons would become an OR chain on NR_SERVICO.
            If IsNumeric(txt_Servicos.Text) Then
                Filtro = Filtro & " AND (NR_SERVICO = " & Replace(Replace(txt_Servicos.Text, ",", "."), ";", " OR NR_SERVICO = ") & ")"
            End If

            If Trim(txt_Safra.Text) <> "" Then
                Filtro = Filtro & " AND (CD_SAFRA = " & Lista_Codigos(txt_Safra.Text, "CD_SAFRA") & ")"
            End If

            If Trim(txt_Area.Text) <> "" Then
                Filtro = Filtro & " AND (CD_AREA = " & Lista_Codigos(txt_Area.Text, "CD_AREA") & ")"
            End If

            ' Unlike the code boxes, the transporter text is appended exactly as typed, without
            ' Lista_Codigos parsing and without comma conversion.
            If IsNumeric(txt_Transportador.Text) Then
                Filtro = Filtro & " AND (CD_TRANSPORTADOR = " & Replace(txt_Transportador.Text, ";", " OR CD_TRANSPORTADOR = ") & ")"
            End If

            If Trim(txt_Variedade.Text) <> "" Then
                Filtro = Filtro & " AND (CD_VARIEDADE = " & Lista_Codigos(txt_Variedade.Text, "CD_VARIEDADE") & ")"
            End If

            If Trim(txt_Lavoura.Text) <> "" Then
                Filtro = Filtro & " AND (CD_LAVOURA = " & Lista_Codigos(txt_Lavoura.Text, "CD_LAVOURA") & ")"
            End If

            If Trim(txt_Contrato.Text) <> "" Then
                Filtro = Filtro & " AND (CD_CONTRATO = " & Lista_Codigos(txt_Contrato.Text, "CD_CONTRATO") & ")"
            End If

            ' This condition is added whether or not the unit is mandatory. When the setting above
            ' is true, it is always present, because an empty box has already returned.
            If Trim(txtUnidadeProdutiva.Text) <> "" Then
                Filtro = Filtro & " AND (CD_UNIDADE_PRODUTIVA = " & Lista_Codigos(txtUnidadeProdutiva.Text, "CD_UNIDADE_PRODUTIVA") & ")"
            End If

            frm_Principal.st_Status.Text = "Aguarde... Limpando Tabelas Temporárias."

            ' The user's earlier rows are removed before the insert so this run does not mix with
            ' a previous one. Because deletion is scoped by CD_USUARIO, other users' rows in the
            ' same table stay intact.
            Application.DoEvents()

            'EXCLUI TABELAS TEMPORARIAS DE MOVIMENTOS
            CnBanco.Execute("DELETE " & _
                            "FROM DBO.TMP_CEREAIS_CONTRATOS " & _
                            "WHERE (CD_USUARIO = " & Codigo_Usuario & ")")

            frm_Principal.st_Status.Text = "Aguarde... Gerando Movimento Diário."

            Application.DoEvents()

            ' Columns are paired by position, not by name: NR_IE_ENTIDADE feeds NR_INSCRICAO,
            ' NR_CPFCNPJ_ENTIDADE feeds NR_CPFCNPJ_PRODUTOR, and the user code goes in as a
            ' literal in the second slot. Any column added to one list needs the matching slot in
            ' the other. The filter built above becomes the WHERE clause of the SELECT.
            CnBanco.Execute("INSERT INTO DBO.TMP_CEREAIS_CONTRATOS " & _
                            "(CD_LANCAMENTO,     CD_USUARIO,         CD_CONTRATO, CD_PRODUTO, " & _
                            "CD_TRANSPORTADOR, DS_TRANSPORTADOR, CD_AREA, DS_AREA, " & _
                            "CD_STATUS, CD_ENTIDADE, CD_EMPRESA, CD_FILIAL, " & _
                            "CD_ESTOQUE, CD_TIPO, CD_GERACAO_NF, NR_PLACA, " & _
                            "NR_INDICE, NR_INSCRICAO,   NR_CPFCNPJ_PRODUTOR, DS_RENDIMENTO, " & _
                            "DS_PRODUTO, DS_ENTIDADE, DS_FILIAL, CD_OPERACAO, " & _
                            "DS_OPERACAO, DT_CADASTRO, DT_EMISSAO, DT_ENTRADA, " & _
                            "DT_SAIDA, NR_GRAU_UMIDADE, NR_PR_DESC_UMIDADE, NR_VL_DESC_UMIDADE, " & _
                            "NR_GRAU_IMPUREZA, NR_PR_DESC_IMPUREZA, NR_VL_DESC_IMPUREZA, NR_RENDIMENTO_INTEIRO, " & _
                            "NR_RENDIMENTO_QUEBRADO, NR_DESCASCADO, NR_QUEBRA_TECNICA, NR_VERMELHO, " & _
                            "NR_SECAGEM, NR_ARDIDOS, NR_PESO_ENTRADA, NR_NFP, " & _
                            "NR_NFE, NR_PESO_NFP, NR_PESO_SAIDA, NR_PESO_TOTAL, " & _
                            "NR_PESO_LIQUIDO, VL_UNITARIO, VL_TOTAL_NF, VL_DESCASCADO, " & _
                            "VL_QUEBRA_TECNICA, VL_VERMELHO, VL_SECAGEM, VL_ARDIDOS, " & _
                            "NR_SERVICO, VL_SERVICO, VL_FUNRURAL, VL_ROYLATIE, " & _
                            "VL_DESCONTOS, NR_PH_INICIAL, NR_PH_FINAL, NR_CORRECAO, " & _
                            "CD_CLASSE, DS_CLASSE, CD_SILO, DS_SILO, " & _
                            "CD_VARIEDADE, DS_VARIEDADE, CD_LAVOURA, DS_LAVOURA, " & _
                            "DS_MOTORISTA, CD_UNIDADE_PRODUTIVA)" & _
                            "SELECT                                 " & _
                            "CD_LANCAMENTO, " & Codigo_Usuario & ", CD_CONTRATO, CD_PRODUTO, " & _
                            "CD_TRANSPORTADOR, DS_TRANSPORTADOR, CD_AREA, DS_AREA, " & _
                            "CD_STATUS, CD_ENTIDADE, CD_EMPRESA, CD_FILIAL, " & _
                            "CD_ESTOQUE, CD_TIPO, CD_GERACAO_NF, NR_PLACA, " & _
                            "NR_INDICE, NR_IE_ENTIDADE, NR_CPFCNPJ_ENTIDADE, DS_RENDIMENTO, " & _
                            "DS_PRODUTO, DS_ENTIDADE, DS_FILIAL, CD_OPERACAO, " & _
                            "DS_OPERACAO, DT_CADASTRO, DT_EMISSAO, DT_ENTRADA, " & _
                            "DT_SAIDA, NR_GRAU_UMIDADE, NR_PR_DESC_UMIDADE, NR_VL_DESC_UMIDADE, " & _
                            "NR_GRAU_IMPUREZA, NR_PR_DESC_IMPUREZA, NR_VL_DESC_IMPUREZA, NR_RENDIMENTO_INTEIRO, " & _
                            "NR_RENDIMENTO_QUEBRADO, NR_DESCASCADO, NR_QUEBRA_TECNICA, NR_VERMELHO, " & _
                            "NR_SECAGEM, NR_ARDIDOS, NR_PESO_ENTRADA, NR_NFP, " & _
                            "NR_NFE, NR_PESO_NFP, NR_PESO_SAIDA, NR_PESO_TOTAL, " & _
                            "NR_PESO_LIQUIDO, VL_UNITARIO, VL_TOTAL_NF, VL_DESCASCADO, " & _
                            "VL_QUEBRA_TECNICA, VL_VERMELHO, VL_SECAGEM, VL_ARDIDOS, " & _
                            "NR_SERVICO, VL_SERVICO, VL_FUNRURAL, VL_ROYALTIE, " & _
                            "VL_DESCONTOS, NR_PH_INICIAL, NR_PH_FINAL, NR_CORRECAO, " & _
                            "CD_CLASSE, DS_CLASSE, CD_SILO, DS_SILO, " & _
                            "CD_VARIEDADE, DS_VARIEDADE, CD_LAVOURA, DS_LAVOURA, " & _
                            "DS_MOTORISTA, CD_UNIDADE_PRODUTIVA " & _
                            "FROM DBO.SRE_CEREAIS_CONTRATOS " & _
                            "WHERE (" & Filtro & ")")

            Filtro = String.Empty

            'VALIDA EXISTENCIA DE DADOS PARA EFETUAR RELATORIO
            If Not Busca_RecordCount("TMP_CEREAIS_CONTRATOS", "CD_USUARIO = " & Codigo_Usuario) Then
                ' When the copy matched no rows, the method leaves without calling Relatorio and
                ' without showing a message.
                Exit Sub
            End If

            'SE EXISTIR REGISTROS EXECUTA O RELATORIO
            Call Relatorio()

            ' This line is reached only after Relatorio returns without throwing.
            frm_Principal.st_Status.Text = "Pronto."
        Catch Ex As Exception
            ' Any exception from validation, Lista_Codigos parsing, the SQL commands or Relatorio
            ' ends here. The method name obtained through reflection tells Trata_Erros which
            ' routine failed.
            Call Procedures.Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Turns a ";"-separated code list into the body of an OR chain on Campo. Each piece is parsed
    ''' as a Long under the invariant culture and written back, so surrounding spaces and leading
    ''' zeros disappear: "03; 15" with CD_SAFRA gives "3 OR CD_SAFRA = 15". The caller adds the
    ''' leading "Campo = " and the parentheses. An empty piece, as from a trailing ";", raises
    ''' FormatException, as does a non-integer; a value beyond the Long range raises
    ''' OverflowException. Neither is caught here.
    ''' </summary>
    Private Function Lista_Codigos(ByVal Texto As String, ByVal Campo As String) As String
        Dim Codigos() As String = Split(Texto, ";")

        For i As Integer = 0 To Codigos.Length - 1
            Codigos(i) = Long.Parse(Codigos(i), NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
        Next

        ' Join on a single piece returns that piece alone, so one code produces a plain equality
        ' with no OR.
        Return Join(Codigos, " OR " & Campo & " = ")
    End Function

#End Region

#Region "Métodos Privados Variedade"

    Private Sub txt_Variedade_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Variedade.GotFocus
        ' ComFocus receives the hint text for this box. The third argument is 1 here, as for the
        ' other code boxes; the services box passes 0.
        Call ComFocus(txt_Variedade, "Código da Variedade.", 1)
    End Sub

    Private Sub txt_Variedade_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Variedade.LostFocus
        Call SemFocus(txt_Variedade, 1)
    End Sub

    Private Sub txt_Variedade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Variedade.KeyPress
        ' Each keystroke is replaced by whatever character code Numeros returns for it. The
        ' filtering rule lives in Numeros, and the class and harvest boxes use the same call.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Variedade_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Variedade.KeyDown
        Try
            ' Pressing the key held in Cd_Campo_Pesq opens the same search as clicking the button
            ' beside the field.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Variedade_Click(sender, e)
            End If
        Catch Ex As Exception
            Call Procedures.Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Variedade_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Variedade.Validating
        Try
            Dim Tabela As ADODB.Recordset
            Dim StrSQl As String

            ' When the text equals the shared Variaveis.txt_DescCampo value, validation is
            ' skipped, and the label and error mark keep their current state.
            If txt_Variedade.Text = Variaveis.txt_DescCampo Then
                Exit Sub
            End If

            ' Only text that IsNumeric accepts is looked up. Empty text, or a list such as "4;9",
            ' takes the Else branch, which clears the label and the mark; such a list is still
            ' used by Contratos through Lista_Codigos.
            If IsNumeric(txt_Variedade.Text) Then
                Tabela = New ADODB.Recordset
                Tabela.ActiveConnection = CnBanco
                ' A client-side cursor makes RecordCount hold the real row count, which the
                ' not-found test below relies on.
                Tabela.CursorLocation = CursorLocationEnum.adUseClient

                StrSQl = "SELECT DS_VARIEDADE FROM DBO.TBL_CEREAIS_VARIEDADES WHERE CD_VARIEDADE = " & txt_Variedade.Text
                Tabela.Open(StrSQl, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                StrSQl = String.Empty

                If Tabela.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Variedade, "Nenhum Registro com este Código")
                    ' Cancelling the event keeps focus in the box until a known code or
                    ' non-numeric text is entered.
                    e.Cancel = True
                Else
                    ' The description of the found code is shown in the neighbouring label, and
                    ' the error mark is removed.
                    lbl_Variedade.Text = Tabela.Fields("DS_VARIEDADE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Variedade, "")
                End If

                Tabela.Close()
                ' The recordset is closed and released on both numeric outcomes, found and not
                ' found.
                Tabela = Nothing
            Else
                lbl_Variedade.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Variedade, "")
            End If
        Catch Ex As Exception
            Call Procedures.Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Variedade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Variedade.Click
        Try
            ' Mid keeps the first 16 characters of the form name, for example "frm_Rel_Agricola"
            ' when Name equals the class name. The value is stored in the shared frm_Nome before
            ' Centra_Pesquisa opens the search form.
            frm_Nome = Mid(Me.Name, 1, 16)

            Call Centra_Pesquisa(frm_PesqCereais_Variedades, "frm_Cereais_Variedades")
        Catch Ex As Exception
            Call Procedures.Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Métodos Privados Classe"

    Private Sub txt_Classe_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Classe.GotFocus
        ' Uses the same hint pattern as the variety box, with third argument 1.
        Call ComFocus(txt_Classe, "Código do Classe.", 1)
    End Sub

    Private Sub txt_Classe_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Classe.LostFocus
        Call SemFocus(txt_Classe, 1)
    End Sub

    Private Sub txt_Classe_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Classe.KeyPress
        ' Keystrokes are filtered through Numeros, exactly as in the variety box.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Classe_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Classe.KeyDown
        Try
            ' The search key opens the class search form, the same one the button opens.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Classe_Click(sender, e)
            End If
        Catch Ex As Exception
            Call Procedures.Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Classe_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Classe.Validating
        Try
            Dim Tabela As ADODB.Recordset
            Dim StrSQl As String

            ' The shared txt_DescCampo value bypasses validation here as well.
            If txt_Classe.Text = Variaveis.txt_DescCampo Then
                Exit Sub
            End If

            ' Numeric text is looked up in TBL_CEREAIS_CLASSES. Anything else clears the label and
            ' the mark without a query.
            If IsNumeric(txt_Classe.Text) Then
                Tabela = New ADODB.Recordset
                Tabela.ActiveConnection = CnBanco
                Tabela.CursorLocation = CursorLocationEnum.adUseClient
                StrSQl = "SELECT DS_CLASSE FROM DBO.TBL_CEREAIS_CLASSES " & _
                         "WHERE CD_CLASSE = " & txt_Classe.Text

                Tabela.Open(StrSQl, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                StrSQl = String.Empty

                ' The client-side cursor set above is what makes this RecordCount test reliable.
                If Tabela.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Classe, "Nenhum Registro com este Código")
                    ' An unknown class code keeps focus in the box.
                    e.Cancel = True
                Else
                    lbl_Classe.Text = Tabela.Fields("DS_CLASSE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Classe, "")
                End If

                Tabela.Close()
                Tabela = Nothing
            Else
                lbl_Classe.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Classe, "")
            End If
        Catch Ex As Exception
            Call Procedures.Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Classe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Classe.Click
        Try
            ' Stores the form-name prefix in frm_Nome before the search form opens, as the other
            ' lookup buttons do.
            frm_Nome = Mid(Me.Name, 1, 16)

            Call Centra_Pesquisa(frm_PesqCereais_Classes, "frm_Cereais_Classes")
        Catch Ex As Exception
            Call Procedures.Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Métodos Privados Safra"

    Private Sub txt_Safra_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Safra.GotFocus
        ' Uses the same hint pattern as the other code boxes.
        Call ComFocus(txt_Safra, "Código da Safra.", 1)
    End Sub

    Private Sub txt_Safra_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Safra.LostFocus
        Call SemFocus(txt_Safra, 1)
    End Sub

    Private Sub txt_Safra_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Safra.KeyPress
        ' The harvest box shares the Numeros keystroke filter.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Safra_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Safra.KeyDown
        Try
            ' The search key opens the harvest search form.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Safra_Click(sender, e)
            End If
        Catch Ex As Exception
            Call Procedures.Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Safra_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Safra.Validating
        Try
            Dim Tabela As ADODB.Recordset
            Dim StrSQl As String

            ' The txt_DescCampo value skips validation, as in the other code boxes.
            If txt_Safra.Text = Variaveis.txt_DescCampo Then
                Exit Sub
            End If

            ' Only numeric text is looked up in TBL_CEREAIS_SAFRAS. A ";" list reaches the report
            ' without a lookup.
            If IsNumeric(txt_Safra.Text) Then
                Tabela = New ADODB.Recordset
                Tabela.ActiveConnection = CnBanco
                Tabela.CursorLocation = CursorLocationEnum.adUseClient
                StrSQl = "SELECT DS_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS " & _
                         "WHERE CD_SAFRA = " & txt_Safra.Text

                Tabela.Open(StrSQl, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                StrSQl = String.Empty

                ' With zero rows, the box is marked and focus is held; otherwise the description
                ' fills lbl_Safra.
                If Tabela.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "Nenhum Registro com este Código")
                    e.Cancel = True
                Else
                    lbl_Safra.Text = Tabela.Fields("DS_SAFRA").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "")
                End If

                Tabela.Close()
                Tabela = Nothing
            Else
                lbl_Safra.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "")
            End If
        Catch Ex As Exception
            Call Procedures.Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Safra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Safra.Click
        Try
            ' Same frm_Nome preparation as the other lookup buttons, followed by the harvest
            ' search.
            frm_Nome = Mid(Me.Name, 1, 16)

            Call Centra_Pesquisa(frm_PesqCereais_Safras, "frm_Cereais_Safras")
        Catch Ex As Exception
            Call Procedures.Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Métodos Privados Servicos"

    Private Sub txt_Servicos_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Servicos.GotFocus
        ' The services box passes 0 as the third ComFocus argument, unlike the code boxes, which
        ' pass 1.
        Call ComFocus(txt_Servicos, "Percentual de Desconto de Serviços.", 0)
    End Sub

    Private Sub txt_Servicos_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Servicos.LostFocus
        ' On losing focus it passes 1, like the other boxes.
        Call SemFocus(txt_Servicos, 1)
    End Sub

    Private Sub txt_Servicos_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Servicos.KeyPress
        ' NumerosD replaces Numeros here, so this box follows a different keystroke rule.
        ' Contratos later turns any commas that reach the text into dots.
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Servicos_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Servicos.Validating
        ' Validation only delegates to Formata_Campos. e is never cancelled, so focus can always
        ' leave this box.
        Call Formata_Campos()
    End Sub

#End Region

#Region "Métodos Privados Area"

    Private Sub txt_Area_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Area.GotFocus
        ' The area box has only focus handlers here. Its text reaches the report through
        ' Lista_Codigos in Contratos, so a non-integer code fails only when the report runs.
        Call ComFocus(txt_Area, "Código da Area.", 1)
    End Sub

    Private Sub txt_Area_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Area.LostFocus
        ' No KeyPress filter is attached to this box here, so any typed character is kept until
        ' Contratos parses the text.
        Call SemFocus(txt_Area, 1)
    End Sub

#End Region

End Class
