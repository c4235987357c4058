' Generates the two fiscal notes for a grain transfer between producers and handles the form's
' search and validation fields. The note button loads the operation into _operacao, checks that
' both of its document types have a stock nature, and then reuses or creates an outgoing note for
' the sending producer and an incoming note for the receiving one. The note header and its single
' item are built from the form's text boxes together with the shared fields _operacao, _material
' and _entidades, so _operacao must be loaded before either builder runs. Production unit and
' variety lookups open a modal search form, which reports the user's choice back through
' Variaveis.Codigo_Pesquisado and Variaveis.SelecionouRegistroPesquisa.
#Region "Imports"

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports MRG.Controls.UI
Imports Mivorio.Empresarial
Imports Mivorio.Empresarial.BD
Imports Mivorio.Empresarial.Entities.Cereais
Imports Mivorio.Empresarial.Entities.Contabilidade
Imports Mivorio.Empresarial.Entities.Faturamento.OutrasNotas
Imports Mivorio.Empresarial.Entities.Materiais
Imports Mivorio.Empresarial.Repositorio
Imports Mivorio.Empresarial.Utilitarios
Imports Mivorio.Empresarial.Utilitarios.Enums.Faturamento
Imports Mivorio.Empresarial.Configuracoes.Parametros
Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.DBO.Interfaces
Imports System.Text
Imports System.Text.RegularExpressions

#End Region

Partial Public Class frm_Cereais_Transferencia_Produtor
    Inherits Form

