Imports ADODB
Imports nMivorio.Funcoes.Utilitarios
Imports Mivorio.Empresarial.BD
Imports FuncoesConsultasPadroes = nMivorio.Funcoes.Consultas
Imports Mivorio.Empresarial.Bibliotecas
Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Utilitarios

Partial Public Class frm_Cereais_Operacoes
    Inherits System.Windows.Forms.Form

#Region "[BOTÕES]"

    ''' <summary>
    ''' At cmb_Estoque index 3 the single document type is cleared and locked, and the separate
    ''' entry and exit types are opened. Any other index does the reverse and clears the entry and
    ''' exit codes and their labels. Cleared codes are not numeric, so Gravar stores DBNull for
    ''' them. Controla_Botoes calls this in states 1 and 3.
    ''' </summary>
    Private Sub VerificarCamposDoc()

        If cmb_Estoque.SelectedIndex = 3 Then
            txt_TipoDoc.Enabled = False
            btn_TipoDoc.Enabled = False
            txt_TipoDoc.Text = Nothing
            lbl_TipoDoc.Text = ""

            Label12.Enabled = False
            txtTipoDocumentoSaida.Enabled = True
            btnTipoDocumentoSaida.Enabled = True

            txtTipoDocumentoEntrada.Enabled = True
            btnTipoDocumentoEntrada.Enabled = True

            Label24.Enabled = True
            Label27.Enabled = True
        Else
            txt_TipoDoc.Enabled = True
            btn_TipoDoc.Enabled = True
            Label12.Enabled = True

            txtTipoDocumentoSaida.Enabled = False
            btnTipoDocumentoSaida.Enabled = False

            txtTipoDocumentoEntrada.Enabled = False
            btnTipoDocumentoEntrada.Enabled = False
            txtTipoDocumentoSaida.Text = ""
            lblTipoDocumentoSaida.Text = ""

            txtTipoDocumentoEntrada.Text = ""
            lblTipoDocumentoEntrada.Text = ""

            Label24.Enabled = False
            Label27.Enabled = False

            txtTipoDocumentoEntrada.Text = Nothing
            txtTipoDocumentoSaida.Text = Nothing

        End If

    End Sub


    Private Sub btn_Excluir_Click(sender As Object, e As EventArgs) Handles btn_Excluir.Click
        Try
            ' Each toolbar click sends the key configured for its action instead of calling the
            ' routine, so a click is handled like the key press. The braces make SendKeys read the
            ' key name as a special key.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Excluir) & "}")


        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' frm_Chamou records this form as the caller before the search key is sent.
            frm_Chamou = Name

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Imprimir_Click(sender As Object, e As EventArgs) Handles btn_Imprimir.Click
        Try

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Imprimir) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Salvar_Click(sender As Object, e As EventArgs) Handles btn_Salvar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Salvar) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try


    End Sub

    Private Sub btn_Cancelar_Click(sender As Object, e As EventArgs) Handles btn_Cancelar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Cancelar) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Ajuda_Click(sender As Object, e As EventArgs) Handles btn_Ajuda.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Ajuda) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_InfoTab) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

#End Region

