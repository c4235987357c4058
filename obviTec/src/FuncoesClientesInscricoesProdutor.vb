Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports obviTec.Funcoes
Imports obviTec.Variaveis
Imports Mivorio.Empresarial.Design
Imports Mivorio.Empresarial.Utilitarios

''' <summary>
''' Gathers the WinForms helpers used by the registration screens: field validation with
''' error-provider marks, address lookup by CEP, and loading or saving a single table row through
''' controls whose Tag holds a column name. Loading and saving both go through
''' LocalizarGravarDadosControlesPorTag, which opens an ADO recordset on the shared connection and
''' hands it to TratarListaControlesPesquisaOuGravacao; that method walks containers recursively and
''' converts each value by the first two letters of the Tag. Saves stamp CD_USUARIO/DT_CADASTRO on
''' new rows and CD_USUARIOAT/DT_ATUALIZACAO on every save. The remaining routines check whether a
''' service order may be billed, reset or lock forms, and delete rows after recording who deleted
''' them.
''' </summary>
Module FuncoesClientesInscricoesProdutor

    ''' <summary>
    ''' Rejects text that IsNumeric refuses and marks the box; on success it rewrites the text in
    ''' the "Standard" format and clears the mark, so a valid entry always leaves the box
    ''' reformatted.
    ''' </summary>
    Function ValidarCampoNumericoFlutuante(ByRef campoValidar As TextBox) As Boolean
        If Not IsNumeric(campoValidar.Text) Then
            Procedures.Provider_Erro(frm_Principal.ErrorProvider, campoValidar, "Valor Inválido")
            Return False
        End If
        ' "Standard" formats with group separators and two decimals in the current culture, so
        ' "1234.5" becomes "1.234,50" under a Brazilian culture and "1,234.50" under en-US.
        campoValidar.Text = Format(campoValidar.Text, "Standard")
        Procedures.Provider_Erro(frm_Principal.ErrorProvider, campoValidar, "")
        Return True
    End Function

    ''' <summary>
    ''' Looks up one column of the row whose filter column equals a numeric code and shows it in one
    ''' control while copying the code into another. When campoObrigatorio is False, failures still
    ''' clear the fields but show an empty error text.
    ''' </summary>
    Function BuscaNomePesquisaSecundaria(codigo As String, nomeTabela As String, ByRef campoReceberConsulta As Control, ByRef campoReceberCodigo As Control, campoPesquisa As String, campoFiltro As String, Optional ByVal filtroAdicional As String = "", Optional campoObrigatorio As Boolean = True) As Boolean
        If IsNumeric(codigo) Then
            ' The code goes into the SQL without quotes, which is why only values accepted by
            ' IsNumeric reach this point.
            Dim sqlVendedor = String.Format("SELECT {0} FROM {1} WHERE {2}  = {3} ", campoPesquisa, nomeTabela, campoFiltro, codigo)
            If filtroAdicional <> "" Then sqlVendedor &= " AND " & filtroAdicional
            campoReceberConsulta.Enabled = True
            ' An empty result from retornarValorConsulta counts as "not found" below, so a row
            ' whose looked-up column is empty is treated the same as a missing row.
            campoReceberConsulta.Text = retornarValorConsulta(Of String)(sqlVendedor, Nothing, False)
            campoReceberCodigo.Text = codigo
            ' On a miss both the code and the name are blanked, so the form never keeps a code
            ' that has no matching row.
            If campoReceberConsulta.Text = "" Then
                Procedures.Provider_Erro(frm_Principal.ErrorProvider, campoReceberCodigo, If(campoObrigatorio, "Nenhum Registro Localizado!", ""))
                campoReceberCodigo.Text = ""
                campoReceberConsulta.Text = ""
                Return False
            End If
            Procedures.Provider_Erro(frm_Principal.ErrorProvider, campoReceberCodigo, "")
            Return True
        End If
        ' A non-numeric or empty code clears only the name, not the code control, and the function
        ' ends without a Return, which yields False.
        campoReceberConsulta.Text = ""
        Procedures.Provider_Erro(frm_Principal.ErrorProvider, campoReceberCodigo, If(campoObrigatorio, "Campo obrigatório!", ""))
    End Function

    ''' <summary>
    ''' Format_Data decides validity and may rewrite the box; on failure the text is selected so the
    ''' user can retype it at once, and the message appears only for mandatory fields.
    ''' </summary>
    Function ValidarDataTextBox(ByRef textBox As TextBox, Optional campoObrigatorio As Boolean = False) As Boolean
        If Not Format_Data(textBox, textBox.Text) Then
            textBox.SelectAll()
            Procedures.Provider_Erro(frm_Principal.ErrorProvider, textBox, If(campoObrigatorio, "Campo obrigatório!", ""))
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fills street, district and "CITY/UF" from a CEP by trying three web sources in turn, then
    ''' finds the internal city code in SEL_ENDERECO_CIDADES. Ds_UF and X_Estrangeira are ByRef
    ''' outputs that are written only when the data is found. At the end the CEP box is reformatted
    ''' as 5 digits, a hyphen, and the rest.
    ''' </summary>
    Sub Get_CEP(txt_CEP As TextBox, txt_Cidade As TextBox, lbl_Cidade As Label, txt_Bairro As TextBox, txt_Endereco As TextBox, Optional ByRef Ds_UF As String = "", Optional ByRef X_Estrangeira As Boolean = False, Optional X_Obrigatorio As Boolean = False)

        Try
            ' A blank CEP returns before any network call: mandatory mode flags both CEP and city,
            ' otherwise any old marks are cleared.
            If Trim(txt_CEP.Text) = "" Then
                If X_Obrigatorio Then
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_CEP, "CEP é Obrigatório.")
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "Código da Cidade é Obrigatório.")
                Else
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_CEP, "")
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "")
                End If
                Exit Sub
            End If
            Dim varPesquisaViaCep As String = ""
            Dim varPesquisaRepublicaVirtual As String = ""
            Dim varPesquisaByjg As String = ""
            ' Each source has its own Try with an empty Catch, so a timeout or bad reply from one
            ' service just moves on to the next one instead of ending the lookup.
            Dim varTentativas As Long = 0
            Dim varDadosEndereco As String = ""
            Dim viaCepEndereco As Mivorio.ViaCep.Endereco = Nothing
            Dim repVirtual As String = ""
            Dim byjgSeparada() As String = {}
            Dim cepEncontrado As Boolean = False

            ' Each pass tries ViaCep, then the RepublicaVirtual XML service, then BYJG, and leaves
            ' at the first usable answer. The variable named after the winning source decides
            ' which parser runs below.
            While True

                Try
                    viaCepEndereco = Mivorio.ViaCep.ApiViaCep.ConsultarEndereco(txt_CEP.Text)
                    ' ViaCep counts only when both the city and the UF are present; a reply
                    ' without either falls through to the next source.
                    If Not String.IsNullOrWhiteSpace(viaCepEndereco?.Localidade) Then
                        If Not String.IsNullOrWhiteSpace(viaCepEndereco?.UF) Then
                            varPesquisaViaCep = "ViaCep"
                            cepEncontrado = True
                            Exit While
                        End If
                    End If
                Catch ex As Exception
                End Try


                Try

                    Dim xmlCep As New DataSet
                    ' DataSet.ReadXml downloads the XML from the service and loads it as tables;
                    ' row 0 of the first table holds the reply, and its "resultado" field chooses
                    ' how much of it is used.
                    xmlCep.ReadXml("http://cep.republicavirtual.com.br/web_cep.php?cep=" & txt_CEP.Text.Trim & "&formato=xml")
                    If Not IsNothing(xmlCep) Then
                        If xmlCep.Tables(0).Rows.Count > 0 Then
                            Select Case xmlCep.Tables(0).Rows(0).Item("resultado").ToString
                                ' For result "1" the five parts are joined with "|" in the order
                                ' uf|cidade|bairro|tipo_logradouro|logradouro, so splitting later
                                ' gives 5 items, with the street at index 4.
                                Case "1"
                                    repVirtual = xmlCep.Tables(0).Rows(0).Item("uf").ToString.Trim
                                    repVirtual = repVirtual & "|" & xmlCep.Tables(0).Rows(0).Item("cidade").ToString.Trim
                                    repVirtual = repVirtual & "|" & xmlCep.Tables(0).Rows(0).Item("bairro").ToString.Trim
                                    repVirtual = repVirtual & "|" & xmlCep.Tables(0).Rows(0).Item("tipo_logradouro").ToString.Trim
                                    repVirtual = repVirtual & "|" & xmlCep.Tables(0).Rows(0).Item("logradouro").ToString.Trim
                                ' Result "2" has only UF and city, and because repVirtual starts
                                ' empty the string begins with "|": splitting "|SP|CITY" gives
                                ' {"", "SP", "CITY"}, 3 items, which is why the parser below
                                ' shifts the indexes by one.
                                Case "2"
                                    repVirtual = repVirtual & "|" & xmlCep.Tables(0).Rows(0).Item("uf").ToString.Trim
                                    repVirtual = repVirtual & "|" & xmlCep.Tables(0).Rows(0).Item("cidade").ToString.Trim
                            End Select
                            If Trim(repVirtual) <> "" Then
                                varPesquisaRepublicaVirtual = "RepublicaVirtual"
                                varDadosEndereco = repVirtual
                                cepEncontrado = True
                                Exit While
                            End If
                        End If
                        xmlCep = Nothing
                    End If
                Catch ex As Exception
                End Try

                Try
                    Dim req As HttpWebRequest
                    ' The BYJG reply is read into varDadosEndereco as one comma-separated text,
                    ' and the response is closed in Finally even if reading fails.
                    req = WebRequest.Create("http://www.byjg.com.br/site/webservice.php/ws/cep?httpmethod=obterlogradouroauth&cep=" & txt_CEP.Text & "&usuario=<usuario>&senha=<senha>")
                    Dim wresp As HttpWebResponse = req.GetResponse()
                    Try
                        Using sr As New StreamReader(wresp.GetResponseStream)
                            varDadosEndereco = sr.ReadToEnd
                        End Using
                    Finally
                        wresp.Close()
                    End Try

                    wresp = Nothing
                    ' The request-limit reply ends the whole routine after the message box, which
                    ' skips both the city lookup and the CEP reformatting at the end.
                    If varDadosEndereco.ToUpper.Contains("MAX REQUISICOES") Then
                        MsgBox($"Limite máximo de requisições atingido!{Chr(13)}Desta forma, será necessário informar os dados de endereçamento manualmente.", vbExclamation, My.Application.Info.Title)
                        Exit Sub
                    ElseIf Trim(varDadosEndereco) <> "" Then
                        Dim varDadosByjgSeparado() As String = varDadosEndereco.Split(",")
                        ' At least four comma parts are needed because the parser reads street,
                        ' district, city and UF from indexes 0 to 3.
                        If varDadosByjgSeparado.Length > 3 Then
                            varPesquisaByjg = "BYJG"
                            cepEncontrado = True
                            Exit While
                        End If
                    End If
                Catch ex As Exception
                End Try

                ' The counter is checked before it is incremented, so the loop runs at most six
                ' passes with five pauses of 100 ms between them.
                If varTentativas >= 5 Then
                    Exit While
                End If

                Thread.Sleep(100)
                varTentativas += 1
            End While

            If cepEncontrado Then
                If varPesquisaViaCep = "ViaCep" Then
                    txt_Endereco.Text = Trim(TirarAcento(viaCepEndereco.Logradouro.ToUpper))
                    txt_Bairro.Text = Trim(TirarAcento(viaCepEndereco.Bairro.ToUpper))
                    lbl_Cidade.Text = Trim(TirarAcento(viaCepEndereco.Localidade.ToUpper)) & "/" &
                        Trim(TirarAcento(viaCepEndereco.UF.ToUpper))
                    Ds_UF = Trim(TirarAcento(viaCepEndereco.UF.ToUpper))
                ElseIf varPesquisaByjg = "BYJG" Then
                    byjgSeparada = varDadosEndereco.Split(",")
                    ' When the first BYJG part starts with "OK", Mid from position 4 drops its
                    ' first three characters and keeps the rest as the street.
                    If Mid(Trim(TirarAcento(byjgSeparada(0).ToUpper)), 1, 2) = "OK" Then
                        txt_Endereco.Text = Mid(Trim(TirarAcento(byjgSeparada(0).ToUpper)), 4, Len(Trim(TirarAcento(byjgSeparada(0).ToUpper))))
                    Else
                        txt_Endereco.Text = Trim(TirarAcento(byjgSeparada(0).ToUpper))
                    End If
                    txt_Bairro.Text = Trim(TirarAcento(byjgSeparada(1).ToUpper))
                    lbl_Cidade.Text = Trim(TirarAcento(byjgSeparada(2).ToUpper)) & "/" &
                        Trim(TirarAcento(byjgSeparada(3).ToUpper))
                    Ds_UF = Trim(TirarAcento(byjgSeparada(3).ToUpper))
                ElseIf varPesquisaRepublicaVirtual = "RepublicaVirtual" Then
                    byjgSeparada = varDadosEndereco.Split("|")
                    ' This tells the two RepublicaVirtual shapes apart: 5 items (result "1") map
                    ' UF=0, city=1, district=2, street=4; 3 items (result "2") leave street and
                    ' district as they were and read UF=1, city=2.
                    If byjgSeparada.Length > 3 Then
                        txt_Endereco.Text = Trim(TirarAcento(byjgSeparada(4).ToUpper))
                        txt_Bairro.Text = Trim(TirarAcento(byjgSeparada(2).ToUpper))
                        lbl_Cidade.Text = Trim(TirarAcento(byjgSeparada(1).ToUpper)) & "/" &
                                           Trim(TirarAcento(byjgSeparada(0).ToUpper))
                        Ds_UF = Trim(TirarAcento(byjgSeparada(0).ToUpper))
                    Else
                        lbl_Cidade.Text = Trim(TirarAcento(byjgSeparada(2).ToUpper)) & "/" &
                                           Trim(TirarAcento(byjgSeparada(1).ToUpper))
                        Ds_UF = Trim(TirarAcento(byjgSeparada(1).ToUpper))
                    End If
                End If

                Dim RecCEP As New ADODB.Recordset
                Dim Sql As String = ""

                ' A client-side cursor is used so that RecordCount below gives the real number of
                ' rows instead of -1.
                RecCEP.ActiveConnection = ConexaoBd.CnBanco
                RecCEP.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                Dim varIbge As String = ""
                Dim varCidade As String = ""
                Dim varUf As String = ""

                If varPesquisaViaCep = "ViaCep" Then
                    varIbge = viaCepEndereco.IBGE
                    varCidade = viaCepEndereco.Localidade
                    varUf = viaCepEndereco.UF
                ElseIf varPesquisaByjg = "BYJG" Then
                    ' A fifth BYJG part is used as the IBGE code when it is not blank; otherwise
                    ' the city name and UF are used.
                    If byjgSeparada.Length > 4 AndAlso Trim(byjgSeparada(4)) <> "" Then
                        varIbge = byjgSeparada(4)
                    Else
                        varCidade = byjgSeparada(2)
                        varUf = byjgSeparada(3)
                    End If
                ElseIf varPesquisaRepublicaVirtual = "RepublicaVirtual" Then
                    If byjgSeparada.Length > 3 Then
                        varCidade = byjgSeparada(1)
                        varUf = byjgSeparada(0)
                    Else
                        varCidade = byjgSeparada(2)
                        varUf = byjgSeparada(1)
                    End If
                End If

                ' City and UF are upper-cased and stripped of accents so they can be matched by
                ' the name query below.
                varIbge = Trim(varIbge)
                varCidade = Trim(TirarAcento(varCidade.ToUpper))
                varUf = Trim(TirarAcento(varUf.ToUpper))

                Dim codigoIbge As Long
                ' NumberStyles.None accepts only plain digits (no sign, spaces or separators), and
                ' only such a value is placed unquoted in the CD_RAIS query; anything else falls
                ' back to matching the name and UF.
                If Not String.IsNullOrWhiteSpace(varIbge) AndAlso
                    Long.TryParse(varIbge, NumberStyles.None, CultureInfo.InvariantCulture, codigoIbge) Then
                    Sql = String.Format("SELECT CD_CIDADE, DS_CIDADE, X_ESTRANGEIRA FROM DBO.SEL_ENDERECO_CIDADES WHERE CD_RAIS = {0}", varIbge)
                Else
                    ' Single quotes are doubled so a city name containing an apostrophe stays
                    ' inside the SQL string literal.
                    Sql = String.Format("SELECT CD_CIDADE, DS_CIDADE, X_ESTRANGEIRA FROM DBO.SEL_ENDERECO_CIDADES WHERE DS_CIDADE LIKE '{0}' AND Ds_UF = '{1}'", Replace(varCidade, "'", "''"), Replace(varUf, "'", "''"))
                End If

                Abrir_RecordSet(MethodBase.GetCurrentMethod.Name, "", 0, RecCEP, Sql)
                Sql = String.Empty

                ' A found CEP whose city is missing from the table is flagged on the city box, but
                ' the CEP mark is still cleared below.
                If RecCEP.RecordCount = 0 Then
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "Nenhuma Cidade Localizado no Banco de Dados com o CEP Informado.")
                Else
                    txt_Cidade.Text = RecCEP.Fields("CD_CIDADE").Value
                    ' Only the first matching row is read, so if a name and UF match several
                    ' cities, the first one returned wins.
                    X_Estrangeira = RecCEP.Fields("X_ESTRANGEIRA").Value
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "")
                End If

                RecCEP.Close()
                RecCEP = Nothing
                RecCEP = Nothing
                Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_CEP, "")
            Else
                Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_CEP, "CEP Nr. " & txt_CEP.Text & " não Localizado.")
            End If
            ' The hyphen is removed and reinserted after the fifth character, so both "01310100"
            ' and "01310-100" end up as "01310-100"; this also runs when the CEP was not found.
            txt_CEP.Text = Replace(txt_CEP.Text, "-", "")
            txt_CEP.Text = Mid(txt_CEP.Text, 1, 5) & "-" & Mid(txt_CEP.Text, 6, 8)
        Catch ex As Exception
            ' Any error outside the per-source Try blocks, such as a failing query, is sent to
            ' Trata_Erros together with the method name.
            Procedures.Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Format_Hora decides validity; unlike the date check, no error mark is set, and only the text
    ''' is selected for retyping.
    ''' </summary>
    Function ValidarHoraTextBox(ByRef textBox As TextBox) As Boolean
        If Not Format_Hora(textBox, textBox.Text) Then
            textBox.SelectAll()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Saves the controls to the row keyed by codigoPesquisa. A non-numeric code becomes 0, and the
    ''' shared routine then inserts a new row when nothing matches and reloads the controls
    ''' afterwards.
    ''' </summary>
    Function GravarDadosPorTag(ByRef controles As Control.ControlCollection, nometabelaDados As String, nomeCampoCodigo As String, codigoPesquisa As String) As Boolean
        Dim sqlPesquisa As String = String.Format("SELECT * FROM {0} WHERE {1} = {2} ", nometabelaDados, nomeCampoCodigo, If(IsNumeric(codigoPesquisa), codigoPesquisa, 0))

        Return LocalizarGravarDadosControlesPorTag(True, controles, nometabelaDados, nomeCampoCodigo, sqlPesquisa)
    End Function

    ''' <summary>
    ''' Saves using a caller-written WHERE clause; with the default empty nomeCampoCodigo, no key
    ''' control is skipped during the copy.
    ''' </summary>
    Function GravarDadosPorTagFiltro(ByRef controles As Control.ControlCollection, nometabelaDados As String, filtro As String, Optional nomeCampoCodigo As String = "") As Boolean
        Dim sqlPesquisa As String = String.Format("SELECT * FROM {0} WHERE {1} ", nometabelaDados, filtro)

        Return LocalizarGravarDadosControlesPorTag(True, controles, nometabelaDados, nomeCampoCodigo, sqlPesquisa)
    End Function

    ''' <summary>
    ''' Loads the row with the given numeric code into the tagged controls; a non-numeric code is
    ''' turned into 0, and the "not found" message box can be suppressed.
    ''' </summary>
    Function LocalizarDadosPorTag(ByRef controles As Control.ControlCollection, nometabelaDados As String, nomeCampoCodigo As String, codigoPesquisa As String, Optional ocultarMensagemErro As Boolean = False) As Boolean
        Dim sqlPesquisa As String = String.Format("SELECT * FROM {0} WHERE {1} = {2} ", nometabelaDados, nomeCampoCodigo, If(IsNumeric(codigoPesquisa), codigoPesquisa, 0))
        Return LocalizarGravarDadosControlesPorTag(False, controles, nometabelaDados, nomeCampoCodigo, sqlPesquisa, ocultarMensagemErro)
    End Function

    ''' <summary>
    ''' Reads with a complete caller-built SELECT, so the query may join or filter freely as long as
    ''' the column names match the Tags.
    ''' </summary>
    Function LocalizarDadosPorTag(ByRef controles As Control.ControlCollection, nometabelaDados As String, sqlPesquisa As String) As Boolean
        Return LocalizarGravarDadosControlesPorTag(False, controles, nometabelaDados, "", sqlPesquisa)
    End Function

    ''' <summary>
    ''' Fills the tagged labels of a StatusStrip with the names of the users who created and last
    ''' updated the row, and both dates. Each label Tag must be one of the aliases
    ''' DS_USUARIO_CADASTRO, DS_USUARIO_ATUALIZACAO, DT_CADASTRO or DT_ATUALIZACAO.
    ''' </summary>
    Function LocalizarDadosSobreCadastro(nomeTabela As String, ByRef controles As StatusStrip, filtro As String) As Boolean
        ' TBL_USUARIOS is joined twice under two aliases so the creator and the updater resolve
        ' separately; the inner joins mean a row without a matching CD_USUARIO or CD_USUARIOAT
        ' returns nothing, and the method then returns False.
        Dim sql As String = String.Format("SELECT USUARIO.DS_USUARIO as DS_USUARIO_CADASTRO, USUARIOAt.DS_USUARIO as DS_USUARIO_ATUALIZACAO,cast({0}.DT_CADASTRO as datetime) as DT_CADASTRO,cast({1}.DT_ATUALIZACAO as datetime) as DT_ATUALIZACAO
                                      FROM {2}
                                      INNER JOIN TBL_USUARIOS as USUARIO on USUARIO.CD_CODUSUARIO = {3}.CD_USUARIO
                                      INNER JOIN TBL_USUARIOS as USUARIOAt on USUARIOAt.CD_CODUSUARIO = {4}.CD_USUARIOAT
                                      WHERE {5}", nomeTabela, nomeTabela, nomeTabela, nomeTabela, nomeTabela, filtro)
        Dim rec As New ADODB.Recordset
        rec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rec.Open(sql.ToString, ConexaoBd.CnBanco, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

        ' The recordset is opened before the Try, and the Finally closes it on both returns, the
        ' empty one and the filled one.
        Try
            If rec.EOF Then Return False

            For Each status As ToolStripStatusLabel In controles.Items.OfType(Of ToolStripStatusLabel)()
                If Not status.Tag = Nothing And Not status.Tag = "" Then
                    status.Text = rec.Fields(status.Tag).Value
                End If
            Next
            Return True
        Finally
            rec.Close()
        End Try
    End Function

    ''' <summary>
    ''' Shared engine for reading and saving: opens sqlPesquisa with a pessimistic lock when saving
    ''' and read-only otherwise, then copies values between the first row and the tagged controls.
    ''' Loading_Inicia is always paired with Loading_Fim on every exit, including errors.
    ''' </summary>
    Private Function LocalizarGravarDadosControlesPorTag(gravacao As Boolean, ByRef controles As Collections.ICollection, nometabelaDados As String, Optional nomeCampoCodigo As String = "", Optional sqlPesquisa As String = "", Optional ocultarMensagemErro As Boolean = False) As Boolean
        Dim tabelaDados As New ADODB.Recordset
        Try
            Dim camposTabela As New ArrayList


            ' DoEvents lets the status label repaint before the query blocks the UI thread.
            frm_Principal.st_Status.Text = $"Aguarde... {If(gravacao, "Iniciando Gravação", "Pesquisando Dados")}."
            Application.DoEvents()

            Loading_Inicia()

            tabelaDados.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            tabelaDados.Open(sqlPesquisa.ToString, ConexaoBd.CnBanco,
            ADODB.CursorTypeEnum.adOpenDynamic,
            If(gravacao, ADODB.LockTypeEnum.adLockPessimistic, ADODB.LockTypeEnum.adLockReadOnly))

            ' With a client cursor, RecordCount is exact; zero rows means insert when saving and
            ' "not found" when reading.
            If tabelaDados.RecordCount = 0 Then
                If gravacao Then
                    ' Creation stamps are written only on a new row, so updates keep the original
                    ' creator and creation time.
                    tabelaDados.AddNew()
                    tabelaDados.Fields("CD_USUARIO").Value = Codigo_Usuario
                    tabelaDados.Fields("DT_CADASTRO").Value = Busca_DataHora_Servidor(Funcoes.DataHoraServidor.DataHora)
                Else
                    If Not ocultarMensagemErro Then
                        MsgBox("Nenhum Registro Localizado!" + Chr(13) + Chr(10) + "O Código Digitado é Utilizado Apenas para Pesquisa.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    End If
                    ' The recordset is closed and the loading indicator stopped before returning,
                    ' because the normal cleanup at the end is skipped.
                    FecharRecordset(tabelaDados)
                    Loading_Fim()
                    Return False
                End If
            End If

            ' The column names are collected so that a control whose Tag is not a column of this
            ' query is ignored instead of raising an error.
            For Each campoDados As ADODB.Field In tabelaDados.Fields
                camposTabela.Add(campoDados.Name)
            Next

            TratarListaControlesPesquisaOuGravacao(controles, tabelaDados, camposTabela, gravacao, nomeCampoCodigo)

            ' The update stamps are written on every save, after the control values, so no control
            ' can overwrite them.
            If gravacao Then
                tabelaDados.Fields("CD_USUARIOAT").Value = Codigo_Usuario
                tabelaDados.Fields("DT_ATUALIZACAO").Value = Busca_DataHora_Servidor(Funcoes.DataHoraServidor.DataHora)
                tabelaDados.Update()
                ' When the row was searched with key 0 (a new record), the controls are reloaded
                ' from the saved row using the key value the recordset holds after Update.
                If sqlPesquisa.Contains($"{nomeCampoCodigo} = 0") Then
                    LocalizarDadosPorTag(controles, nometabelaDados, nomeCampoCodigo, tabelaDados.Fields(nomeCampoCodigo).Value)
                End If

            End If

            tabelaDados.Close()
            tabelaDados = Nothing

            Loading_Fim()

            Return True
        Catch ex As Exception
            ' The table name is passed to Trata_Erros, then any pending edit is cancelled and the
            ' recordset closed, so a failed save leaves nothing half-written open.
            Procedures.Trata_Erros($"{ex.Message}{Chr(13) + Chr(10)}Natureza do Evento: {MethodBase.GetCurrentMethod().Name}", nometabelaDados)
            FecharRecordset(tabelaDados)
            Loading_Fim()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Cleanup that can be called at any point: a pending AddNew or edit is cancelled before Close,
    ''' and errors are swallowed because it runs inside error paths.
    ''' </summary>
    Private Sub FecharRecordset(rec As ADODB.Recordset)
        Try
            If rec IsNot Nothing AndAlso rec.State = ADODB.ObjectStateEnum.adStateOpen Then
                If rec.EditMode <> ADODB.EditModeEnum.adEditNone Then rec.CancelUpdate()
                rec.Close()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Walks a control collection recursively and moves values between controls and the current
    ''' recordset row. Panel, GroupBox and FlowLayoutPanel are entered even when they have a Tag of
    ''' their own.
    ''' </summary>
    Function TratarListaControlesPesquisaOuGravacao(ByRef controles As Collections.ICollection, ByRef tabelaDados As ADODB.Recordset, camposTabela As ArrayList, gravacao As Boolean, nomeCampoCodigo As String)
        For Each Campo As Control In controles
            If (Not Campo.Tag = Nothing And Not Campo.Tag = "") AndAlso camposTabela.Contains(Campo.Tag) Then
                Dim campoTabela As ADODB.Field
                ' The key column is never written from its control when saving, so a new row keeps
                ' the key the database gives it and an existing key is left as is.
                If gravacao And Not Campo.Tag = nomeCampoCodigo Then
                    campoTabela = tabelaDados.Fields(Campo.Tag)
                    TratarValorGravacao(Campo, campoTabela, TypeOf (Campo) Is ComboBox)
                ElseIf Not gravacao And Not Campo.Tag = "" And Not IsDBNull(tabelaDados.Fields(Campo.Tag).Value) Then
                    campoTabela = tabelaDados.Fields(Campo.Tag)
                    TratarValorPesquisa(Campo, campoTabela, TypeOf (Campo) Is ComboBox)
                End If
            End If

            If TypeOf (Campo) Is Panel OrElse TypeOf (Campo) Is GroupBox OrElse TypeOf (Campo) Is FlowLayoutPanel Then
                Dim subControles As Collections.ICollection = Campo.Controls
                TratarListaControlesPesquisaOuGravacao(subControles, tabelaDados, camposTabela, gravacao, nomeCampoCodigo)
            End If
        Next
    End Function

    ''' <summary>
    ''' Converts a column value into control text by type: a ComboBox gets the stored number as its
    ''' SelectedIndex, and other controls are formatted by the first two letters of their Tag.
    ''' Substring(0, 2) requires Tags of at least two characters.
    ''' </summary>
    Sub TratarValorPesquisa(ByRef campoDestino As Control, ByRef campoOrigem As ADODB.Field, campoCombobox As Boolean)
        If campoCombobox Then
            Dim combo As ComboBox = campoDestino
            ' The column holds the list position, not the item text, which matches how
            ' TratarValorGravacao saves it; changing the order of items changes what old rows
            ' show.
            combo.SelectedIndex = Convert.ToInt32(campoOrigem.Value)
            campoDestino = combo
        ElseIf campoDestino.Tag.ToString.Substring(0, 2) = "VL" Or campoDestino.Tag.ToString.Substring(0, 2) = "PR" Then
            campoDestino.Text = Format(campoOrigem.Value, "Standard")
        ElseIf campoDestino.Tag.ToString.Substring(0, 2) = "DT" Then
            ' DT columns are shown as dd/MM/yyyy; an empty-string value is copied unchanged
            ' instead of going through CDate.
            campoDestino.Text = If(campoOrigem.Value = "", campoOrigem.Value, Format(CDate(campoOrigem.Value), "dd/MM/yyyy"))
        Else
            campoDestino.Text = campoOrigem.Value
        End If
    End Sub

    ''' <summary>
    ''' Reverse of TratarValorPesquisa: converts control text into a column value. The order of the
    ''' branches matters, because empty NR and DT text falls through to the DBNull branch.
    ''' </summary>
    Sub TratarValorGravacao(ByRef campoOrigem As Control, ByRef campoDestino As ADODB.Field, campoCombobox As Boolean)
        If campoCombobox Then
            campoDestino.Value = CType(campoOrigem, ComboBox).SelectedIndex
        ElseIf campoOrigem.Tag.ToString.Substring(0, 2) = "VL" OrElse campoOrigem.Tag.ToString.Substring(0, 2) = "PR" Then
            ' Empty VL/PR boxes are saved as zero rather than null; non-empty text is parsed by
            ' Decimal.Parse in the current culture, so "1.234,50" parses only under a culture that
            ' uses a comma as the decimal separator.
            campoDestino.Value = If(campoOrigem.Text = "", "0.00", Decimal.Parse(campoOrigem.Text))
        ElseIf campoOrigem.Tag.ToString.Substring(0, 2) = "NR" AndAlso campoOrigem.Text <> "" Then
            ' ToInteger receives 0 as its second argument, used when the text cannot be converted.
            campoDestino.Value = ToInteger(campoOrigem.Text, 0)
        ElseIf campoOrigem.Tag.ToString.Substring(0, 2) = "DT" AndAlso campoOrigem.Text <> "" Then
            ' The date is read by CDate in the current culture and saved as a year/month/day
            ' string, so what is stored does not depend on the day/month order of the screen.
            campoDestino.Value = Format(CDate(campoOrigem.Text), "yyyy/MM/dd")
        ElseIf campoOrigem.Text = "" Then
            ' Any other empty text becomes DBNull, so the column is cleared rather than set to an
            ' empty string.
            campoDestino.Value = DBNull.Value
        Else
            campoDestino.Value = campoOrigem.Text
        End If
    End Sub

    'Para Limpar os Dados
    Function InicializaCamposPorTag(ByRef controles As Collections.ICollection)
        ' Campo is late-bound here, which lets the same loop reset both Controls and
        ' ToolStripItems when it recurses into a StatusStrip.
        For Each Campo In controles

            ' Tags must be longer than two characters, which also protects the Substring(0, 2)
            ' calls below.
            If Not Campo.Tag = Nothing AndAlso Not Campo.Tag = "" AndAlso
                Campo.Tag.ToString.Length > 2 Then
                If (Campo.Tag.ToString.Substring(0, 2) = "VL") Or
                    (Campo.Tag.ToString.Substring(0, 2) = "PR") Then
                    ' The literal uses a comma as the decimal mark, so the reset text matches a
                    ' Brazilian number format.
                    Campo.Text = "0,00"
                ElseIf (Campo.Tag.ToString.Substring(0, 2) = "DT") And
                       (Campo.Name.ToString.Substring(0, 3) <> "lbl") Then
                    ' Date fields get the server date, but controls whose name starts with "lbl"
                    ' are skipped and fall to no branch, so they keep their text; Substring(0, 3)
                    ' requires names of at least three characters.
                    Campo.Text = Busca_DataHora_Servidor(Opcao:=Funcoes.DataHoraServidor.Data)
                ElseIf (Campo.Tag.ToString.Substring(0, 2) = "HR") Then
                    Campo.Text = Busca_DataHora_Servidor(Opcao:=Funcoes.DataHoraServidor.Hora)
                Else
                    Campo.Text = ""
                End If
            End If

            If TypeOf (Campo) Is Panel Or TypeOf (Campo) Is GroupBox Then


                ' Determinamos um controle container como resíduo, para que a função se chame novamente, até
                ' que todos os campos esteja limpos.
                Dim my_control = Campo
                Dim novaLista As Collections.ICollection = my_control.Controls
                InicializaCamposPorTag(novaLista)
            End If
        Next

        ' The items of a StatusStrip are not in Controls, so they are handled separately, which
        ' also resets labels such as those filled by LocalizarDadosSobreCadastro.
        For Each controle As StatusStrip In controles.OfType(Of StatusStrip)()
            InicializaCamposPorTag(controle.Items)
        Next

    End Function

    ''' <summary>
    ''' Enables or disables every TextBox, Button and ComboBox inside nested Panel, FlowLayoutPanel
    ''' and GroupBox containers; the default ativo=False disables them.
    ''' </summary>
    Function DesabilitarControles(ByRef controles As Control.ControlCollection, Optional ativo As Boolean = False)
        ' Containers are recursed into and not toggled themselves, so a container stays enabled
        ' while its inputs change state.
        For Each Campo In controles.OfType(Of Control).OrderBy(Function(x) x.Name)
            If TypeOf (Campo) Is Panel Or TypeOf (Campo) Is FlowLayoutPanel Or TypeOf (Campo) Is GroupBox Then
                DesabilitarControles(Campo.Controls, ativo)
            ElseIf TypeOf (Campo) Is TextBox Or TypeOf (Campo) Is Button Or
                    TypeOf (Campo) Is ComboBox Then
                Campo.Enabled = ativo

                If TypeOf (Campo) Is TextBox Then
                    ' Text boxes are also recoloured, white when enabled and the system control
                    ' colour when disabled, so a locked field looks read-only.
                    Campo.BackColor = If(ativo, Color.White, Color.FromKnownColor(KnownColor.Control))
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Shows the form maximized and modal, hidden from the taskbar; the call blocks until the form
    ''' closes and then disposes it, so the same instance cannot be shown again.
    ''' </summary>
    Function ChamarFormularioMaximizado(formulario As Form)
        formulario.WindowState = FormWindowState.Maximized
        formulario.ShowInTaskbar = False
        formulario.ShowDialog()

        formulario.Dispose()

    End Function

    ''' <summary>
    ''' Decides whether an invoice may be generated for a service order by running checks in order
    ''' and stopping at the first failure. Companies whose NR_TIPO_EMPRESA is not "12" pass at once;
    ''' otherwise the order is checked against X_MARINHA ships, user permissions and
    ''' TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO rows.
    ''' </summary>
    Function ValidarGeracaoNotaManobrasOrdemServico(codigoOrdem As String) As Boolean
        If retornarValorConsulta(String.Format("SELECT NR_TIPO_EMPRESA FROM TBL_EMPRESAS WHERE CD_EMPRESA =  {0}", Codigo_Empresa),
                                "0", False) <> "12" Then
            Return True
        ElseIf retornarValorConsulta(String.Format("SELECT count(CD_ORDEM)
                        FROM TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS
                        JOIN TBL_PRATICAGEM_NAVIO on TBL_PRATICAGEM_NAVIO.CD_PRATICAGEM_NAVIO = TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS.CD_PRATICAGEM_NAVIO
                        WHERE X_MARINHA = 1 and CD_ORDEM = {0}", codigoOrdem), "0", False) <> "0" Then
            ' Reached when at least one maneuver of the order uses a ship with X_MARINHA = 1;
            ' billing is refused.
            MsgBox($"Navio da marinha vinculado a uma manobra.{vbCrLf}Impossivel Faturar!", vbExclamation, "Mivorio Empresarial")
            Return False
        ElseIf Not retornarValorConsulta(String.Format("SELECT X_PERMITIR_GERAR_NOTA FROM TBL_USUARIOS WHERE CD_CODUSUARIO = {0}", Codigo_Usuario), False, False) Then
            MsgBox($"Usuario não tem permissão para gerar nota.{vbCrLf}Impossivel Faturar!", vbExclamation, "Mivorio Empresarial")
            Return False
        ElseIf ToInteger(retornarValorConsulta(String.Format("SELECT COUNT(CD_PRATICAGEM_PRATICO)
                        FROM TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO
                        WHERE CD_ORDEM = {0}", codigoOrdem), 0, False).ToString, 0) <= 0 AndAlso
            Not retornarValorConsulta(String.Format("SELECT X_PERMITIR_GERAR_NOTA_SEM_PRATICO FROM TBL_USUARIOS WHERE CD_CODUSUARIO = {0}", Codigo_Usuario), False, False) Then
            ' Refused only when both hold: the order has no rows in
            ' TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO and the user lacks
            ' X_PERMITIR_GERAR_NOTA_SEM_PRATICO.
            MsgBox($"Não existem práticos informados.{vbCrLf}Usuario não tem permissão para gerar nota sem prático!", vbExclamation, "Mivorio Empresarial")
            Return False
        ElseIf retornarValorConsulta(String.Format("SELECT CD_ITEM_ORDEM, sum(PR_PARTICIPACAO)
                        FROM TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO MANOBRAS_PRATICO
                        join TBL_PRATICAGEM_PRATICO PRATICO on MANOBRAS_PRATICO.CD_PRATICAGEM_PRATICO = PRATICO.CD_PRATICAGEM_PRATICO
                        where MANOBRAS_PRATICO.CD_ORDEM = {0} and
                              PRATICO.X_FATURAMENTO = 0
                        group by MANOBRAS_PRATICO.CD_ITEM_ORDEM
                        having sum(PR_PARTICIPACAO) < 100", codigoOrdem), "0", False) <> "0" Then
            ' The query returns an item whose X_FATURAMENTO = 0 rows add up to less than 100 in
            ' PR_PARTICIPACAO (for example 40 + 50 = 90); the final answer then comes from the
            ' user's Yes/No reply.
            Return GerarMensagemValidacaoPraticosOrdemServico(codigoOrdem)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Opens the order's maneuver rows joined with material, unit, ship and flag data, and walks
    ''' them to the end; errors are reported under TMP_IMPORTAR_LANCAMENTOS and return False.
    ''' </summary>
    Function ImportarOrdemServicoManobraParaNota(codigoOrdem As String, codigoVendedor As String)
        Dim recNota As New ADODB.Recordset
        Dim sql As String

        Dim intItem As String = retornarValorConsulta(String.Format("Select max(CD_ITEM) From SEL_ORDEM_SERVICO_SERVICOS  where CD_ORDEM = {0}", codigoOrdem), "0", False)

        ' The correlated subquery counts, for each maneuver item, the rows in
        ' TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO whose CD_ORDEM and CD_ITEM_ORDEM match it,
        ' and returns the count as QTD_PRATICOS.
        sql = String.Format("SELECT TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS.*, DS_MATERIAL,DS_ABREVIATURA , DS_PRATICAGEM_NAVIO, VL_GRT , DS_PRATICAGEM_BANDEIRA,
                        (
                            Select count(TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO.CD_PRATICAGEM_PRATICO)
	                        from TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO
		                    inner join TBL_PRATICAGEM_PRATICO on TBL_PRATICAGEM_PRATICO.CD_PRATICAGEM_PRATICO = TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO.CD_PRATICAGEM_PRATICO
		                    where TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS.CD_ORDEM = TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO.CD_ORDEM and
		                          TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS.CD_ITEM = TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO.CD_ITEM_ORDEM
                        ) as QTD_PRATICOS
                        FROM TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS
                        JOIN TBL_MATERIAIS On TBL_MATERIAIS.CD_MATERIAL = TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS.CD_MATERIAL
                        JOIN TBL_MATERIAIS_UNIDADE On TBL_MATERIAIS_UNIDADE.CD_UNIDADE = TBL_MATERIAIS.CD_UNIDADE
                        JOIN TBL_PRATICAGEM_NAVIO on TBL_PRATICAGEM_NAVIO.CD_PRATICAGEM_NAVIO = TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS.CD_PRATICAGEM_NAVIO
                        JOIN TBL_PRATICAGEM_BANDEIRA ON TBL_PRATICAGEM_BANDEIRA.CD_PRATICAGEM_BANDEIRA = TBL_PRATICAGEM_NAVIO.CD_PRATICAGEM_BANDEIRA
                        WHERE TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS.CD_ORDEM = {0}", codigoOrdem)

        Try
            recNota.ActiveConnection = ConexaoBd.CnBanco

            recNota.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' No connection is passed to Open because ActiveConnection was set above.
            recNota.Open(sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)

            While Not recNota.EOF

                recNota.MoveNext()
            End While
        Catch ex As Exception
            Procedures.Trata_Erros($"{ex.Message}{vbCrLf}Natureza do Evento: {MethodBase.GetCurrentMethod.Name}", "TMP_IMPORTAR_LANCAMENTOS")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a summary text for an order's TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO rows and
    ''' shows it as a Yes/No question; the result is True only when the user picks Yes.
    ''' </summary>
    Function GerarMensagemValidacaoPraticosOrdemServico(codigoOrdem As String) As Boolean

        Dim recListaPraticos As New ADODB.Recordset
        Dim sqlPraticosOrdem As String

        Dim itemAtual As String = "0"
        Dim totalPercentualFaturando As Decimal = 0
        Dim mensagem As String = $"Informações a verificar:{Environment.NewLine}"

        Try

            ' The CASE turns X_FATURAMENTO 0/1 into the labels 'FATURA' and 'NÃO FATURA', which
            ' the loop compares as text.
            sqlPraticosOrdem = $"Select CD_ITEM_ORDEM, PR_PARTICIPACAO, TBL_PRATICAGEM_PRATICO.CD_PRATICAGEM_PRATICO, DS_PRATICAGEM_PRATICO, CASE X_FATURAMENTO when 0 then 'FATURA' when 1 then 'NÃO FATURA' end as X_FATURAMENTO
                        From TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO
                        Join TBL_PRATICAGEM_PRATICO On TBL_PRATICAGEM_PRATICO.CD_PRATICAGEM_PRATICO = TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO.CD_PRATICAGEM_PRATICO
                        Where CD_ORDEM = {codigoOrdem}"


            recListaPraticos.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            recListaPraticos.Open(sqlPraticosOrdem, ConexaoBd.CnBanco, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)


            While Not recListaPraticos.EOF

                If itemAtual <> "0" Then
                    mensagem &= $"Total percentual a faturar = {totalPercentualFaturando}%{Environment.NewLine}{Environment.NewLine}"
                End If
                totalPercentualFaturando = 0


                If recListaPraticos.Fields("X_FATURAMENTO").Value = "FATURA" Then
                End If

                recListaPraticos.MoveNext()
            End While

            mensagem &= $"Total percentual a faturar = {totalPercentualFaturando}%{Environment.NewLine}"

            recListaPraticos.Close()
            recListaPraticos = Nothing

            ' The message box result is compared with Yes, so closing or answering No lets the
            ' caller's validation fail.
            Return MsgBox(mensagem, vbQuestion + vbYesNo, "Atenção") = MsgBoxResult.Yes
        Catch ex As Exception
            Procedures.Trata_Erros($"{ex.Message}{vbCrLf}Natureza do Evento: {MethodBase.GetCurrentMethod.Name}", "TBL_ORDEM_SERVICO_PRATICAGEM_MANOBRAS_PRATICO")
            FecharRecordset(recListaPraticos)

        End Try
    End Function

    ''' <summary>
    ''' Focuses the toolbar only when the given form is the active MDI child, so a form working in
    ''' the background does not take focus away from the one the user is using.
    ''' </summary>
    Sub SetarFocoBarMenu(ByRef formulario As Form, ByRef barMenu As ToolStrip)
        If frm_Principal.ActiveMdiChild Is formulario Then
            barMenu.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the rows of a table that match a caller-written WHERE clause, after first stamping
    ''' CD_USUARIOAT and DT_ATUALIZACAO on those same rows.
    ''' </summary>
    Public Sub Deleta_Dados(Tabela As String, Filtro As String)
        Try
            ' A blank filter or table name returns without running anything, so an empty filter
            ' can never turn into a DELETE of the whole table.
            If Trim(Filtro) = "" Then Exit Sub
            If Len(Tabela) = 0 Then Exit Sub

            ' The "DBO." prefix is removed and then added back in both statements, so "DBO.TBL_X"
            ' and "TBL_X" give the same SQL; the Replace is case-sensitive, so a lower-case "dbo."
            ' is not removed.
            Tabela = Replace(Tabela, "DBO.", "")
            Dim Sql As String
            Try
                ' Seta Usuário de Exclusão.
                frm_Principal.st_Status.Text = "Aguarde... Atualizando Usuário Exclusão."
                Application.DoEvents()
                ' The stamp runs before the delete so the deleting user and time are written to
                ' the rows first; if it fails, for example on a table without those columns, the
                ' error is ignored and the delete still runs.
                ConexaoBd.CnBanco.Execute("UPDATE DBO." + Tabela + " " +
                                "SET CD_USUARIOAT = " & Codigo_Usuario &
                                ", DT_ATUALIZACAO = GETDATE() " +
                                "WHERE " + Filtro)
            Catch
                ' Não faz Nada
            End Try

            ' Exclui o Registro.
            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            Application.DoEvents()
            ' The filter is wrapped in parentheses so a filter that contains OR stays one
            ' condition.
            Sql = "DELETE FROM DBO." + Tabela + " WHERE (" + Filtro + ")"
            ConexaoBd.CnBanco.Execute(Sql)
            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Procedures.Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

End Module
