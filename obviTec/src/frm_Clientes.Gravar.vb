Imports Mivorio.Empresarial.DBO
Imports System.Text

Partial Public Class frm_Clientes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gravar saves in a fixed order. It marks missing fields, runs the field validators, checks
    ''' for duplicates on new records and stops if any error remains. It then copies every field
    ''' into TbClientes and calls Update. After that it reloads the saved row, creates the default
    ''' producer unit and, if the company uses it, the accounting account. Both paths that reach
    ''' Gravar in frm_Clientes_KeyDown and frm_Clientes_FormClosing pass 0.
    ''' </summary>
    Private Sub Gravar(ByVal Comando As Byte)
        Try
            ' Salvar is disabled outside edit mode, so a save shortcut pressed then does nothing
            ' at all. That includes the reload and the follow-up steps after the End If.
            If btn_Salvar.Enabled = False Then
                Exit Sub
            Else
                frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Validando Campos Obrigatórios."
                ' Each required-field check only sets an error and moves on, so every missing
                ' field is marked in one pass. The decision to stop is made once, at the
                ' Verifica_ErrorProvider check further down.
                If Trim(txt_Entidade.Text) = "" Then
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Razão Social do Cliente é Obrigatório.")
                Else
                End If
                If Trim(txt_Fantasia.Text) = "" Then
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_Fantasia, "Nome Fantasia é Obrigatório.")
                Else
                End If
                If Trim(txt_NrCNPJ.Text) = "" Then
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_NrCNPJ, "Número do CNPJ/CPF é Obrigatório.")
                Else
                End If
                If Trim(txt_CEP.Text) = "" Then
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_CEP, "Número do CEP é Obrigatório.")
                Else
                End If
                ' City and address number must pass IsNumeric, not just be non-blank. For example,
                ' "12A" in txt_Numero is rejected here although it is not empty.
                If IsNumeric(txt_Cidade.Text) = False Then
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "Código da Cidade é Obrigatório.")
                Else
                End If
                If Trim(txt_Endereco.Text) = "" Then
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_Endereco, "Descrição do Endereço é Obrigatório.")
                Else
                End If
                If Trim(txt_Bairro.Text) = "" Then
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_Bairro, "Descrição do Bairro é Obrigatório.")
                Else
                End If
                If IsNumeric(txt_Numero.Text) = False Then
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_Numero, "Número do Endereço é Obrigatório.")
                Else
                End If
                ' For a foreign client the CNPJ/CPF box is overwritten with a zeroed masked value
                ' and its error is cleared. Whatever was typed there therefore no longer blocks
                ' the save.
                If X_ESTRANGEIRA = True Then
                    txt_NrCNPJ.Text = "00.000.000/0000-00"
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_NrCNPJ, "")
                Else
                End If
                ' One CancelEventArgs is shared by the validators called directly below. Its
                ' Cancel flag is never read afterwards, so only the ErrorProvider state they leave
                ' decides whether the save continues.
                Dim e As New System.ComponentModel.CancelEventArgs
                ' Running txt_IE_Validating here turns a blank IE into "ISENTO" and applies the
                ' state mask before the value is written. It needs lbl_Cidade to hold "city/UF",
                ' as filled by the CEP lookup.
                Call txt_IE_Validating(Me, e)
                ' Saving by F8 or the button does not leave the rate field, so its Validating is run here:
                ' a blank or non-numeric Funrural/Senar becomes 0 before CDbl below.
                Call CamposPercentuais_Validating(Me, e)
                ' The rural producer IE is validated only while its box is enabled. A disabled box
                ' keeps whatever error state it already had.
                If txt_IEProdutor_Rural.Enabled = True Then
                    Call txt_IEProdutor_Rural_Validating(Me, e)
                Else
                End If
                ' Only a record without a numeric code, meaning a new one, is checked for a
                ' duplicate CNPJ/CPF. When a duplicate is found Gravar stops without showing a
                ' message of its own.
                If IsNumeric(lbl_Cod.Text) = False Then
                    If Verifica_CNPJ_CPF_Duplicado() = True Then
                        Exit Sub
                    Else
                    End If
                Else
                End If
                ' Any error left by the checks above stops the save, shows the warning and moves
                ' focus to a field that carries an error. Nothing has been written to the
                ' recordset yet.
                If Funcoes.Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then
                    MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                    Call Procedures.Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                    Exit Sub
                Else
                End If
                frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Iniciando Gravação."
                With TbClientes
                    ' The recordset is opened only when closed. If Localizar left it open, the row
                    ' already loaded is the one edited. For example, lbl_Cod "123" gives WHERE
                    ' (CD_ENTIDADE = 123), and a blank code uses 0.
                    If .State = ADODB.ObjectStateEnum.adStateClosed Then
                        Dim codigoEntidade As Long

                        If IsNumeric(lbl_Cod.Text) Then
                            codigoEntidade = CLng(lbl_Cod.Text)
                        Else
                            codigoEntidade = 0
                        End If

                        Dim strSQL = "SELECT TBL_ENTIDADES.* FROM DBO.TBL_ENTIDADES WHERE (CD_ENTIDADE = " & codigoEntidade & ")"

                        ' No connection is passed, so Open uses the ActiveConnection and the
                        ' client-side cursor set in frm_Clientes_Load. The pessimistic lock keeps
                        ' the row locked while it is edited.
                        .Open(strSQL, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)

                        strSQL = String.Empty
                    End If
                    ' AddNew and CD_USUARIO run only for new records, so the creating user is kept
                    ' on later edits. CD_USUARIOAT, by contrast, is overwritten on every save.
                    If IsNumeric(lbl_Cod.Text) = False Then
                        .AddNew()
                        .Fields("CD_USUARIO").Value = Codigo_Usuario
                    Else
                    End If
                    .Fields("CD_USUARIOAT").Value = Codigo_Usuario
                    .Fields("CD_FILIAL").Value = Codigo_Filial
                    ' Seller, carrier, portfolio, payment method and price table are set to NULL,
                    ' and CD_FRETE to 1, on every save, edits included. Any value stored earlier
                    ' in these columns is replaced.
                    .Fields("CD_VENDEDOR").Value = DBNull.Value
                    .Fields("CD_TRANSPORTADOR").Value = DBNull.Value
                    .Fields("CD_CARTEIRA").Value = DBNull.Value
                    .Fields("CD_FORMA_PAGAMENTO").Value = DBNull.Value
                    .Fields("CD_TABELA_PRECO").Value = DBNull.Value
                    .Fields("CD_FRETE").Value = 1
                    .Fields("DT_ATUALIZACAO").Value = Funcoes.Busca_DataHora_Servidor(4)
                    .Fields("DS_ENTIDADE").Value = txt_IE.Text
                    ' This matches txt_IE_Validating: a blank IE is stored as the literal
                    ' "ISENTO", never as an empty string.
                    If Trim(txt_IE.Text) = "" Then
                        .Fields("NR_IE").Value = "ISENTO"
                    Else
                        .Fields("NR_IE").Value = txt_IE.Text
                    End If
                    If Trim(txt_IEProdutor_Rural.Text) <> "" Then
                        .Fields("NR_IE_PRODUTOR_RURAL").Value = txt_IEProdutor_Rural.Text
                    Else
                        .Fields("NR_IE_PRODUTOR_RURAL").Value = DBNull.Value
                    End If
                    .Fields("NR_CPFCNPJ").Value = txt_NrCNPJ.Text
                    .Fields("DS_ENTIDADE").Value = txt_Entidade.Text
                    .Fields("DS_FANTASIA").Value = txt_Fantasia.Text
                    .Fields("NR_CEP").Value = txt_CEP.Text
                    .Fields("CD_CIDADE").Value = txt_Cidade.Text
                    .Fields("DS_ENDERECO").Value = txt_Endereco.Text
                    ' Optional numeric fields go in as NULL when the text fails IsNumeric.
                    ' NR_MELHOR_DIA is the exception and stores 0 instead.
                    If IsNumeric(txt_Numero.Text) = True Then
                        .Fields("NR_NUMERO").Value = txt_Numero.Text
                    Else
                        .Fields("NR_NUMERO").Value = DBNull.Value
                    End If
                    .Fields("NR_CAIXAPOSTAL").Value = txt_CxPostal.Text
                    .Fields("DS_LETRA").Value = txt_Letra.Text
                    If Trim(txt_Complemento.Text) <> "" Then
                        .Fields("DS_COMPLEMENTO").Value = txt_Complemento.Text
                    Else
                        .Fields("DS_COMPLEMENTO").Value = DBNull.Value
                    End If
                    .Fields("DS_BAIRRO").Value = txt_Bairro.Text
                    .Fields("NR_INSCMUNICIPAL").Value = txt_InscMunicipal.Text
                    .Fields("NR_IE_SUBSTITUTO").Value = txt_IE_Subs_Tributario.Text
                    .Fields("NR_IE_SUFRAMA").Value = txt_Suframa.Text
                    .Fields("NR_DDD").Value = txt_DDD.Text
                    .Fields("NR_TELEFONE").Value = txt_Telefone.Text
                    .Fields("NR_FAX").Value = txt_Fax.Text
                    .Fields("NR_CELULAR").Value = txt_Celular.Text
                    .Fields("DS_HOME_PAGE").Value = txt_Site.Text
                    .Fields("DS_EMAIL").Value = txt_Email.Text
                    If IsNumeric(txt_Regiao.Text) = True Then
                        .Fields("CD_REGIAO").Value = txt_Regiao.Text
                    Else
                        .Fields("CD_REGIAO").Value = DBNull.Value
                    End If
                    If IsNumeric(txt_Origem.Text) = True Then
                        .Fields("CD_ORIGEM").Value = txt_Origem.Text
                    Else
                        .Fields("CD_ORIGEM").Value = DBNull.Value
                    End If
                    If IsNumeric(txt_Atividade.Text) = True Then
                        .Fields("CD_ATIVIDADE_FEDERAL").Value = txt_Atividade.Text
                    Else
                        .Fields("CD_ATIVIDADE_FEDERAL").Value = DBNull.Value
                    End If
                    If IsNumeric(txt_NrMelhor_Dia.Text) = True Then
                        .Fields("NR_MELHOR_DIA").Value = txt_NrMelhor_Dia.Text
                    Else
                        .Fields("NR_MELHOR_DIA").Value = 0
                    End If
                    If Trim(txt_Contato.Text) <> "" Then
                        .Fields("DS_CONTATO").Value = txt_Contato.Text
                    Else
                        .Fields("DS_CONTATO").Value = DBNull.Value
                    End If
                    ' Each combo's SelectedIndex is stored as is, so the order of its items
                    ' defines the saved value. With no item selected, -1 is written.
                    .Fields("X_FATURAMENTO_BLOQUEADO").Value = cmb_FaturamentoBloqueado.SelectedIndex
                    .Fields("X_PRODUTOR_RURAL").Value = cmb_Produtor.SelectedIndex
                    .Fields("X_ATIVO").Value = cmb_Ativo.SelectedIndex
                    If IsNumeric(txt_Tipo.Text) = True Then
                        .Fields("CD_TIPO").Value = txt_Tipo.Text
                    Else
                        .Fields("CD_TIPO").Value = DBNull.Value
                    End If
                    If IsNumeric(txt_Classificacao.Text) = True Then
                        .Fields("CD_CLASSIFICACAO").Value = txt_Classificacao.Text
                    Else
                        .Fields("CD_CLASSIFICACAO").Value = DBNull.Value
                    End If
                    .Fields("AL_FUNRURAL").Value = CDbl(txt_PrFunrural.Text)
                    .Fields("AL_SENAR").Value = CDbl(txtAliquotaSenar.Text)
                    If IsNumeric(txt_Numero_Cobranca.Text) = True Then
                        .Fields("NR_NUMERO_COBRANCA").Value = txt_Numero_Cobranca.Text
                    Else
                        .Fields("NR_NUMERO_COBRANCA").Value = DBNull.Value
                    End If
                    If Trim(txt_Complemento_Cobranca.Text) <> "" Then
                        .Fields("DS_COMPLEMENTO_COBRANCA").Value = txt_Complemento_Cobranca.Text
                    Else
                        .Fields("DS_COMPLEMENTO_COBRANCA").Value = DBNull.Value
                    End If
                    If IsNumeric(txt_Cidade_Cobranca.Text) = True Then
                        .Fields("CD_CIDADE_COBRANCA").Value = txt_Cidade_Cobranca.Text
                    Else
                        .Fields("CD_CIDADE_COBRANCA").Value = DBNull.Value
                    End If
                    If Trim(txt_Endereco_Cobranca.Text) <> "" Then
                        .Fields("DS_ENDERECO_COBRANCA").Value = txt_Endereco_Cobranca.Text
                    Else
                        .Fields("DS_ENDERECO_COBRANCA").Value = DBNull.Value
                    End If
                    If Trim(txt_CxPostal_Cobranca.Text) <> "" Then
                        .Fields("NR_CAIXAPOSTAL_COBRANCA").Value = txt_CxPostal_Cobranca.Text
                    Else
                        .Fields("NR_CAIXAPOSTAL_COBRANCA").Value = DBNull.Value
                    End If
                    If Trim(txt_Bairro_Cobranca.Text) <> "" Then
                        .Fields("DS_BAIRRO_COBRANCA").Value = txt_Bairro_Cobranca.Text
                    Else
                        .Fields("DS_BAIRRO_COBRANCA").Value = DBNull.Value
                    End If
                    If Trim(txt_CEP_Cobranca.Text) <> "" Then
                        .Fields("NR_CEP_COBRANCA").Value = txt_CEP_Cobranca.Text
                    Else
                        .Fields("NR_CEP_COBRANCA").Value = DBNull.Value
                    End If
                    If Trim(txt_Letra_Cobranca.Text) <> "" Then
                        .Fields("DS_LETRA_COBRANCA").Value = txt_Letra_Cobranca.Text
                    Else
                        .Fields("DS_LETRA_COBRANCA").Value = DBNull.Value
                    End If
                    If Trim(txt_OBS.Text) <> "" Then
                        .Fields("DS_OBS").Value = txt_OBS.Text
                    Else
                        .Fields("DS_OBS").Value = DBNull.Value
                    End If
                    .Fields("X_CLIENTE").Value = 1 ' Integração NFe
                    ' Update is the one point where the row reaches the database. An exception at
                    ' any earlier field assignment jumps to the Catch before anything is saved.
                    .Update()
                End With
                frm_Principal.sta_Menu.Items(0).Text = "Gravação Concluída com Sucesso."
            End If

            ' Only Comando 0 resets the toolbar with Controla_Botoes(4). Any other value leaves
            ' the buttons as they are.
            If Comando = 0 Then
                Call Controla_Botoes(4)
            End If

            ' A new record gets its code from Busca_Identity on TBL_ENTIDADES. This must come
            ' after Update, because the identity exists only once the row is inserted.
            If IsNumeric(lbl_Cod.Text) = False Then
                lbl_Cod.Text = Funcoes.Busca_Identity("TBL_ENTIDADES")
            Else
            End If

            ' Localizar reloads the row by Codigo_Pesquisado, so the form then shows the stored
            ' values rather than the typed ones.
            Codigo_Pesquisado = lbl_Cod.Text
            Call Localizar()

            ' This runs after lbl_Cod holds the saved code, because both helper queries embed
            ' lbl_Cod.Text directly.
            Call GerarUnidadeProdutiva()

            ' The accounting account is built from the CNPJ/CPF and name as they stand after the
            ' reload.
            If Funcoes.Verifica_Empresa_Gera_Conta_Ctb_Automatica = True Then
                Funcoes.Gera_Conta_CTB_Clientes(txt_NrCNPJ.Text, _
                                                txt_Entidade.Text)
            End If

            frm_Principal.st_Status.Text = "Pronto."
            Exit Sub
        Catch objException As Exception
            ' Any exception in the method cancels the pending field changes on TbClientes before
            ' the error is reported. No partial row is then left pending in the recordset.
            TbClientes.CancelUpdate()
            Call Procedures.Trata_Erros(objException.Message & vbNewLine & _
                             "Natureza do Evento: " & _
                             System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' The function counts producer inscriptions for the loaded code and returns True when there is
    ''' at least one. lbl_Cod.Text is placed unquoted in the SQL, so it must be numeric.
    ''' </summary>
    Private Function VerificarUnidadePordutivaCadastrada() As Boolean
        Dim repositorio = RepositorioBaseEmpresarial.ObterInstancia()
        Dim query = $"SELECT COUNT(*) FROM TBL_CLIENTES_INSCRICOES_PRODUTOR WHERE CD_ENTIDADE = {lbl_Cod.Text}"
        Return repositorio.BuscarPorQuery(Of Integer)(query) > 0
    End Function
    ''' <summary>
    ''' At most one default inscription is inserted, with CD_ITEM 1, and only when the client has
    ''' none. It is also skipped when the current user's default settings do not mark a productive
    ''' unit as required.
    ''' </summary>
    Private Sub GerarUnidadeProdutiva()
        If VerificarUnidadePordutivaCadastrada() Then
            Exit Sub
        End If

        Dim repositorio = RepositorioBaseEmpresarial.ObterInstancia()
        Dim query = $"SELECT X_UNIDADE_PRODUTIVA_OBRIGATORIA FROM TBL_CONFIGURACOES_PADRAO_SISTEMA WHERE CD_USUARIO = {Codigo_Usuario}"
        ' The single value read is treated as a Boolean flag. False ends the method without
        ' inserting anything.
        Dim resultado = repositorio.BuscarPorQuery(Of Boolean)(query)

        If resultado = False Then
            Exit Sub
        End If

        Dim sql As New StringBuilder
        sql.AppendLine("INSERT INTO TBL_CLIENTES_INSCRICOES_PRODUTOR(       CD_ENTIDADE,CD_ITEM,         DS_DESCRICAO,                                                           DS_INSCRICAOPRODUTOR,        CD_CIDADE,          DS_ENDERECO,          DS_BAIRRO,        NR_NUMERO,      CD_USUARIO,    CD_USUARIOAT,DT_ATUALIZACAO,DT_CADASTRO,        DS_CEP)")
        ' Text values have single quotes doubled, so "a'b" becomes "a''b". City and number go in
        ' unquoted and depend on Gravar's IsNumeric checks. A blank rural IE falls back to txt_IE,
        ' and both dates come from the server's GETDATE().
        sql.AppendLine($"                                     VALUES({lbl_Cod.Text},      1,'{Replace(txt_Entidade.Text, "'", "''")}','{Replace(If(txt_IEProdutor_Rural.Text <> "", txt_IEProdutor_Rural.Text, txt_IE.Text), "'", "''")}',{txt_Cidade.Text},'{Replace(txt_Endereco.Text, "'", "''")}','{Replace(txt_Bairro.Text, "'", "''")}',{txt_Numero.Text},{Codigo_Usuario},{Codigo_Usuario},     GETDATE()  ,GETDATE(),'{Replace(txt_CEP.Text, "'", "''")}')")

        repositorio.ExecutarComando(sql.ToString())
    End Sub
End Class