#Region "Métodos"

    ''' <summary>
    ''' codigoEntidade is the producer the note belongs to, and codigoTipoDocumento is either the
    ''' operation's incoming or outgoing document type. CInt on lbl_Cod, txt_Filial and txt_Empresa
    ''' throws if any of them is empty or not numeric, and callers' Try blocks report that error.
    ''' </summary>
    Private Function ObterOutrasNotas(codigoEntidade As Integer, codigoTipoDocumento As Integer) As OutrasNotas
        ' The production unit comes from the incoming box when the document type counts as
        ' incoming, and from the outgoing box otherwise. The header value is the typed unit
        ' price times the typed weight, matching the item total. _operacao and _material
        ' must already be loaded before this runs.
        Dim outras As New OutrasNotas With {
            .CodigoTipoDocumento = codigoTipoDocumento,
            .CodigoTransferenciaProdutor = CInt(lbl_Cod.Text),
            .CodigoFilial = CInt(txt_Filial.Text),
            .CodigoEmpresa = CInt(txt_Empresa.Text),
            .CodigoEntidade = codigoEntidade,
            .CodigoTransportador = Nothing,
            .Status = EStatusLancamento.Liberado,
            .StatusNfe = 1,
            .CodigoSerie = _operacao.CodigoSeriePadraoNf,
            .CodigoCarteira = _operacao.CodigoCarteira,
            .CodigoFormaPagamento = _operacao.CodigoFormaPagamento,
            .CodigoUsuario = Variaveis.Codigo_Usuario,
            .CodigoUsuarioAtualizou = Variaveis.Codigo_Usuario,
            .CodigoFrete = 0,
            .DataEmissao = DateTime.Now.Date,
            .DataLancamento = DateTime.Now.Date,
            .DataAtualizacao = DateTime.Now.Date,
            .DataCadastro = DateTime.Now.Date,
            .CodigoCereal = Nothing,
            .CodigoVeiculo = Nothing,
            .CodigoTabelaContabil = BuscarCodigoTabelaContabilTipoDocumentoProduto(codigoTipoDocumento, txt_Produto.Text),
            .ValorRoyaltie = 0,
            .ValorSenar = 0,
            .Valor = CType(txtValorUnitario.Text * txt_Nr_Peso.Text, Decimal),
            .Observacao = $"Transferência entre Produtores n. {lbl_Cod.Text} de {DateTime.Now:dd/MM/yyyy}",
            .CodigoUnidadeProdutiva =
                If(VerificarTipoDocumento(codigoTipoDocumento),
                   VerificarValorInteiroNulo(txtUnidadeProdutivaEntrada.Text),
                   VerificarValorInteiroNulo(txtUnidadeProdutivaSaida.Text))
        }

        Return outras
    End Function

    ''' <summary>
    ''' Prefers the accounting table linked to the document type and product, and falls back to the
    ''' one on the operation.
    ''' </summary>
    Private Function BuscarCodigoTabelaContabilTipoDocumentoProduto(codigoTipoDocumento As Integer, codigoProduto As String) As Integer
        Dim codigoTabelaContabilTipoProduto As Integer? = _pesagemRepositorio.ObterCodigoTabelaContabilTipoDocumento(codigoTipoDocumento, codigoProduto)
        ' Comparing an Integer? with 0 gives a Boolean? that is Nothing when the repository
        ' returned Nothing, instead of False.
        Dim existeTabelaContabil As Boolean? = codigoTabelaContabilTipoProduto > 0

        ' Nothing OrElse False stays Nothing, which If treats as false. So a returned 12 gives 12,
        ' while 0, a negative value or Nothing gives _operacao.CodigoTabelaContabil.
        Return If((existeTabelaContabil OrElse False) AndAlso codigoTabelaContabilTipoProduto IsNot Nothing,
                  codigoTabelaContabilTipoProduto,
                  _operacao.CodigoTabelaContabil)
    End Function

    ''' <summary>
    ''' Turns an empty box into Nothing, so the note stores no production unit rather than a zero
    ''' code. Any other text goes through Funcoes.ToInteger with 0 as its second argument.
    ''' </summary>
    Private Function VerificarValorInteiroNulo(valor As String) As Integer?
        Return If(valor = "",
                  CType(Nothing, Integer?),
                  Funcoes.ToInteger(valor, 0))
    End Function

    ''' <summary>
    ''' Only a repository result of exactly 1 counts as true. ObterOutrasNotas uses this to choose
    ''' the incoming production unit over the outgoing one.
    ''' </summary>
    Private Function VerificarTipoDocumento(tipoDocumento As Integer) As Boolean
        Dim listaTipoDocumento As Integer = _repositorioOutrasNotas.VerificarTipoDocumento(tipoDocumento)
        Return listaTipoDocumento = 1
    End Function

    ''' <summary>
    ''' codigoNota ties the item to its header. materialUnidade supplies the unit abbreviation, cme
    ''' supplies the nature code and description, and the Funrural and Senar rates are copied from
    ''' _entidades.
    ''' </summary>
    Private Function ObterOutrasNotasItem(materialUnidade As MaterialUnidade, cme As Cme, codigoNota As Integer) As OutrasNotasItem

        ' Each note gets a single item, always numbered 1. ValorTotal multiplies the raw text of
        ' price and weight; for example, 2.50 × 1000 gives 2500. ValorSenar applies the Senar rate
        ' to ValorTotal, so 100 at 0.2% gives 0.2, and a rate of zero or less gives 0.
        Dim outras As New OutrasNotasItem With {
                .CodigoLancamento = codigoNota,
                .CodigoItem = 1,
                .CodigoVendedor = CInt(txt_Filial.Text),
                .CodigoMaterial = CLng(txt_Produto.Text),
                .CodigoCme = cme.CodigoCme,
                .CodigoUsuario = Variaveis.Codigo_Usuario,
                .CodigoUsuarioAtualizou = Variaveis.Codigo_Usuario,
                .Material = _material.Descricao,
                .Unidade = materialUnidade.Abreviatura,
                .Cme = cme.Descricao,
                .InformacaoAdicionalNfe = "",
                .AliquotaFunrual = _entidades.Funrural,
                .Quantidade = CDec(txt_Nr_Peso.Text),
                .ValorUnitario = CDec(CDbl(txtValorUnitario.Text)),
                .ValorTotal = CType(txtValorUnitario.Text * txt_Nr_Peso.Text, Decimal),
                .ValorRoyaltie = 0,
                .DataCadastro = DateTime.Now,
                .DataAtualizacao = DateTime.Now,
                .CodigoLote = Nothing,
                .AliquotaSenar = _entidades.Senar,
                .ValorSenar = If(_entidades.Senar > 0, (CType(txtValorUnitario.Text * txt_Nr_Peso.Text, Decimal) * _entidades.Senar / 100), 0)
        }

        Return outras
    End Function

    ''' <summary>
    ''' Returns the Cme whose CodigoCme and Descricao ObterOutrasNotasItem copies into the item.
    ''' </summary>
    Private Function ObterNaturezaOperacao(codigoCme As Integer) As Cme
        Return _repositorioMaterial.ObterNatureza(codigoCme)
    End Function

#Region "[Rotinas]"

    Private Sub btnGerarNotaFiscal_Click(sender As Object, e As EventArgs) Handles btnGerarNota.Click
        Try

            If IsNumeric(lbl_Cod) Then
                Exit Sub
            End If

            ' CarregaValorOperacao has no declared return type and so returns Object, which is why
            ' the result is cast here. A non-numeric operation code throws inside CInt and is
            ' reported by the Catch below.
            _operacao = DirectCast(CarregaValorOperacao(txt_Operacao.Text), Operacao)

            ' Returns the CD_CME of each matching document type; a document type without a stock
            ' nature yields a Nothing entry.
            Dim listaCodigoItensNaturezaOperacao As IEnumerable(Of Integer?) = RepositorioBaseEmpresarial _
                .ObterInstancia _
                .BuscarTodosPorQuery(Of Integer?)(RetornarSqlBuscaNaturezaOperacao(_operacao))

            ' Aborts before any note exists if either document type lacks a stock nature. A query
            ' that returns no rows passes this check.
            If listaCodigoItensNaturezaOperacao.Any(Function(x) x Is Nothing) Then

                MsgBox("Não existe natureza de estoque vinculado ao cadastro da Operação ou Tipo de documento vinculado ao cadastro de Operação.",
                       MsgBoxStyle.Exclamation,
                       My.Application.Info.Title)

                Exit Sub

            End If

            ' Looks up notes already created for this transfer code and producer, so pressing the
            ' button again shows the existing codes instead of creating duplicates.
            Dim notaSaida As OutrasNotas = _repositorioOutrasNotas.ObterNotaTransferenciaProdutor(CType(txt_Produtor_Saida.Text, Integer), CType(lbl_Cod.Text, Integer))
            Dim notaEntrada As OutrasNotas = _repositorioOutrasNotas.ObterNotaTransferenciaProdutor(CType(txt_Produtor_Entrada.Text, Integer), CType(lbl_Cod.Text, Integer))

            If notaSaida IsNot Nothing Then
                lblNotaSaida.Text = $"Nota Saída: {notaSaida.Codigo}"
            Else
                ' The outgoing note is created before the incoming one, and whatever GerarNota
                ' returns is written into the label.
                lblNotaSaida.Text = $"Nota Saída: {GerarNota(txt_Produtor_Saida.Text, _operacao.CodigoTipoDocumentoSaida)}"
            End If

            If notaEntrada IsNot Nothing Then
                lblNotaEntrada.Text = $"Nota Entrada: {notaEntrada.Codigo}"
            Else
                lblNotaEntrada.Text = $"Nota Entrada: {GerarNota(txt_Produtor_Entrada.Text, _operacao.CodigoTipoDocumentoEntrada)}"
            End If

            ' Splitting on every non-digit and joining the pieces keeps only the digits; for
            ' example, "Nota Entrada: 345" becomes "345".
            Dim codigoNotaEntrada As String = String.Join("", Regex.Split(lblNotaEntrada.Text, "[^\d]"))
            Dim codigoNotaSaida As String = String.Join("", Regex.Split(lblNotaSaida.Text, "[^\d]"))

            Dim sb As New StringBuilder
            sb.AppendLine("Nota Gerada Com Sucesso!")
            sb.AppendLine($"Código do Lançamento em Outras Notas Entrada: {codigoNotaEntrada}")
            sb.AppendLine($"Código do Lançamento em Outras Notas Saida: {codigoNotaSaida}")

            MsgBox(sb.ToString(), MsgBoxStyle.Information, My.Application.Info.Title)

        Catch ex As Exception
            ' Reports the exception message together with the name of the running method, which
            ' GetCurrentMethod resolves at run time. The same pattern is used by the other
            ' handlers.
            Trata_Erros(ex.Message & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the query checked in btnGerarNotaFiscal_Click. It matches the operation's incoming
    ''' and outgoing document types by code, with both codes inserted directly into the SQL text.
    ''' </summary>
    Private Function RetornarSqlBuscaNaturezaOperacao(operacao As Operacao) As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT TBL_TIPO_DOCUMENTOS.CD_CME ")
        sb.AppendLine("FROM   TBL_TIPO_DOCUMENTOS ")
        sb.AppendLine("LEFT JOIN TBL_CEREAIS_OPERACOES ON TBL_CEREAIS_OPERACOES.CD_TIPO_DOCUMENTO = TBL_TIPO_DOCUMENTOS.CD_TIPODOCUMENTO ")
        sb.AppendLine($"WHERE  TBL_TIPO_DOCUMENTOS.CD_TIPODOCUMENTO = {operacao.CodigoTipoDocumentoEntrada} OR TBL_TIPO_DOCUMENTOS.CD_TIPODOCUMENTO = {operacao.CodigoTipoDocumentoSaida} ")

        Return sb.ToString
    End Function

    ''' <summary>
    ''' The operation is looked up by its numeric code with a fixed second argument of 4. CInt
    ''' throws on empty or non-numeric text.
    ''' </summary>
    Private Function CarregaValorOperacao(codigoOperacao As String)

        Return _repositorioOperacao.ObterOperacaoTransferencia(CInt(codigoOperacao), 4)

    End Function

    ''' <summary>
    ''' Empty or non-numeric producer text fails this check. The message names the outgoing side for
    ''' Saida and the incoming side for any other value.
    ''' </summary>
    Private Function ValidarCampoEntidade(codigoEntidade As String, tipoUnidadeProdutiva As Enumeradores.TipoUnidadeProdutiva) As Boolean

        If Not IsNumeric(codigoEntidade) Then
            MsgBox($"Necessário informar o Produtor de {If(tipoUnidadeProdutiva = Enumeradores.TipoUnidadeProdutiva.Saida, "Saída!", "Entrada")}", MsgBoxStyle.Critical)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' A Codigo_Pesquisado of 0 means the search closed without a selection, so the variety fields
    ''' stay untouched.
    ''' </summary>
    Private Sub PesquisarVariedades()
        Try

            ChamarFormularioPesquisaVariedades()

            If Variaveis.Codigo_Pesquisado <> 0 Then

                Dim codigoPesquisado As String = Variaveis.Codigo_Pesquisado
                Dim tabelaPesquisa As String = "TBL_CEREAIS_VARIEDADES"
                Dim campoCodigo As String = "CD_VARIEDADE"
                Dim campoDescricao As String = "DS_VARIEDADE"

                ' Fills lblVariedade and txtVariedade from TBL_CEREAIS_VARIEDADES with no filter.
                ' The last argument is passed as True.
                FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(codigoPesquisado, tabelaPesquisa, lblVariedade, txtVariedade, campoDescricao, campoCodigo, "", True)

            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Defines the grid columns and the query for the variety search. The form is disposed once its
    ''' modal dialog closes, and the chosen code is read afterwards from Variaveis.
    ''' </summary>
    Private Sub ChamarFormularioPesquisaVariedades()
        Try

            Dim param As New ParametrosPesquisa() With {
                .tituloFormulario = "Pesquisa de Variedades"
            }

            param.AdicionarColunaGrid("Código", "CD_VARIEDADE", False, 160, True, False, DataGridViewContentAlignment.NotSet)
            param.AdicionarColunaGrid("Descrição", "DS_VARIEDADE", False, 450, True, True, DataGridViewContentAlignment.NotSet)
            param.AdicionarColunaGrid("Codigo Material", "CD_MATERIAL", False, 160, True, True, DataGridViewContentAlignment.NotSet)

            param.tabelaPesquisa = "TBL_CEREAIS_VARIEDADES"
            param.sqlPesquisa = "SELECT CD_VARIEDADE,DS_VARIEDADE,CD_MATERIAL FROM TBL_CEREAIS_VARIEDADES"

            Dim frmPesquisaPadrao As New frmPesquisaPadraoPraticagem(param)
            frmPesquisaPadrao.ShowDialog()
            frmPesquisaPadrao.Dispose()

        Catch ex As Exception
            Trata_Erros(ex.Message & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the variety search, but the rows are filtered so that only production units of
    ''' the producer on the chosen side appear.
    ''' </summary>
    Private Sub ChamarFormularioPesquisaUnidadeProdutiva(tipoUnidadeProdutiva As Enumeradores.TipoUnidadeProdutiva)

        Dim param As New ParametrosPesquisa() With {
            .tituloFormulario = "Pesquisa de Unidade Produtiva"
        }

        param.AdicionarColunaGrid("Código", "CD_ID", False, 160, True, False, DataGridViewContentAlignment.NotSet)
        param.AdicionarColunaGrid("Descrição", "DS_DESCRICAO", False, 450, True, True, DataGridViewContentAlignment.NotSet)
        param.AdicionarColunaGrid("Inscrição Produtor", "DS_INSCRICAOPRODUTOR", False, 160, True, True, DataGridViewContentAlignment.NotSet)
        param.AdicionarColunaGrid("CEP", "DS_CEP", False, 160, True, True, DataGridViewContentAlignment.NotSet)
        param.AdicionarColunaGrid("Cidade", "CD_CIDADE", False, 160, True, True, DataGridViewContentAlignment.NotSet)
        param.AdicionarColunaGrid("Endereço", "DS_ENDERECO", True, 250, True, True, DataGridViewContentAlignment.NotSet)

        param.tabelaPesquisa = "TBL_CLIENTES_INSCRICOES_PRODUTOR"
        param.sqlPesquisa = "SELECT CD_ID, DS_DESCRICAO, DS_INSCRICAOPRODUTOR, DS_CEP, CD_CIDADE, DS_ENDERECO FROM TBL_CLIENTES_INSCRICOES_PRODUTOR "
        param.filtroSqlPesquisa = ObterFiltroPesquisaUnidadeProdutiva(tipoUnidadeProdutiva)

        Dim frmPesquisaPadrao As New frmPesquisaPadraoPraticagem(param)
        frmPesquisaPadrao.ShowDialog()
        frmPesquisaPadrao.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the WHERE filter from the outgoing producer box for Saida and from the incoming one
    ''' for any other value, with each code passed through Funcoes.ToInteger.
    ''' </summary>
    Private Function ObterFiltroPesquisaUnidadeProdutiva(tipoUnidadeProdutiva As Enumeradores.TipoUnidadeProdutiva) As String

        Return If(tipoUnidadeProdutiva = Enumeradores.TipoUnidadeProdutiva.Saida,
                  $"CD_ENTIDADE = {Funcoes.ToInteger(txt_Produtor_Saida.Text, 0)}",
                  $"CD_ENTIDADE = {Funcoes.ToInteger(txt_Produtor_Entrada.Text, 0)}")

    End Function

    ''' <summary>
    ''' Clears the selection flag before the search opens, so the click handlers cannot read a true
    ''' value left over from an earlier search.
    ''' </summary>
    Private Sub PesquisarUnidadeProdutiva(tipoUnidadeProdutiva As Enumeradores.TipoUnidadeProdutiva)
        Variaveis.SelecionouRegistroPesquisa = False
        ChamarFormularioPesquisaUnidadeProdutiva(tipoUnidadeProdutiva)
    End Sub

#End Region

#End Region

#Region "[Eventos]"

    ''' <summary>
    ''' Checks run in order. A missing producer clears the unit and moves focus back to the
    ''' producer. An empty unit is accepted when units are optional and flagged when they are
    ''' required. Any other value is resolved to its description.
    ''' </summary>
    Private Sub txtUnidadeProdutivaSaida_Validating(sender As Object, e As CancelEventArgs) Handles txtUnidadeProdutivaSaida.Validating
        Try

            If txt_Produtor_Saida.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Produtor_Saida, "Código do Produtor Saída é Obrigatório.")
                txtUnidadeProdutivaSaida.Text = ""
                lblUnidadeProdutivaSaida.Text = ""
                txt_Produtor_Saida.Focus()
                MontarInformacoesProdutorSaida()
                Exit Sub
            End If

            ' When units are optional, an empty box only clears any previous error and
            ' description.
            If Not _configuracoesPadraoSistema.UnidadeProdutivaObrigatoria Then
                If txtUnidadeProdutivaSaida.Text = "" Then
                    Provider_Erro(frm_Principal.ErrorProvider, txtUnidadeProdutivaSaida, "")
                    txtUnidadeProdutivaSaida.Text = ""
                    lblUnidadeProdutivaSaida.Text = ""
                    MontarInformacoesProdutorSaida()
                    Exit Sub
                End If
            End If

            ' Reached with empty text only when units are required, so this sets the
            ' required-field error.
            If txtUnidadeProdutivaSaida.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txtUnidadeProdutivaSaida, "Código da Unidade Produtiva Saída é Obrigatório.")
                txtUnidadeProdutivaSaida.Text = ""
                lblUnidadeProdutivaSaida.Text = ""
                MontarInformacoesProdutorSaida()
                Exit Sub
            End If

            MontarInformacoesProdutorSaida()

            If txtUnidadeProdutivaSaida.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txtUnidadeProdutivaSaida, "")
                lblUnidadeProdutivaSaida.Text = ""
            Else

                Dim codigoPesquisado As String = txtUnidadeProdutivaSaida.Text
                Dim tabelaPesquisa As String = "TBL_CLIENTES_INSCRICOES_PRODUTOR"
                Dim campoCodigo As String = "CD_ID"
                Dim campoDescricao As String = "DS_DESCRICAO"
                ' Limits the lookup to units owned by the outgoing producer, so a unit code that
                ' belongs to another producer is not resolved here.
                Dim campoFiltro As String = $"CD_ENTIDADE = {Funcoes.ToInteger(txt_Produtor_Saida.Text, 0)}"
                Dim puObrigatorio As Boolean = _configuracoesPadraoSistema.UnidadeProdutivaObrigatoria

                FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(codigoPesquisado, tabelaPesquisa, lblUnidadeProdutivaSaida, txtUnidadeProdutivaSaida, campoDescricao, campoCodigo, campoFiltro, puObrigatorio)

            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Requires a numeric outgoing producer, opens the filtered unit search, and fills the unit
    ''' only if a row was chosen. MontarInformacoesProdutorSaida runs whether or not a row was
    ''' chosen.
    ''' </summary>
    Private Sub btnUnidadeProdutivaSaida_Click(sender As Object, e As EventArgs) Handles btnUnidadeProdutivaSaida.Click

        Try

            If Not ValidarCampoEntidade(txt_Produtor_Saida.Text, Enumeradores.TipoUnidadeProdutiva.Saida) Then
                lblUnidadeProdutivaSaida.Text = ""
                txtUnidadeProdutivaSaida.Text = ""
                Exit Sub
            End If

            PesquisarUnidadeProdutiva(Enumeradores.TipoUnidadeProdutiva.Saida)

            If Variaveis.SelecionouRegistroPesquisa Then

                Dim codigoPesquisado As String = Variaveis.Codigo_Pesquisado
                Dim tabelaPesquisa As String = "TBL_CLIENTES_INSCRICOES_PRODUTOR"
                Dim campoCodigo As String = "CD_ID"
                Dim campoDescricao As String = "DS_DESCRICAO"
                Dim campoFiltro As String = $"CD_ENTIDADE = {Funcoes.ToInteger(txt_Produtor_Saida.Text, 0)}"
                Dim puObrigatorio As Boolean = _configuracoesPadraoSistema.UnidadeProdutivaObrigatoria

                FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(codigoPesquisado, tabelaPesquisa, lblUnidadeProdutivaSaida, txtUnidadeProdutivaSaida, campoDescricao, campoCodigo, campoFiltro, puObrigatorio)

            End If

            MontarInformacoesProdutorSaida()

        Catch ex As Exception
            Trata_Erros(ex.Message & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Pressing F5 on a unit box clicks its button, with the button name formed by replacing the
    ''' first three characters of the box name. For example, txtUnidadeProdutivaSaida maps to
    ''' btnUnidadeProdutivaSaida. First throws if no control has that name.
    ''' </summary>
    Private Sub txtPesquisaF5_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUnidadeProdutivaSaida.KeyDown, txtUnidadeProdutivaEntrada.KeyDown
        If e.KeyCode = Keys.F5 Then

            Dim campo As TextBox = DirectCast(sender, TextBox)
            DirectCast(Controls.Find($"btn{campo.Name.Substring(3, campo.Name.Length - 3)}", True).First, Button).PerformClick()

        End If
    End Sub

    Private Sub txtSomenteNumero_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUnidadeProdutivaSaida.KeyPress, txtUnidadeProdutivaEntrada.KeyPress
        ' Replaces the typed character with the character code that Funcoes.Numeros returns for
        ' it.
        e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Runs the same validation sequence as the outgoing side, using the incoming producer and unit
    ''' controls.
    ''' </summary>
    Private Sub txtUnidadeProdutivaEntrada_Validating(sender As Object, e As CancelEventArgs) Handles txtUnidadeProdutivaEntrada.Validating
        Try

            If txt_Produtor_Entrada.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Produtor_Entrada, "Código do Produtor Entrada é Obrigatório.")
                txtUnidadeProdutivaEntrada.Text = ""
                lblUnidadeProdutivaEntrada.Text = ""
                txt_Produtor_Entrada.Focus()
                Exit Sub
            End If

            If Not _configuracoesPadraoSistema.UnidadeProdutivaObrigatoria Then
                If txtUnidadeProdutivaEntrada.Text = "" Then
                    Provider_Erro(frm_Principal.ErrorProvider, txtUnidadeProdutivaEntrada, "")
                    txtUnidadeProdutivaEntrada.Text = ""
                    lblUnidadeProdutivaEntrada.Text = ""
                    Exit Sub
                End If
            End If

            If txtUnidadeProdutivaEntrada.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txtUnidadeProdutivaEntrada, "Código da Unidade Produtiva Entrada é Obrigatório.")
                txtUnidadeProdutivaEntrada.Text = ""
                lblUnidadeProdutivaEntrada.Text = ""
                Exit Sub
            End If

            If txtUnidadeProdutivaEntrada.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txtUnidadeProdutivaEntrada, "")
                lblUnidadeProdutivaEntrada.Text = ""
            Else

                Dim codigoPesquisado As String = txtUnidadeProdutivaEntrada.Text
                Dim tabelaPesquisa As String = "TBL_CLIENTES_INSCRICOES_PRODUTOR"
                Dim campoCodigo As String = "CD_ID"
                Dim campoDescricao As String = "DS_DESCRICAO"
                ' The filter uses the incoming producer, so only that producer's units resolve.
                Dim campoFiltro As String = $"CD_ENTIDADE = {Funcoes.ToInteger(txt_Produtor_Entrada.Text, 0)}"
                Dim puObrigatorio As Boolean = _configuracoesPadraoSistema.UnidadeProdutivaObrigatoria

                FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(codigoPesquisado, tabelaPesquisa, lblUnidadeProdutivaEntrada, txtUnidadeProdutivaEntrada, campoDescricao, campoCodigo, campoFiltro, puObrigatorio)

            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors btnUnidadeProdutivaSaida_Click for the incoming producer and unit.
    ''' </summary>
    Private Sub btnUnidadeProdutivaEntrada_Click(sender As Object, e As EventArgs) Handles btnUnidadeProdutivaEntrada.Click

        Try

            If Not ValidarCampoEntidade(txt_Produtor_Entrada.Text, Enumeradores.TipoUnidadeProdutiva.Entrada) Then
                lblUnidadeProdutivaEntrada.Text = ""
                txtUnidadeProdutivaEntrada.Text = ""
                Exit Sub
            End If

            PesquisarUnidadeProdutiva(Enumeradores.TipoUnidadeProdutiva.Entrada)

            If Variaveis.SelecionouRegistroPesquisa Then

                Dim codigoPesquisado As String = Variaveis.Codigo_Pesquisado
                Dim tabelaPesquisa As String = "TBL_CLIENTES_INSCRICOES_PRODUTOR"
                Dim campoCodigo As String = "CD_ID"
                Dim campoDescricao As String = "DS_DESCRICAO"
                Dim campoFiltro As String = $"CD_ENTIDADE = {Funcoes.ToInteger(txt_Produtor_Entrada.Text, 0)}"
                Dim puObrigatorio As Boolean = _configuracoesPadraoSistema.UnidadeProdutivaObrigatoria

                FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(codigoPesquisado, tabelaPesquisa, lblUnidadeProdutivaEntrada, txtUnidadeProdutivaEntrada, campoDescricao, campoCodigo, campoFiltro, puObrigatorio)

            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Formata_Campos runs before the value is read. CDbl throws on text it cannot convert, and the
    ''' Catch reports that error.
    ''' </summary>
    Private Sub txtValorUnitario_Validating(sender As Object, e As CancelEventArgs) Handles txtValorUnitario.Validating
        Try
            Formata_Campos()
            ' A zero price sets the error icon, and any other value clears it by passing an empty
            ' message.
            If CDbl(txtValorUnitario.Text) = 0 Then
                Provider_Erro(frm_Principal.ErrorProvider, txtValorUnitario, "Valor Unitário é Obrigatório.")
                Exit Sub
            Else
                Provider_Erro(frm_Principal.ErrorProvider, txtValorUnitario, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtSomenteNumerosDecimaisKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValorUnitario.KeyPress
        ' Filters keystrokes for the unit price through Funcoes.NumerosD.
        e.KeyChar = Convert.ToChar(Funcoes.NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Opens the variety search; PesquisarVariedades fills the variety fields only when a code was
    ''' chosen.
    ''' </summary>
    Private Sub btnVariedade_Click(sender As Object, e As EventArgs) Handles btnVariedade.Click
        Try
            PesquisarVariedades()
        Catch ex As Exception
            Trata_Erros(ex.Message & ControlChars.NewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