#Region "FORMULÁRIO"

    ''' <summary>
    ''' Shown, not Load, decides whether to open a record. When frm_Nome is "CHAMOU_CADASTRO" and
    ''' Codigo_Pesquisado is positive, the record is located. Otherwise the entry and exit document
    ''' fields start locked, which matches VerificarCamposDoc for every index but 3.
    ''' </summary>
    Private Sub frm_Cereais_Operacoes_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Try
            If frm_Nome = "CHAMOU_CADASTRO" AndAlso Codigo_Pesquisado > 0 Then
                Localizar()
            Else
                txtTipoDocumentoSaida.Enabled = False
                btnTipoDocumentoSaida.Enabled = False

                txtTipoDocumentoEntrada.Enabled = False
                btnTipoDocumentoEntrada.Enabled = False

                Label24.Enabled = False
                Label27.Enabled = False
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try


    End Sub
    Private Sub frm_Cereais_Operacoes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Get_Permissao_User runs first in Load; Controla_Botoes and FormClosing both read
            ' TbPermissoes.
            Call Get_Permissao_User()
            Call Dicas_BarraMenu(Me, bar_Menu)

            Call Carrega_Imagens()

            Call Carrega_Configuracoes_Formulario(Me)

            Call Cria_TxtFoco(Me)

            ' TbOperacoes gets its connection and client cursor here, before Novo(0), so Gravar
            ' only has to open it.
            With TbOperacoes
                .ActiveConnection = CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient
            End With

            Call Novo(0)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

    Private Sub frm_Cereais_Operacoes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Users without alter rights close the form with no prompt and no error check.
            If TbPermissoes.Fields("X_Alterar").Value = True Then
                ' A disabled btn_Editar means the form is in new or edit state, so unsaved changes
                ' are possible.
                If btn_Editar.Enabled = False Then
                    ' AbortRetryIgnore (2) plus OkCancel (1) adds up to 3, the YesNoCancel button
                    ' set, so the answer is Yes, No or Cancel. DefaultButton3 makes Cancel the
                    ' default.
                    Select Case MsgBox(Text & " não salvo." & Chr(13) & "Salvar Registro?", MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton3 + MsgBoxStyle.Question, My.Application.Info.Title)
                        Case MsgBoxResult.Cancel
                            e.Cancel = True
                            Exit Sub

                        Case MsgBoxResult.Yes
                            ' If Gravar fails validation, its error marks stay on the form and the
                            ' check after this Select keeps the form open.
                            Call Gravar(0)

                        Case MsgBoxResult.No
                            frm_Principal.ErrorProvider.Clear()

                            ' The form is disposed explicitly only when the parent MDI form is
                            ' closing.
                            If e.CloseReason = CloseReason.MdiFormClosing Then
                                Me.Dispose()
                            End If

                    End Select

                End If

                ' Any error mark still on the form cancels the close.
                e.Cancel = Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)

            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try


    End Sub

#End Region

#Region "LABEL CME"

    Private Sub txt_CME_GotFocus(sender As Object, e As EventArgs) Handles txt_CME.GotFocus
        Call ComFocus(txt_CME, "Código do CME.", 0)
    End Sub

    Private Sub txt_CME_LostFocus(sender As Object, e As EventArgs) Handles txt_CME.LostFocus
        Call SemFocus(txt_CME, 1)
    End Sub

    Private Sub txt_CME_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_CME.KeyDown
        Try
            ' The key held in Cd_Campo_Pesq opens the same CME search as the button.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_CME_Click(sender, e)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_CME_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_CME.KeyPress
        ' Each typed character's code is passed through Numeros, and the returned code replaces
        ' the character.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_CME_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_CME.Validating

        Try
            ' An empty code is marked as required, but focus may still leave the field. Gravar
            ' refuses to save while the mark stands.
            If txt_CME.Text = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_CME, "Código do CME é Obrigatório.")

            Else
                ' Text equal to txt_DescCampo skips the lookup and leaves the error mark
                ' unchanged.
                If txt_CME.Text = txt_DescCampo Then
                    Exit Sub

                End If

                ' Only numeric text reaches the query, which interpolates the code directly.
                If IsNumeric(txt_CME.Text) = True Then
                    Dim rst_TblCME As Recordset
                    Dim sql As New Text.StringBuilder

                    rst_TblCME = New Recordset
                    With rst_TblCME
                        .ActiveConnection = CnBanco
                        .CursorLocation = CursorLocationEnum.adUseClient
                    End With

                    sql.AppendLine("SELECT")
                    sql.AppendLine("    DS_CME")
                    sql.AppendLine("FROM DBO.TBL_CME")
                    sql.AppendLine($"WHERE CD_CME = {txt_CME.Text}")

                    ' cmb_Estoque narrows the CME list. Index 0 requires CD_TRANSACAO 1, index 1
                    ' requires 2, and any other index adds no filter. GerarFormulárioPesquisaCME
                    ' uses the same mapping, so typed and searched codes agree.
                    Select Case cmb_Estoque.SelectedIndex
                        Case 0
                            sql.AppendLine("AND CD_TRANSACAO = 1")

                        Case 1
                            sql.AppendLine("AND CD_TRANSACAO = 2")

                    End Select

                    ' The client cursor makes RecordCount the actual row count tested below.
                    rst_TblCME.Open(sql.ToString, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly, -1)

                    If rst_TblCME.RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_CME, "Nenhum CME com este Código.")
                        lbl_CME.Text = ""

                        ' An unknown code cancels validation, keeping focus in the field until it
                        ' is corrected.
                        e.Cancel = True

                    Else
                        lbl_CME.Text = rst_TblCME.Fields("DS_CME").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_CME, "")

                    End If

                    rst_TblCME.Close()
                    rst_TblCME = Nothing

                Else
                    ' Non-numeric text is marked but does not cancel, unlike an unknown code.
                    lbl_CME.Text = ""
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_CME, "Código do CME é Obrigatório.")

                End If

            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

    Private Sub btn_CME_Click(sender As Object, e As EventArgs) Handles btn_CME.Click
        Try
            ' The modal search leaves its result in the shared SelecionouRegistroPesquisa and
            ' Codigo_Pesquisado, which are read right after it closes. Codigo_Pesquisado is the
            ' same variable Gravar and Cancelar hand to Localizar.
            GerarFormulárioPesquisaCME()

            If SelecionouRegistroPesquisa Then
                ' The chosen code is passed with txt_CME and lbl_CME to
                ' BuscaNomePesquisaSecundaria, and the required mark is cleared.
                Call BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_CME", lbl_CME, txt_CME, "DS_CME", "CD_CME", "", False)
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_CME, "")
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub GerarFormulárioPesquisaCME()
        Dim filtro As String = ""
        Select Case cmb_Estoque.SelectedIndex
            Case 0
                filtro = "CD_TRANSACAO = 1"

            Case 1
                filtro = "CD_TRANSACAO = 2"

        End Select

        ' The grid shows code (80 wide) and name (400 wide) from TBL_CME. The filter above is
        ' empty when cmb_Estoque is at index 2 or higher or has no selection.
        Dim param As New ParametrosPesquisa()
        param.tituloFormulario = "Pesquisa CME"
        param.AdicionarColunaGrid("Cod.", "CD_CME", False, 80, True, False, DataGridViewContentAlignment.NotSet)
        param.AdicionarColunaGrid("CME", "DS_CME", True, 400, True, True, DataGridViewContentAlignment.NotSet)
        param.tabelaPesquisa = "TBL_CME"
        param.sqlPesquisa = "SELECT CD_CME, DS_CME FROM TBL_CME "
        param.filtroSqlPesquisa = filtro

        Dim frm As New frmPesquisaPadraoPraticagem(param)
        ' Forms shown with ShowDialog are not disposed when they close, so Dispose is called
        ' explicitly.
        frm.ShowDialog()
        frm.Dispose()

    End Sub

#End Region

#Region "LABEL TIPO DOCUMENTO"

    Private Sub txt_TipoDoc_GotFocus(sender As Object, e As EventArgs) Handles txt_TipoDoc.GotFocus
        Call ComFocus(txt_TipoDoc, "Código da Operação - Tipo de Documento.", 1)

    End Sub

    Private Sub txt_TipoDoc_LostFocus(sender As Object, e As EventArgs) Handles txt_TipoDoc.LostFocus
        Call SemFocus(txt_TipoDoc, 1)

    End Sub

    Private Sub txt_TipoDoc_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_TipoDoc.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_TipoDoc_Click(sender, e)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_TipoDoc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_TipoDoc.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_TipoDoc_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_TipoDoc.Validating
        Try
            ' Same txt_DescCampo skip as the CME field.
            If txt_TipoDoc.Text = txt_DescCampo Then
                Exit Sub

            End If

            ' Unlike the CME field there is no separate empty-text case: blank text falls to the
            ' Else branch and is marked required without cancelling.
            If IsNumeric(txt_TipoDoc.Text) = True Then
                Dim tb_Tipo_Doc As Recordset
                Dim sql As String

                tb_Tipo_Doc = New Recordset
                With tb_Tipo_Doc
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient
                End With

                ' Codes are checked against SEL_TIPO_DOCUMENTOS, and only numeric text gets here.
                sql = "SELECT CD_TIPODOCUMENTO, DS_TIPODOCUMENTO, CD_OPERACAO FROM DBO.SEL_TIPO_DOCUMENTOS WHERE CD_TIPODOCUMENTO = " & txt_TipoDoc.Text
                tb_Tipo_Doc.Open(sql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly, -1)

                sql = String.Empty

                If tb_Tipo_Doc.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_TipoDoc, "Nenhum Tipo de Documento com este Código")
                    lbl_TipoDoc.Text = ""

                    ' An unknown code cancels validation and keeps focus in the field.
                    e.Cancel = True

                Else
                    lbl_TipoDoc.Text = tb_Tipo_Doc.Fields("DS_TIPODOCUMENTO").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_TipoDoc, "")

                End If

                tb_Tipo_Doc.Close()
                tb_Tipo_Doc = Nothing

            Else
                lbl_TipoDoc.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_TipoDoc, "Código do Tipo de Documento é Obrigatório.")

            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

    Private Sub btn_TipoDoc_Click(sender As Object, e As EventArgs) Handles btn_TipoDoc.Click
        Try
            ' frm_Nome holds this form's name while the shared search form is open. Shown compares
            ' the same variable.
            frm_Nome = Name
            Call Centra_Pesquisa(frm_PesqTipo_Documentos, "frm_Tipo_Documentos")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

#End Region

#Region "TXT SERIE PADRÃO"

    Private Sub txt_Serie_Padrao_NF_GotFocus(sender As Object, e As EventArgs) Handles txt_Serie_Padrao_NF.GotFocus
        Call ComFocus(txt_Serie_Padrao_NF, "Código Série Padrão NF.", 1)

    End Sub

    Private Sub txt_Serie_Padrao_NF_LostFocus(sender As Object, e As EventArgs) Handles txt_Serie_Padrao_NF.LostFocus
        Call SemFocus(txt_Serie_Padrao_NF, 1)

    End Sub

    Private Sub txt_Serie_Padrao_NF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Serie_Padrao_NF.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_Serie_Padrao_NF_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Serie_Padrao_NF.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Serie_Padrao_NF_Click(sender, e)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Name)
        End Try

    End Sub

    Private Sub txt_Serie_Padrao_NF_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Serie_Padrao_NF.Validating
        Try
            ' Same txt_DescCampo skip as the other fields.
            If txt_Serie_Padrao_NF.Text = txt_DescCampo Then
                Exit Sub

            End If

            If IsNumeric(txt_Serie_Padrao_NF.Text) = True Then
                Dim tb_Serie_NF As Recordset
                Dim sql As String

                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Série Padrão NF."
                Application.DoEvents()

                tb_Serie_NF = New Recordset
                With tb_Serie_NF
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient
                End With

                ' A series is accepted only if it is active and belongs to the current
                ' Codigo_Filial and Codigo_Empresa.
                sql = "SELECT DS_SERIE FROM DBO.TBL_EMPRESAS_FILIAIS_SERIE_NOTAS WHERE CD_SERIE = " & txt_Serie_Padrao_NF.Text & " AND CD_FILIAL = " & Codigo_Filial & " AND CD_EMPRESA = " & Codigo_Empresa & " AND X_ATIVO = 1"
                tb_Serie_NF.Open(sql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly, -1)

                sql = String.Empty
                If tb_Serie_NF.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Serie_Padrao_NF, "Nenhum Registro com este Código.")
                    lbl_Serie_Padrao_NF.Text = ""

                    e.Cancel = True

                Else
                    lbl_Serie_Padrao_NF.Text = tb_Serie_NF.Fields("DS_SERIE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Serie_Padrao_NF, "")

                End If

                tb_Serie_NF.Close()
                tb_Serie_NF = Nothing
                frm_Principal.st_Status.Text = "Pronto."

            Else
                ' Blank or non-numeric text clears the mark instead of flagging it, so the series
                ' is optional. In that case Gravar stores DBNull.
                lbl_Serie_Padrao_NF.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Serie_Padrao_NF, "")

            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Name)

        End Try

    End Sub

    Private Sub btn_Serie_Padrao_NF_Click(sender As Object, e As EventArgs) Handles btn_Serie_Padrao_NF.Click
        Try
            ' The suffix makes this request's frm_Nome differ from btn_TipoDoc's, which uses the
            ' plain form name.
            frm_Nome = Name & "_Serie_Padrao_NF"
            Call Centra_Pesquisa(frm_PesqFilial_Serie_NF, "frm_Filial_Serie_NF")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Name)
        End Try

    End Sub

#End Region

#Region "TABELA CONTÁBIL"
    Private Function ObterDescricaoCarteira(codigoCarteira As Integer) As String
        ' The Integer parameter means only a number is interpolated into the query. The
        ' description comes back through BuscarPorQuery on RepositorioBaseEmpresarial.
        Dim sql As String = $"SELECT DS_CARTEIRA FROM TBL_FINANCEIRO_CARTEIRA WHERE CD_CARTEIRA = {codigoCarteira}"

        Return RepositorioBaseEmpresarial.ObterInstancia.BuscarPorQuery(Of String)(sql)
    End Function
    Private Function ObterDescricaoTabelaContabil(codigoTabela As Integer) As String
        ' Same lookup pattern as ObterDescricaoCarteira, but through retornarValorConsulta.
        Return retornarValorConsulta(Of String)($"SELECT DS_TABELA_CONTABIL FROM TBL_CONTABIL_TABELA_CONTABIL WHERE CD_TABELA_CONTABIL = {codigoTabela}", Nothing, False)
    End Function

    Private Sub TxtTabelaContabil_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTabelaContabil.Validating
        ' The mark is cleared only when BuscaNomePesquisaSecundaria returns True. e.Cancel is
        ' never set, so focus always leaves the field.
        If BuscaNomePesquisaSecundaria(txtTabelaContabil.Text, "TBL_CONTABIL_TABELA_CONTABIL", lblTabelaContabil, txtTabelaContabil, "DS_TABELA_CONTABIL", "CD_TABELA_CONTABIL", "", False) Then
            Call Provider_Erro(frm_Principal.ErrorProvider, txtTabelaContabil, "")
        End If

    End Sub

    Private Sub BtnTabelaContabil_Click(sender As Object, e As EventArgs) Handles btnTabelaContabil.Click
        ' The result is read from the shared SelecionouRegistroPesquisa and Codigo_Pesquisado as
        ' in btn_CME_Click. Here the last argument is True, where the CME and carteira lookups
        ' pass False.
        ChamarFormularioPesquisaTabelaContabil()

        If SelecionouRegistroPesquisa Then
            Call BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_CONTABIL_TABELA_CONTABIL", lblTabelaContabil, txtTabelaContabil, "DS_TABELA_CONTABIL", "CD_TABELA_CONTABIL", "", True)
            Call Provider_Erro(frm_Principal.ErrorProvider, txtTabelaContabil, "")
        End If
    End Sub
#End Region

#Region "TXT CARTEIRA"

#Region "txt_Carteira"

    Private Sub btnCarteira_Click(sender As Object, e As EventArgs) Handles btnCarteira.Click
        ' Same search pattern for the carteira. Gravar stores DBNull whenever txtCarteira is not
        ' numeric.
        ChamarFormularioPesquisaCarteira()

        If SelecionouRegistroPesquisa Then
            Call BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_FINANCEIRO_CARTEIRA", lblCarteira, txtCarteira, "DS_CARTEIRA", "CD_CARTEIRA", "", False)
            Call Provider_Erro(frm_Principal.ErrorProvider, txtCarteira, "")
        End If
    End Sub

#End Region

#End Region

End Class
