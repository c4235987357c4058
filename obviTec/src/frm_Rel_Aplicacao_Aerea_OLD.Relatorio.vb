' Produces the aerial-application report for the current user, in the "Aviação" report type.
' Picking a report type fills the layout combo and enables the filter boxes. Aviacao then checks
' the inputs through the main form's ErrorProvider, builds a SQL filter from the dates and codes,
' and clears this user's rows in TMP_AVIACAO_RELATORIO_APLICACAO. It refills that table from
' SRE_AVIACAO_RELATORIO_APLICACAO, and only when rows exist does it call Relatorio. Relatorio
' opens the chosen layout with a formula keyed on the same Codigo_Usuario, so the table must be
' filled before Relatorio runs.
Imports Mivorio.Empresarial.Bibliotecas
Imports Mivorio.Empresarial.Window.Funcoes_Ini
Imports System.ComponentModel
Imports System.Data.SqlTypes
Imports System.Drawing.Image
Imports System.Reflection
Imports Mivorio.Empresarial.Window

Partial Public Class frm_Rel_Aplicacao_Aerea_OLD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the layout file and the two titles for Centra_Relatorio from cmb_Layout.Text, after
    ''' setting the shared Ds_Formula_Relatorio and frm_Chamou that the report code can read. A
    ''' layout text not listed here, or any report type other than "Aviação", ends the method
    ''' without opening a report.
    ''' </summary>
    Private Sub Relatorio()
        Try
            ' DoEvents lets the status bar repaint before the report setup starts.
            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            Application.DoEvents()

            ' Runs before the report-type test, so it happens even when cmb_Relatorio holds
            ' something other than "Aviação".
            Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)

            ' The formula limits the report to rows tagged with the current user. With
            ' Codigo_Usuario 7 it reads "{TMP_AVIACAO_RELATORIO_APLICACAO.CD_USUARIO} = 7", which
            ' matches the value Aviacao writes into CD_USUARIO on insert.
            Ds_Formula_Relatorio = "{TMP_AVIACAO_RELATORIO_APLICACAO.CD_USUARIO} = " & Codigo_Usuario

            Select Case cmb_Relatorio.Text
                Case "Aviação"
                    Ds_Formula_Relatorio = "{TMP_AVIACAO_RELATORIO_APLICACAO.CD_USUARIO} = " & Codigo_Usuario

                    ' Stores this form's Name in frm_Chamou just before any layout is opened.
                    frm_Chamou = Me.Name

                    ' Each Case string must match an item added in
                    ' Configura_Layout_Combo_Relatorios exactly, accents included
                    ' ("Cliente_Inscrição", "Tipo_Serviço"). If an item is renamed in only one
                    ' place, that layout silently opens nothing. The .lay file names drop the
                    ' accents.
                    Select Case cmb_Layout.Text
                        Case "Aeronave"
                            Centra_Relatorio("rel_Aviacao_Aeronave.lay", "RELATÓRIO DE VOO.", "RELATÓRIO POR AERONAVE", False)

                        Case "Cidade"
                            Centra_Relatorio("rel_Aviacao_Cidade.lay", "RELATÓRIO DE CIDADE.", "RELATÓRIO POR CIDADE", False)

                        Case "Cliente"
                            Centra_Relatorio("rel_Aviacao_Cliente.lay", "RELATÓRIO DE CLIENTE.", "RELATÓRIO POR CLIENTE", False)

                        Case "Cliente_Inscrição"
                            Centra_Relatorio("rel_Aviacao_Cliente_Inscricao.lay", "RELATÓRIO DE INSCRIÇÃO DE CLIENTE .", "RELATÓRIO POR INSCRIÇÃO DE CLIENTE", False)

                        Case "Cliente_Sem_Valor"
                            Centra_Relatorio("rel_Aviacao_Cliente_Sem_Valor.lay", "RELATÓRIO DE CLIENTE SEM VALOR.", "RELATÓRIO POR CLIENTE SEM VALOR", False)

                        Case "Cliente_Socio"
                            Centra_Relatorio("rel_Aviacao_Cliente_Socio.lay", "RELATÓRIO DE CLIENTE SÓCIO.", "RELATÓRIO POR CLIENTE SÓCIO", False)

                        Case "Cultura"
                            Centra_Relatorio("rel_Aviacao_Cultura.lay", "RELATÓRIO DE CULTURA.", "RELATÓRIO POR CULTURA", False)

                        Case "Data"
                            Centra_Relatorio("rel_Aviacao_Data.lay", "RELATÓRIO DE DATAS.", "RELATÓRIO POR DATA", False)

                        Case "Empresa"
                            Centra_Relatorio("rel_Aviacao_Empresa.lay", "RELATÓRIO DE EMPRESA.", "RELATÓRIO POR EMPRESA", False)

                        Case "Equipe"
                            Centra_Relatorio("rel_Aviacao_Equipe.lay", "RELATÓRIO DE EQUIPE.", "RELATÓRIO POR EQUIPE", False)

                        Case "Executor"
                            Centra_Relatorio("rel_Aviacao_Executor.lay", "RELATÓRIO DE EXECUTOR.", "RELATÓRIO POR EXECUTOR", False)

                        Case "Piloto"
                            Centra_Relatorio("rel_Aviacao_Piloto.lay", "RELATÓRIO DE PILOTO.", "RELATÓRIO POR PILOTO", False)

                        Case "Produto"
                            Centra_Relatorio("rel_Aviacao_Produto.lay", "RELATÓRIO DE PRODUTO.", "RELATÓRIO POR PRODUTO", False)

                        Case "Safra"
                            Centra_Relatorio("rel_Aviacao_Safra.lay", "RELATÓRIO DE SAFRA.", "RELATÓRIO POR SAFRA", False)

                        Case "Tipo_Serviço"
                            Centra_Relatorio("rel_Aviacao_Tipo_Servico.lay", "RELATÓRIO DO TIPO DE SERVIÇO.", "RELATÓRIO POR TIPO DE SERVIÇO", False)
                    End Select
            End Select

        Catch ex As Exception
            ' Every handler in this form reports errors in this shape: the exception message, a
            ' new line, then "Natureza do Evento: " and the running method's name, for example
            ' "Relatorio".
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the combo before adding, so choosing the report type again does not duplicate the
    ''' fifteen layouts. For any other report type the combo is left as it was.
    ''' </summary>
    Private Sub Configura_Layout_Combo_Relatorios()
        Try
            Select Case cmb_Relatorio.Text
                Case "Aviação"
                    cmb_Layout.Items.Clear()

                    cmb_Layout.Items.Add("Aeronave")
                    cmb_Layout.Items.Add("Cidade")
                    cmb_Layout.Items.Add("Cliente")
                    cmb_Layout.Items.Add("Cliente_Inscrição")
                    cmb_Layout.Items.Add("Cliente_Sem_Valor")
                    cmb_Layout.Items.Add("Cliente_Socio")
                    cmb_Layout.Items.Add("Cultura")
                    cmb_Layout.Items.Add("Data")
                    cmb_Layout.Items.Add("Empresa")
                    cmb_Layout.Items.Add("Equipe")
                    cmb_Layout.Items.Add("Executor")
                    cmb_Layout.Items.Add("Piloto")
                    cmb_Layout.Items.Add("Produto")
                    cmb_Layout.Items.Add("Safra")
                    cmb_Layout.Items.Add("Tipo_Serviço")

                    ' The combo is enabled here and nowhere else in this form.
                    cmb_Layout.Enabled = True

                    ' With the fifteen items just added the count is always above zero, so
                    ' "Aeronave" becomes the default layout.
                    If cmb_Layout.Items.Count > 0 Then
                        cmb_Layout.SelectedIndex = 0
                    End If
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only turns controls on. Nothing here disables them again, and a report type other than
    ''' "Aviação" leaves them unchanged.
    ''' </summary>
    Private Sub Configura_Filtros()
        Try
            Select Case cmb_Relatorio.Text
                Case "Aviação"
                    btn_Empresa.Enabled = True
                    lab_Empresa.Enabled = True
                    txt_Empresa.Enabled = True

                    btn_Filial.Enabled = True
                    lab_Filial.Enabled = True
                    txt_Filial.Enabled = True

                    btn_Cidade.Enabled = True
                    lab_Cidade.Enabled = True
                    txt_Cidade.Enabled = True

                    btn_Entidade.Enabled = True
                    lab_Entidade.Enabled = True
                    txt_Entidade.Enabled = True

                    ' Status has a label and a text box but no search button.
                    lab_Status.Enabled = True
                    txt_Status.Enabled = True

                    btn_Safra.Enabled = True
                    lab_Safra.Enabled = True
                    txt_Safra.Enabled = True

                    btn_Tipo_Servico.Enabled = True
                    lab_Tipo_Servico.Enabled = True
                    txt_Tipo_Servico.Enabled = True

                    btn_Produto.Enabled = True
                    lab_Produto.Enabled = True
                    txt_Produto.Enabled = True

                    btn_Executor.Enabled = True
                    lab_Executor.Enabled = True
                    txt_Executor.Enabled = True

                    btn_Piloto.Enabled = True
                    lab_Piloto.Enabled = True
                    txt_Piloto.Enabled = True

                    btn_Responsavel.Enabled = True
                    lab_Responsavel.Enabled = True
                    txt_Responsavel.Enabled = True

                    btn_Aeronave.Enabled = True
                    lab_Aeronave.Enabled = True
                    txt_Aeronave.Enabled = True

                    btn_Equipe.Enabled = True
                    lab_Equipe.Enabled = True
                    txt_Equipe.Enabled = True
            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the whole report: validation, filter building, refilling the temporary table, then
    ''' Relatorio. Every failed check is first marked on the ErrorProvider, and one test afterwards
    ''' decides whether to stop. So all bad fields are flagged together rather than one at a time.
    ''' </summary>
    Private Sub Aviacao()
        Try
            Dim Ws_Filtro As String

            frm_Principal.st_Status.Text = "Aguarde... Definindo Filtros."
            Application.DoEvents()

            ' A blank Entidade box counts as non-numeric, so for "Aviação" an entity code is
            ' required. Its error is set with empty text.
            If (cmb_Relatorio.Text = "Aviação") AndAlso
               Not IsNumeric(txt_Entidade.Text) Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "")
            End If

            If Not IsDate(txt_DtInicial.Text) Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "Informe a Data Inicial.")
            End If

            If Not IsDate(txt_DtFinal.Text) Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_DtFinal, "Informe a Data Final.")
            End If

            ' The order check only runs when both texts parse as dates. If the final date is
            ' earlier than the initial one, the error is attached to the initial-date box.
            If IsDate(txt_DtInicial.Text) And
              IsDate(txt_DtFinal.Text) Then
                If CDate(txt_DtFinal.Text) < CDate(txt_DtInicial.Text) Then
                    Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "Data Final Inferior a Data Inicial.")
                End If
            End If

            ' Any error on the form stops the run here, before the temporary table is touched.
            ' Focus moves to a flagged control.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)

                Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)

                Exit Sub
            End If

            ' The base condition drops rows whose CD_PRODUTO is zero, negative or NULL. The other
            ' filters are ANDed onto it.
            Ws_Filtro = "(CD_PRODUTO > 0)"

            ' Dates are written as yyyy-MM-dd so the SQL text does not depend on the local display
            ' format. BETWEEN includes both ends, but only up to midnight at the start of the
            ' final day, so a DT_LANCAMENTO later that day falls outside the range.
            Ws_Filtro = Ws_Filtro & " AND (DT_LANCAMENTO BETWEEN " &
                                    "CONVERT(DATETIME, '" & Format(CDate(txt_DtInicial.Text), "yyyy-MM-dd") & "', 102) AND " &
                                    "CONVERT(DATETIME, '" & Format(CDate(txt_DtFinal.Text), "yyyy-MM-dd") & "', 102))"


            ' An empty or non-numeric box means no filter on that field. A numeric box is
            ' rewritten by CLng before it goes into the SQL.
            If IsNumeric(txt_Filial.Text) Then
                Ws_Filtro = Ws_Filtro & " AND (CD_FILIAL = " & CLng(txt_Filial.Text).ToString() & ")"
            End If

            ' Same rule as the Filial box. For example, Empresa "007" becomes " AND (CD_EMPRESA =
            ' 7)".
            If IsNumeric(txt_Empresa.Text) Then
                Ws_Filtro = Ws_Filtro & " AND (CD_EMPRESA = " & CLng(txt_Empresa.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Cidade.Text) Then
                Ws_Filtro = Ws_Filtro & " AND (CD_CIDADE_CLIENTE = " & CLng(txt_Cidade.Text).ToString() & ")"
            End If

            ' Status takes a semicolon-separated list of codes that are ORed together. For
            ' "1;3;x", the "x" is skipped and the clause becomes " AND (CD_STATUS = 1 OR CD_STATUS
            ' = 3)". If no piece is numeric, no status clause is added at all.
            If Trim(txt_Status.Text) = "" Then
                Ws_Filtro = Ws_Filtro & ""
            Else
                Dim Ws_Status As String = ""
                For Each Ws_Codigo As String In Split(txt_Status.Text, ";")
                    If IsNumeric(Ws_Codigo) Then
                        ' Only later codes get the " OR CD_STATUS = " prefix. The first code
                        ' follows the "CD_STATUS = " written when the clause is closed below.
                        If Ws_Status <> "" Then Ws_Status = Ws_Status & " OR CD_STATUS = "
                        Ws_Status = Ws_Status & CLng(Ws_Codigo).ToString()
                    End If
                Next
                If Ws_Status <> "" Then
                    Ws_Filtro = Ws_Filtro & " AND (CD_STATUS = " & Ws_Status & ")"
                End If
            End If

            ' The remaining boxes follow the same single-code rule. Each numeric box adds one more
            ' ANDed equality, so filling several narrows the rows further.
            If IsNumeric(txt_Safra.Text) Then
                Ws_Filtro = Ws_Filtro & " AND (CD_SAFRA = " & CLng(txt_Safra.Text).ToString() & ")"
            End If
            If IsNumeric(txt_Tipo_Servico.Text) Then
                Ws_Filtro = Ws_Filtro & " AND (CD_TIPO_SERVICO = " & CLng(txt_Tipo_Servico.Text).ToString() & ")"
            End If
            If IsNumeric(txt_Produto.Text) Then
                Ws_Filtro = Ws_Filtro & " AND (CD_PRODUTO = " & CLng(txt_Produto.Text).ToString() & ")"
            End If
            If IsNumeric(txt_Executor.Text) Then
                Ws_Filtro = Ws_Filtro & " AND (CD_EXECUTOR = " & CLng(txt_Executor.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Piloto.Text) Then
                Ws_Filtro = Ws_Filtro & " AND (CD_PILOTO = " & CLng(txt_Piloto.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Responsavel.Text) Then
                Ws_Filtro = Ws_Filtro & " AND (CD_RESPONSAVEL = " & CLng(txt_Responsavel.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Aeronave.Text) Then
                Ws_Filtro = Ws_Filtro & " AND (CD_AERONAVE = " & CLng(txt_Aeronave.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Equipe.Text) Then
                Ws_Filtro = Ws_Filtro & " AND (CD_EQUIPE = " & CLng(txt_Equipe.Text).ToString() & ")"
            End If

            ' Only this user's rows are deleted. Other users' rows in the shared temporary table
            ' are left for their own reports, and a run starts from an empty set for this user.
            frm_Principal.st_Status.Text = "Aguarde... Limpando Tabelas Temporárias."
            Application.DoEvents()

            ''' Esvazia a Tabela Temporária para Colocar os Itens da Aviação para Impressão.

            CnBanco.Execute("DELETE FROM DBO.TMP_AVIACAO_RELATORIO_APLICACAO WHERE (CD_USUARIO = " & Codigo_Usuario & ")")


            ' The insert that follows copies every row matching Ws_Filtro and writes
            ' Codigo_Usuario into CD_USUARIO. The column lists on both sides must stay in the same
            ' order, because values are matched by position.
            frm_Principal.st_Status.Text = "Aguarde... Gerando Aviação."
            Application.DoEvents()

            ''' Insere os Dados a Serem Impresso Efetivamente em Tabela Temporária.

            'Quando alterar campos da Tabela TMP_AVIACAO_RELATORIO_APLICACAO, incluir no Script da Nova Versão.

            CnBanco.Execute("INSERT INTO DBO.TMP_AVIACAO_RELATORIO_APLICACAO (CD_RELATORIO, " &
                            "    CD_USUARIO, " &
                            "    CD_EMPRESA, " &
                            "    DS_EMPRESA, " &
                            "    CD_FILIAL, " &
                            "    DS_FILIAL, " &
                            "    CD_STATUS, " &
                            "    CD_EXECUTOR, " &
                            "    DS_EXECUTOR, " &
                            "    CD_PILOTO, " &
                            "    DS_PILOTO, " &
                            "    CD_CLIENTE, " &
                            "    DS_CLIENTE, " &
                            "    CD_RESPONSAVEL, " &
                            "    DS_RESPONSAVEL, " &
                            "    CD_CULTURA, " &
                            "    DS_CULTURA, " &
                            "    CD_AERONAVE, " &
                            "    DS_PREFIXO, " &
                            "    CD_TIPO_SERVICO, " &
                            "    DS_TIPO_SERVICO, " &
                            "    CD_PRODUTO, " &
                            "    DS_PISTA_USO, " &
                            "    DS_VEICULANTE, " &
                            "    DT_LANCAMENTO, " &
                            "    DT_CADASTRO, " &
                            "    DT_ATUALIZACAO, " &
                            "    HR_INICIAL_HORIMETRO, " &
                            "    HR_FINAL_HORIMETRO, " &
                            "    NR_RELATORIO_APLICACAO, " &
                            "    NR_QUANTIDADE_HEC_VEICULANTE, " &
                            "    NR_TOTAL_HORAS, " &
                            "    CD_SAFRA, " &
                            "    DS_SAFRA, " &
                            "    DS_OBSERVACOES, " &
                            "    VL_UNITARIO, " &
                            "    CD_SERVICO, " &
                            "    DS_SERVICO, " &
                            "    NR_HECTARES, " &
                            "    PR_DESCONTO, " &
                            "    VL_TOTAL, " &
                            "    VL_DESCONTO, " &
                            "    NR_INSCRICAO, " &
                            "    CD_CIDADE_CLIENTE, " &
                            "    DS_CIDADE_CLIENTE, " &
                            "    DS_UF_CLIENTE, " &
                            "    VL_BASE_VENDA, " &
                            "    VL_MINIMO_VENDA, " &
                            "    CD_EQUIPE, " &
                            "    DS_EQUIPE )" &
                            "SELECT " & _
                            "    CD_RELATORIO, " &
                            "    " & Codigo_Usuario & ", " &
                            "    CD_EMPRESA, " &
                            "    DS_EMPRESA, " &
                            "    CD_FILIAL, " &
                            "    DS_FILIAL, " &
                            "    CD_STATUS, " &
                            "    CD_EXECUTOR, " &
                            "    DS_EXECUTOR, " &
                            "    CD_PILOTO, " &
                            "    DS_PILOTO, " &
                            "    CD_CLIENTE, " &
                            "    DS_CLIENTE, " &
                            "    CD_RESPONSAVEL, " &
                            "    DS_RESPONSAVEL, " &
                            "    CD_CULTURA, " &
                            "    DS_CULTURA, " &
                            "    CD_AERONAVE, " &
                            "    DS_PREFIXO, " &
                            "    CD_TIPO_SERVICO, " &
                            "    DS_TIPO_SERVICO, " &
                            "    CD_PRODUTO, " &
                            "    DS_PISTA_USO, " &
                            "    DS_VEICULANTE, " &
                            "    DT_LANCAMENTO, " &
                            "    DT_CADASTRO, " &
                            "    DT_ATUALIZACAO, " &
                            "    HR_INICIAL_HORIMETRO, " &
                            "    HR_FINAL_HORIMETRO, " &
                            "    NR_RELATORIO_APLICACAO, " &
                            "    NR_QUANTIDADE_HEC_VEICULANTE, " &
                            "    NR_TOTAL_HORAS, " &
                            "    CD_SAFRA, " &
                            "    DS_SAFRA, " &
                            "    DS_OBSERVACOES, " &
                            "    VL_UNITARIO, " &
                            "    CD_SERVICO, " &
                            "    DS_SERVICO, " &
                            "    NR_HECTARES, " &
                            "    PR_DESCONTO, " &
                            "    VL_TOTAL, " &
                            "    VL_DESCONTO, " &
                            "    NR_INSCRICAO, " &
                            "    CD_CIDADE_CLIENTE, " &
                            "    DS_CIDADE_CLIENTE, " &
                            "    DS_UF_CLIENTE, " &
                            "    VL_BASE_VENDA, " &
                            "    VL_MINIMO_VENDA, " &
                            "    CD_EQUIPE, " &
                            "    DS_EQUIPE " &
                            " FROM DBO.SRE_AVIACAO_RELATORIO_APLICACAO WHERE (" & Ws_Filtro & ")")

            Ws_Filtro = String.Empty

            ' If Busca_RecordCount gives False, the method leaves without opening the report, and
            ' the status bar still shows "Gerando Aviação."
            If Not Busca_RecordCount("TMP_AVIACAO_RELATORIO_APLICACAO", "CD_USUARIO = " & Codigo_Usuario) Then
                Exit Sub
            End If

            ' Called only after the table holds this user's rows, because the formula set in
            ' Relatorio selects on CD_USUARIO.
            Relatorio()

            ' Reached only when the report call returns without raising an error.
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form when the Cd_Sair key is pressed without Shift. btn_Sair sends that same key,
    ''' so both ways of leaving pass through this check.
    ''' </summary>
    Private Sub frm_Rel_Materiais_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If (e.KeyCode = Cd_Sair) And e.Shift = 0 Then
                e.Handled = False
                Me.Close()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Every key press on the form is passed to Enter_Tab along with the event arguments.
    ''' </summary>
    Private Sub frm_Rel_Materiais_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Enter_Tab(Me, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loading order: permissions, images and saved form settings come first, then the default
    ''' filter values.
    ''' </summary>
    Private Sub frm_Rel_Materiais_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Get_Permissao_User()

            Carrega_Imagens()

            Carrega_Configuracoes_Formulario(Me)

            ' The period text in the main status bar is cut by position. The first ten characters
            ' become the initial date, and the text from position 14 (up to 24 characters) becomes
            ' the final date. So the two dates are expected to be separated by three characters.
            txt_DtInicial.Text = Mid(frm_Principal.st_Periodo.Text, 1, 10)
            txt_DtFinal.Text = Mid(frm_Principal.st_Periodo.Text, 14, 24)

            ' The status filter starts at code 1, shown as "PENDENTE", so a run without edits uses
            ' CD_STATUS = 1.
            txt_Status.Text = 1
            lbl_Status.Text = "PENDENTE"

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sends the Cd_Sair key by its description in braces rather than closing the form directly, so
    ''' the exit goes through the KeyDown handler.
    ''' </summary>
    Private Sub btn_Sair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Filling the layouts and enabling the filters both read cmb_Relatorio.Text. Each method traps
    ''' its own errors, so this handler has no Try block.
    ''' </summary>
    Private Sub cmb_Relatorio_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Relatorio.SelectedIndexChanged
        Configura_Layout_Combo_Relatorios()

        Configura_Filtros()
    End Sub

    ''' <summary>
    ''' The date boxes call ComFocus with 0, while the Empresa box calls it with 1.
    ''' </summary>
    Private Sub txt_DtInicial_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_DtInicial.GotFocus
        ComFocus(txt_DtInicial, "Data Inicial.", 0)
    End Sub

    Private Sub txt_DtInicial_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_DtInicial.LostFocus
        SemFocus(txt_DtInicial, 1)
    End Sub

    ''' <summary>
    ''' The typed character is replaced by the code Numeros returns for it. That lets Numeros decide
    ''' what the date box actually receives.
    ''' </summary>
    Private Sub txt_DtInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DtInicial.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' An empty box is flagged as required but focus may still leave it. A non-empty box goes to
    ''' Format_Data, and a False result cancels validation so focus stays. Text made only of spaces
    ''' passes the first test and fails the Trim test, so it is neither flagged nor formatted.
    ''' </summary>
    Private Sub txt_DtInicial_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_DtInicial.Validating
        Try
            If txt_DtInicial.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "A Data Inicial é Obrigatório.")
            Else
                If Trim(txt_DtInicial.Text) <> "" Then
                    If Not Format_Data(txt_DtInicial, txt_DtInicial.Text) Then
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_DtFinal_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_DtFinal.GotFocus
        ComFocus(txt_DtFinal, "Data Final.", 0)
    End Sub

    Private Sub txt_DtFinal_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_DtFinal.LostFocus
        SemFocus(txt_DtFinal, 1)
    End Sub

    ''' <summary>
    ''' The final-date box uses the same Numeros filter as the initial-date box.
    ''' </summary>
    Private Sub txt_DtFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DtFinal.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Same rules as the initial date: empty is flagged, spaces only are ignored, and a failed
    ''' Format_Data keeps focus here.
    ''' </summary>
    Private Sub txt_DtFinal_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_DtFinal.Validating
        Try
            If txt_DtFinal.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_DtFinal, "A Data Final é Obrigatório.")
            Else
                If Trim(txt_DtFinal.Text) <> "" Then
                    If Not Format_Data(txt_DtFinal, txt_DtFinal.Text) Then
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Empresa_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Empresa.GotFocus
        ComFocus(txt_Empresa, "Código da Empresa.", 1)
    End Sub

    Private Sub txt_Empresa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Empresa.LostFocus
        SemFocus(txt_Empresa, 1)
    End Sub

    ''' <summary>
    ''' The Empresa box filters keys through NumerosP, unlike the date boxes, which use Numeros.
    ''' </summary>
    Private Sub txt_Empresa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Empresa.KeyPress
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

End Class
