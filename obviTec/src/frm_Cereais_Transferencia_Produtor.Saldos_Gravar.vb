' Handles saving, deleting, printing and permission-driven button states for the producer transfer
' form, along with the balance lookups behind the quantity check. Get_Permissao_User opens the
' user's permission row in TbPermissoes. Controla_Botoes, Relatorio and the read-only check then
' read its X_INCLUIR, X_ALTERAR and X_EXCLUIR flags. A save runs Gravar, then ValidarCampos, then
' ValidarSaldo, then the transfer repository, then Localizar to redisplay the stored record. The
' balance fields are shared state: ObterSaldoProdutorSaida refreshes the available and invoiced
' balances, but only BuscarSaldoBloqueado refreshes the blocked balance.
Imports System.Linq
Imports System.Math
Imports Mivorio.Empresarial.Entities.Faturamento.OutrasNotas
Imports Mivorio.Empresarial.Entities.Cereais.TransferenciasProdutores
Imports Mivorio.Empresarial.Design

Partial Public Class frm_Cereais_Transferencia_Produtor
    Inherits System.Windows.Forms.Form

#Region "Métodos Privados"

    ''' <summary>
    ''' Opens the permission recordset for this form and the current user, and marks the caption as
    ''' read-only when the row denies insert, delete and update alike. The recordset is left open so
    ''' Controla_Botoes and Relatorio can read the same flags later. Errors go to Trata_Erros with
    ''' the method name appended.
    ''' </summary>
    Private Function Get_Permissao_User() As Byte
        Try
            My.Forms.frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            ' DoEvents lets the status text repaint before the blocking query runs.
            System.Windows.Forms.Application.DoEvents()

            Dim sql As String
            With TbPermissoes
                .ActiveConnection = ConexaoBd.CnBanco
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ' The filter uses Me.Name, so the permission row is keyed by the form's name;
                ' renaming the form changes which row is found.
                sql = "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = '" & Me.Name & "') AND (CD_CODUSUARIO = " & Codigo_Usuario & ")"
                .Open(sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                sql = String.Empty

                ' All three flags must be False for the read-only marker; any single True flag
                ' leaves the caption unchanged.
                If (TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False) Then Text = Text & " - " & "SOMENTE LEITURA"
            End With

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string unless the producer, product and productive unit codes are all
    ''' numeric, because the lookups convert them with CInt. Example: available 1500 and invoiced
    ''' 400 give "Saldo Disponível: " followed by 1100 in the Standard format, which means two
    ''' decimals and thousand separators from the current culture.
    ''' </summary>
    Private Function ObterSaldoProdutorSaida() As String
        If Not IsNumeric(txt_Produtor_Saida.Text) OrElse
            Not IsNumeric(txt_Produto.Text) OrElse
            Not IsNumeric(txtUnidadeProdutivaSaida.Text) Then
            Return ""
        End If

        ' Both calls overwrite the shared fields that ValidarSaldo reads, so showing the label
        ' also refreshes the figures used when saving. The blocked balance is neither refreshed
        ' nor subtracted here.
        BuscarSaldoDisponivel()
        BuscarSaldoFaturado()

        Return String.Format("Saldo Disponível: {0}", Format(_saldoDisponivel - _saldoFaturado, "Standard"))
    End Function

    Private Sub BuscarSaldoDisponivel()
        ' The available balance is queried by producer and product only; the invoiced and blocked
        ' balances also take the productive unit.
        _saldoDisponivel = _contratoRcvServico.ObterSaldoProdutoDisponivel(CInt(txt_Produtor_Saida.Text), CInt(txt_Produto.Text))
    End Sub

    Private Sub BuscarSaldoFaturado()
        _saldoFaturado = _contratoRcvServico.ObterSaldoProdutoFaturado(CInt(txt_Produtor_Saida.Text), CInt(txt_Produto.Text), CInt(txtUnidadeProdutivaSaida.Text))
    End Sub

    Private Sub BuscarSaldoBloqueado()
        _saldoBloqueado = _contratoRcvServico.ObterSaldoProdutoBloqueada(CInt(txt_Produtor_Saida.Text), CInt(txt_Produto.Text), CInt(txtUnidadeProdutivaSaida.Text))
    End Sub

    ''' <summary>
    ''' No return type is declared, so this returns Object holding a Boolean. An existing record
    ''' (lbl_Cod numeric and not "0") passes without any balance check. A new record passes when the
    ''' remaining balance covers the weight; otherwise the user may ask for an authorization.
    ''' </summary>
    Private Function ValidarSaldo()

        If IsNumeric(lbl_Cod.Text) AndAlso lbl_Cod.Text <> "0" Then
            Return True
        End If

        ' Example: available 1000, invoiced 300, blocked 200 and weight 500 give 0, which passes.
        ' A weight of 501 gives -1 and falls through to the prompt. This uses whatever values the
        ' _saldo fields last received.
        If _saldoDisponivel - _saldoFaturado - _saldoBloqueado - CDbl(txt_Nr_Peso.Text) >= 0 Then
            Return True
        End If

        If MsgBox("O valor Quantidade é maior que o valor Saldo." & vbCrLf &
            "Deseja autorizar?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbYes Then
            ' frm_Chamou tells the authorization form which form called it. The outcome is read
            ' from X_Autorizou_Credito as soon as that call returns.
            frm_Chamou = Me.Name
            Call Centra_Pesquisa_Sem_Maximizar(My.Forms.frm_Autoriza_Credito)
            Return X_Autorizou_Credito
        End If

        Return False

    End Function

    ''' <summary>
    ''' Updates the exit producer label. The name is looked up only while _descricaoProdutorSaida is
    ''' empty and the code is numeric, so it stays cached until something else clears it.
    ''' </summary>
    Private Sub MontarInformacoesProdutorSaida()

        If (_descricaoProdutorSaida Is Nothing OrElse
            String.IsNullOrEmpty(_descricaoProdutorSaida)) AndAlso
            IsNumeric(txt_Produtor_Saida.Text) Then

            BuscarNomeProdutorSaida(CInt(txt_Produtor_Saida.Text))
        End If

        ' Without all three codes numeric, only the name is shown, which avoids the CInt
        ' conversions in the balance lookups.
        If Not IsNumeric(txt_Produtor_Saida.Text) OrElse
                Not IsNumeric(txt_Produto.Text) OrElse
                Not IsNumeric(txtUnidadeProdutivaSaida.Text) Then

            lbl_Produtor_Saida.Text = _descricaoProdutorSaida
            Exit Sub

        End If

        ' Calling ObterSaldoProdutorSaida here also reloads the available and invoiced balances as
        ' a side effect.
        lbl_Produtor_Saida.Text = $"{_descricaoProdutorSaida} {ObterSaldoProdutorSaida()}"

    End Sub

#End Region

#Region "Procedures"

    ''' <summary>
    ''' Icons are taken by fixed positions in the main form's shared image list, so reordering that
    ''' list changes every button's picture. Errors here are shown with MsgBox rather than
    ''' Trata_Erros.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            bar_Menu.ImageList = My.Forms.frm_Principal.img_Menus
            btn_Novo.Image = My.Forms.frm_Principal.img_Menus.Images(0)
            btn_Editar.Image = My.Forms.frm_Principal.img_Menus.Images(1)
            btn_Excluir.Image = My.Forms.frm_Principal.img_Menus.Images(2)
            btn_Pesquisar.Image = My.Forms.frm_Principal.img_Menus.Images(3)
            btn_Imprimir.Image = My.Forms.frm_Principal.img_Menus.Images(4)
            btn_Salvar.Image = My.Forms.frm_Principal.img_Menus.Images(5)
            btn_Cancelar.Image = My.Forms.frm_Principal.img_Menus.Images(6)
            btn_Ajuda.Image = My.Forms.frm_Principal.img_Menus.Images(7)
            btn_Informacao.Image = My.Forms.frm_Principal.img_Menus.Images(8)
            btn_Historico_Alteracoes.Image = My.Forms.frm_Principal.img_Menus.Images(56)
            btnGerarNota.Image = My.Forms.frm_Principal.img_Menus.Images(21)
            btn_Sair.Image = My.Forms.frm_Principal.img_Menus.Images(9)


        Catch
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Comando selects the mode: 1 for a new record, 3 for edit, 4 for after a save. In the
    ''' writable branch, any other value leaves the buttons as they are. A user without any of the
    ''' three permissions gets disabled fields and edit buttons whatever Comando is.
    ''' </summary>
    Private Sub Controla_Botoes(ByVal Comando As Byte)
        Try
            My.Forms.frm_Principal.st_Status.Text = "Aguarde... Configurando Menu."
            System.Windows.Forms.Application.DoEvents()

            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                Call Habilita_Campo(Campo_Desabilitado, Me)
                btn_Novo.Enabled = False
                btn_Salvar.Enabled = False
                btn_Editar.Enabled = False
                btn_Excluir.Enabled = False
            Else
                Select Case Comando

                    Case 1 ' INCLUIR
                        If TbPermissoes.Fields("X_INCLUIR").Value = True Then
                            Call Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Excluir.Enabled = True
                        Else
                            Call Habilita_Campo(Campo_Desabilitado, Me)
                            btn_Salvar.Enabled = False
                            btn_Excluir.Enabled = False
                        End If

                        ' Each array is reset to a single element. This makes the later case 4
                        ' skip the change-history write, because Vetor_Dados_Anterior.Length is
                        ' then 1.
                        ReDim Vetor_Dados_Atual(0)
                        ReDim Vetor_Dados_Anterior(0)

                        btn_Novo.Enabled = False
                        btn_Editar.Enabled = False
                        btn_Cancelar.Enabled = True

                        Call Formata_Campos()
                        My.Forms.frm_Principal.ErrorProvider.Clear()

                    ' Without X_ALTERAR, case 3 changes nothing.
                    Case 3 ' ALTERAR
                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                            Call Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Editar.Enabled = False

                            If TbPermissoes.Fields("X_EXCLUIR").Value = True Then
                                btn_Excluir.Enabled = True
                            Else
                                btn_Excluir.Enabled = False
                            End If

                            btn_Cancelar.Enabled = True
                        End If
                    Case 4 ' SALVAR
                        Call Habilita_Campo(Campo_Desabilitado, Me)

                        If TbPermissoes.Fields("X_INCLUIR").Value = True Then
                            btn_Novo.Enabled = True
                        Else
                            btn_Novo.Enabled = False
                        End If

                        btn_Salvar.Enabled = False

                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                            btn_Editar.Enabled = True
                        Else
                            btn_Editar.Enabled = False
                        End If

                        btn_Excluir.Enabled = False

                        Call Formata_Campos()

                        btn_Cancelar.Enabled = False

                        My.Forms.frm_Principal.ErrorProvider.Clear()

                        ' Snapshots the saved screen values. History is written only when the
                        ' previous snapshot has more than one element, which is never true right
                        ' after case 1.
                        Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)
                        If Vetor_Dados_Anterior.Length > 1 Then
                            Call Grava_Vetor_Dados_Tela(Me, "TBL_CEREAIS_TRANSFERENCIA_PRODUTORES", lbl_Cod.Text, Vetor_Dados_Atual, Vetor_Dados_Anterior, My.Forms.frm_Principal.st_Usuario.Text)
                        End If

                        ' The new snapshot becomes the baseline for the next save; both variables
                        ' then refer to the same array.
                        Vetor_Dados_Anterior = Vetor_Dados_Atual

                End Select
            End If

            My.Forms.frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure the record is saved before printing. An unsaved record is saved with Comando 0,
    ''' and printing stops if it still has no code. An existing record under edit (btn_Editar
    ''' disabled) asks to be saved first when the user has update permission.
    ''' </summary>
    Private Sub Relatorio()
        Try

            If Not IsNumeric(lbl_Cod.Text) Then
                Call Gravar(0)
                If Not IsNumeric(lbl_Cod.Text) Then Exit Sub
            Else
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                    If btn_Editar.Enabled = False Then
                        If MsgBox("Salvar Registro?", vbQuestion + vbYesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then Call Gravar(0)
                    End If
                End If
            End If

            My.Forms.frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            System.Windows.Forms.Application.DoEvents()

            Call Centra_Pesquisa_Sem_Maximizar(My.Forms.frm_Configuracoes_Impressao)
            ' Ds_Formula_Relatorio is a shared value consumed by Centra_Relatorio, so it must be
            ' set before that call; it limits the report to this transfer code.
            Ds_Formula_Relatorio = "{SEL_CEREAIS_TRANSFERENCIA_PRODUTOR.CD_TRANSFERENCIA} = " & lbl_Cod.Text

            Call Centra_Relatorio("rel_Cereais_Transferencia_Produtor.lay", "AUTORIZAÇÃO DE TRANSFERÊNCIA PRODUTOR.", "Autorização de Transferência de Produtor", False)

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub Alterar()
        Try
            ' This guard ties the action to the button state, so callers outside the toolbar obey
            ' the same permissions.
            If Not btn_Editar.Enabled Then Exit Sub

            Call Controla_Botoes(3)
            If txt_Empresa.Enabled Then txt_Empresa.Focus()

            My.Forms.frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' For an existing record, reloads it through Localizar using Codigo_Pesquisado, which discards
    ''' unsaved edits. Otherwise it clears the screen and returns to insert mode.
    ''' </summary>
    Private Sub Cancelar()
        Try
            If IsNumeric(lbl_Cod.Text) Then
                Codigo_Pesquisado = lbl_Cod.Text
                ' Rotina Especifica para Reposicionamento do Cod Pesquisado
                Call Localizar()
            Else
                Call Type_Cast(Me)
                Call Controla_Botoes(1)
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' For a saved transfer, this first deletes the items of every linked note, then runs the two
    ''' repository deletes keyed by the transfer code. For an unsaved one, it only asks whether to
    ''' cancel. Both paths finish with Novo(2) and return focus to the company field.
    ''' </summary>
    Private Sub Excluir()
        Try
            If Not btn_Excluir.Enabled Then Exit Sub

            My.Forms.frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            System.Windows.Forms.Application.DoEvents()

            If IsNumeric(lbl_Cod.Text) Then

                ' vbDefaultButton2 makes No the default answer, so pressing Enter does not delete.
                If MsgBox("Confirma Exclusão da Transferência do Produtor : " & txt_Observacoes.Text & "?",
                          vbQuestion + vbYesNo + vbDefaultButton2, My.Application.Info.Title) = vbNo Then Exit Sub

                Dim notas = _repositorioOutrasNotas.ObterNotasTransferenciaProdutor(CInt(lbl_Cod.Text))
                ' ToList materialises the notes before the loop deletes their items.
                notas.ToList.ForEach(Sub(x)
                                         Call _repositorioOutrasNotas.ExcluirItens(x.Codigo)
                                     End Sub)

                Call _repositorioTransferenciaProdutor.ExcluirOutrasNotasDeTransferenciaProduto(CInt(lbl_Cod.Text))
                Call _repositorioTransferenciaProdutor.ExcluirOutrasNotasDeTransferencia(CInt(lbl_Cod.Text))

            ElseIf MsgBox("Cancelar Cadastro?", vbQuestion + vbYesNo + vbDefaultButton2, My.Application.Info.Title) = vbNo Then
                Exit Sub
            End If

            Call Novo(2)

            If txt_Empresa.Enabled Then txt_Empresa.Focus()
            My.Forms.frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Every check adds its error to the shared ErrorProvider instead of returning early, so all
    ''' problems are flagged together; Verifica_ErrorProvider then decides the outcome. A weight or
    ''' unit price of zero counts as missing. Productive units are required only when the
    ''' configuration flag is set.
    ''' </summary>
    Private Function ValidarCampos() As Boolean

        If Not IsNumeric(txt_Nr_Peso.Text) OrElse CDbl(txt_Nr_Peso.Text) = 0 Then
            Call Provider_Erro(My.Forms.frm_Principal.ErrorProvider, txt_Nr_Peso, "Peso é Obrigatório.")
        End If

        If Not IsNumeric(txtValorUnitario.Text) OrElse CDbl(txtValorUnitario.Text) = 0 Then
            Call Provider_Erro(My.Forms.frm_Principal.ErrorProvider, txtValorUnitario, "Valor Unitário é Obrigatório.")
        End If

        If Not IsNumeric(txt_Empresa.Text) Then
            Call Provider_Erro(My.Forms.frm_Principal.ErrorProvider, txt_Empresa, "Código da Empresa é Obrigatório.")
        End If

        If Not IsNumeric(txt_Nr_Peso.Text) Then
            Call Provider_Erro(My.Forms.frm_Principal.ErrorProvider, txt_Nr_Peso, "Peso é Obrigatório.")
        End If

        If Not IsNumeric(txt_Filial.Text) Then
            Call Provider_Erro(My.Forms.frm_Principal.ErrorProvider, txt_Filial, "Código da Filial é Obrigatório.")
        End If

        If Not IsNumeric(txt_Operacao.Text) Then
            Call Provider_Erro(My.Forms.frm_Principal.ErrorProvider, txt_Operacao, "Código da Operação é Obrigatório.")
        End If

        If Not IsNumeric(txt_Produto.Text) Then
            Call Provider_Erro(My.Forms.frm_Principal.ErrorProvider, txt_Produto, "Código do Produto é Obrigatório.")
        End If

        If Not IsNumeric(txt_Produtor_Saida.Text) Then
            Call Provider_Erro(My.Forms.frm_Principal.ErrorProvider, txt_Produtor_Saida, "Código do Produtor de Saída é Obrigatório.")
        End If

        If Not IsNumeric(txt_Produtor_Entrada.Text) Then
            Call Provider_Erro(My.Forms.frm_Principal.ErrorProvider, txt_Produtor_Entrada, "Código do Produtor de Entrada é Obrigatório.")
        End If

        If Not IsNumeric(txt_Nr_Peso.Text) Then
            Call Provider_Erro(My.Forms.frm_Principal.ErrorProvider, txt_Produtor_Entrada, "Código do Produtor de Entrada é Obrigatório.")
        End If

        If Not IsDate(txt_DtLancamento.Text) Then
            Call Provider_Erro(My.Forms.frm_Principal.ErrorProvider, txt_DtLancamento, "Data de Lançamento é Obrigatório.")
        End If

        If _configuracoesPadraoSistema.UnidadeProdutivaObrigatoria AndAlso Not IsNumeric(txtUnidadeProdutivaEntrada.Text) Then
            Call Provider_Erro(My.Forms.frm_Principal.ErrorProvider, txtUnidadeProdutivaEntrada, "Código da Unidade Produtiva Entrada é Obrigatório.")
        End If

        If _configuracoesPadraoSistema.UnidadeProdutivaObrigatoria AndAlso Not IsNumeric(txtUnidadeProdutivaSaida.Text) Then
            Call Provider_Erro(My.Forms.frm_Principal.ErrorProvider, txtUnidadeProdutivaSaida, "Código da Unidade Produtiva Saída é Obrigatório.")
        End If

        If Verifica_ErrorProvider(Me, My.Forms.frm_Principal.ErrorProvider) Then
            MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", vbCritical, My.Application.Info.Title)
            Call Seta_Foco_Erro(My.Forms.frm_Principal.ErrorProvider, Me)
            Return False
        End If

        ' The balance check runs last, so its prompt appears only once every field is valid.
        Return ValidarSaldo()

    End Function

    ''' <summary>
    ''' Comando 0 is a normal save that also resets the buttons through Controla_Botoes(4); other
    ''' values skip that reset. Insert or update is chosen by
    ''' _transferenciaProdutor.CodigoTransferencia: 0 inserts and takes the new code from the
    ''' repository, and anything else updates and keeps the code. Localizar then reloads the record
    ''' by Codigo_Pesquisado.
    ''' </summary>
    Private Sub Gravar(ByVal Comando As Byte)
        Try
            If Not btn_Salvar.Enabled Then Exit Sub

            My.Forms.frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Validando Campos Obrigatórios."

            If Not ValidarCampos() Then Exit Sub

            My.Forms.frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Iniciando Gravação."

            ' A True result stops the save here, after field validation has already passed.
            If VerificarObrigatoriedadeMonsanto() Then Exit Sub

            Dim transferenciaParaSalvar As TransferenciaProdutor = Me.PopularTransferenciaProdutor()
            If _transferenciaProdutor.CodigoTransferencia = 0 Then
                Codigo_Pesquisado = _repositorioTransferenciaProdutor.GravarTransferenciaProdutor(transferenciaParaSalvar)
            Else
                Call _repositorioTransferenciaProdutor.AlterarTransferenciaProdutor(transferenciaParaSalvar)
                Codigo_Pesquisado = transferenciaParaSalvar.CodigoTransferencia
            End If

            My.Forms.frm_Principal.sta_Menu.Items(0).Text = "Gravação Concluída com Sucesso."

            ' Relatório
            If Comando = 0 Then Call Controla_Botoes(4)

            ' Rotina Especifica para Reposicionamento do Cod Pesquisado
            Call Localizar()

            My.Forms.frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception
            ' On failure, pending changes on TbTransferenciaProdutor are cancelled before the
            ' error is reported.
            TbTransferenciaProdutor.CancelUpdate()

            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
