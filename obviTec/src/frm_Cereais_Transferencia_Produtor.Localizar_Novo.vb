' Loads a producer-to-producer grain transfer into the form, builds a transfer entity back from
' the form's controls, resets the form for a new entry, and checks the soy and test-result fields
' that an operation can require. Localizar fetches the record for Codigo_Pesquisado, fills the
' controls through PopularFormulario, and then maps the same data into the field
' _transferenciaProdutor. PopularTransferenciaProdutor later reads that field to keep the original
' creating user. Novo replaces the field with a blank entity, so a new record takes the current
' user. Formata_Campos and the two discount routines keep the weight, discount rate and discount
' value as numeric text, and FormClosed closes the two ADODB recordsets.
Imports System.ComponentModel
Imports Mivorio.Empresarial.Entities
Imports Mivorio.Empresarial.Entities.Cereais.TransferenciasProdutores
Imports Mivorio.Empresarial.Entities.Cereais.TransferenciasProdutores.Consultas
Imports Mivorio.Mapper

Partial Public Class frm_Cereais_Transferencia_Produtor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the entry must be blocked and False otherwise. txt_Operacao must hold an
    ''' integer, because CInt throws on other text. When the operation's ObrigaInfoReporte is set,
    ''' soy index 0 is rejected, and soy index 2 also needs a test result.
    ''' </summary>
    Private Function VerificarObrigatoriedadeMonsanto() As Boolean
        If _repositorioOperacao.ObterOperacaoCereal(CInt(txt_Operacao.Text)).ObrigaInfoReporte Then


            Select Case cmb_Soja_Monsanto.SelectedIndex
                Case 0
                    MsgBox("Operação exige informação Soja Monsanto.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    cmb_Soja_Monsanto.Focus()
                    Return True
                Case Is = 2
                    ' Any result index outside 0 to 3 fails all four comparisons and triggers the
                    ' message, for example -1 when nothing is selected.
                    If cmb_Resultado_Teste.SelectedIndex <> 0 And cmb_Resultado_Teste.SelectedIndex <> 1 And cmb_Resultado_Teste.SelectedIndex <> 2 And cmb_Resultado_Teste.SelectedIndex <> 3 Then
                        MsgBox("Para Soja Monsanto Testado, deve ser informado Resultado do Teste.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                        cmb_Resultado_Teste.Focus()
                        Return True
                    End If
            End Select
        Else
            ' When the operation does not require the data, the combos return to the defaults that
            ' Novo and PopularFormulario also use (0 and 3). With soy index 0,
            ' PopularTransferenciaProdutor then stores neither soy nor result numbers.
            cmb_Soja_Monsanto.SelectedIndex = 0
            cmb_Resultado_Teste.SelectedIndex = 3

            Me.txt_Cod_Outro_Recebedor.Text = ""

        End If

        Return False
    End Function

    ''' <summary>
    ''' Every numeric text box must parse, since CDbl and Date.Parse throw on other text.
    ''' Formata_Campos turns non-numeric weight, rate, discount and unit value into 0 beforehand.
    ''' </summary>
    Private Function PopularTransferenciaProdutor() As TransferenciaProdutor
        Dim transferenciaProdutor = New TransferenciaProdutor()

        ' An empty lbl_Cod means no record was loaded, so "0" is sent as the transfer code.
        transferenciaProdutor.CodigoTransferencia = If(lbl_Cod.Text = "", "0", lbl_Cod.Text)
        transferenciaProdutor.CodigoEmpresa = txt_Empresa.Text
        transferenciaProdutor.CodigoFilial = txt_Filial.Text


        ' Both the creation and update dates take the server time at build time. They are not
        ' copied from the loaded record.
        transferenciaProdutor.DataCadastro = Funcoes.Busca_DataHora_Servidor(4)
        transferenciaProdutor.DataAtualizacao = Funcoes.Busca_DataHora_Servidor(4)


        ' _transferenciaProdutor is either the loaded record or Novo's blank entity. A
        ' CodigoUsuario of 0 means no creator is known yet, so the current user is used; a loaded
        ' record keeps its creator. The updater is always the current user.
        If _transferenciaProdutor.CodigoUsuario = 0 Then
            transferenciaProdutor.CodigoUsuario = Variaveis.Codigo_Usuario
        Else
            transferenciaProdutor.CodigoUsuario = _transferenciaProdutor.CodigoUsuario
        End If

        transferenciaProdutor.CodigoUsuarioAtualizou = Variaveis.Codigo_Usuario

        transferenciaProdutor.CodigoOperacao = txt_Operacao.Text
        transferenciaProdutor.CodigoMaterial = txt_Produto.Text

        transferenciaProdutor.CodigoProdutorSaida = txt_Produtor_Saida.Text
        transferenciaProdutor.CodigoProdutorEntrada = txt_Produtor_Entrada.Text
        ' Optional codes are assigned only when their text is present, so blank boxes leave the
        ' entity's own default untouched.
        If txtUnidadeProdutivaSaida.Text <> "" Then transferenciaProdutor.CodigoUnidadeProdutivaSaida = txtUnidadeProdutivaSaida.Text
        If txtUnidadeProdutivaEntrada.Text <> "" Then transferenciaProdutor.CodigoUnidadeProdutivaEntrada = txtUnidadeProdutivaEntrada.Text

        If txtVariedade.Text <> "" Then transferenciaProdutor.CodigoVariedade = txtVariedade.Text

        ' The weight is parsed as Double and then rounded by CInt to the nearest integer, with
        ' halves going to the even neighbour. For example, 1500.6 becomes 1501 and 2.5 becomes 2.
        transferenciaProdutor.Peso = CInt(CDbl(txt_Nr_Peso.Text))
        transferenciaProdutor.AliquotaDesconto = CDbl(txt_Al_Desconto.Text)

        transferenciaProdutor.ValorUnitario = CDbl(txtValorUnitario.Text)
        transferenciaProdutor.ValorDesconto = CDbl(txt_Vl_Desconto.Text)
        transferenciaProdutor.Observacao = txt_Observacoes.Text
        transferenciaProdutor.DataLancamento = Date.Parse(txt_DtLancamento.Text)

        ' The yield values follow the same Double-to-Integer rounding, and only when their box is
        ' not blank.
        If txtRendimentoInicial.Text <> "" Then transferenciaProdutor.ValorRendimentoInteiro = CInt(CDbl(txtRendimentoInicial.Text))
        If txtRendimentoFinal.Text <> "" Then transferenciaProdutor.ValorRendimentoQuebrado = CInt(CDbl(txtRendimentoFinal.Text))
        transferenciaProdutor.DescricaoRendimento = ed_RendimentoResultado.Text

        ' The soy number is stored only for indexes above 0. The test result is stored only for
        ' soy index 2, so the default result index 3 is otherwise not saved.
        If cmb_Soja_Monsanto.SelectedIndex > 0 Then transferenciaProdutor.NumeroMonsantoSoja = cmb_Soja_Monsanto.SelectedIndex

        If cmb_Soja_Monsanto.SelectedIndex = 2 Then transferenciaProdutor.NumeroMonsantoResultadoTeste = cmb_Resultado_Teste.SelectedIndex

        If IsNumeric(txt_Cod_Outro_Recebedor.Text) Then transferenciaProdutor.CodigoMonsantoOutroRecebedor = txt_Cod_Outro_Recebedor.Text

        If IsNumeric(txt_Safra.Text) Then transferenciaProdutor.CodigoSafra = txt_Safra.Text

        Return transferenciaProdutor
    End Function
    ''' <summary>
    ''' Does nothing when Codigo_Pesquisado is 0. The form is filled before the entity is mapped. On
    ''' an exception, the status bar keeps the waiting text and btnGerarNota is not enabled.
    ''' </summary>
    Private Sub Localizar()
        Try
            If Codigo_Pesquisado = 0 Then
                Exit Sub
            End If
            Type_Cast(Me)
            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Buscando Registro."

            Dim dadosTransferenciaProdutor = _repositorioTransferenciaProdutor.ObterDadosTransferenciaProdutor(Codigo_Pesquisado)
            PopularFormulario(dadosTransferenciaProdutor)
            MapearTransferenciaProdutorLocalizado(dadosTransferenciaProdutor)
            txt_DescCampo = Me.ActiveControl.Text
            Controla_Botoes(4)
            RetonarObrigatoridadeMonsanto()

            ' The other receiver's name is looked up only for a numeric code; otherwise
            ' lblOutroRecebedor keeps its current text.
            If IsNumeric(txt_Cod_Outro_Recebedor.Text) Then
                lblOutroRecebedor.Text = _repositorioEntidade.ObterEntidade(txt_Cod_Outro_Recebedor.Text).Nome
            End If

            frm_Principal.sta_Menu.Items(0).Text = "Pronto."
            ' Note generation is enabled only after a successful load, and Novo disables it again.
            btnGerarNota.Enabled = True
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub MapearTransferenciaProdutorLocalizado(dadosTransferenciaProdutor As DadosTransferenciaProdutor)
        ' The query result becomes the entity kept in _transferenciaProdutor, which later supplies
        ' the original creating user when the record is rebuilt for saving.
        _transferenciaProdutor = Mapeador.Mapear(Of TransferenciaProdutor, DadosTransferenciaProdutor)(dadosTransferenciaProdutor, Nothing)
    End Sub

    Private Sub PopularFormulario(dadosTransferenciaProdutor As DadosTransferenciaProdutor)
        lbl_Cod.Text = dadosTransferenciaProdutor.CodigoTransferencia
        txt_Empresa.Text = dadosTransferenciaProdutor.CodigoEmpresa
        txt_Filial.Text = dadosTransferenciaProdutor.CodigoFilial
        txt_Operacao.Text = dadosTransferenciaProdutor.CodigoOperacao
        txt_Produto.Text = dadosTransferenciaProdutor.CodigoMaterial
        txt_Produtor_Saida.Text = dadosTransferenciaProdutor.CodigoProdutorSaida
        txt_Produtor_Entrada.Text = dadosTransferenciaProdutor.CodigoProdutorEntrada

        ' Non-numeric or missing codes leave these text boxes unchanged instead of writing an
        ' empty value.
        If IsNumeric(dadosTransferenciaProdutor.CodigoUnidadeProdutivaSaida) Then txtUnidadeProdutivaSaida.Text = dadosTransferenciaProdutor.CodigoUnidadeProdutivaSaida
        If IsNumeric(dadosTransferenciaProdutor.CodigoUnidadeProdutivaEntrada) Then txtUnidadeProdutivaEntrada.Text = dadosTransferenciaProdutor.CodigoUnidadeProdutivaEntrada

        ' A variety code of 0 or less is treated as absent.
        If dadosTransferenciaProdutor.CodigoVariedade > 0 Then txtVariedade.Text = dadosTransferenciaProdutor.CodigoVariedade

        txt_Nr_Peso.Text = dadosTransferenciaProdutor.Peso
        txt_Al_Desconto.Text = dadosTransferenciaProdutor.AliquotaDesconto
        lblVariedade.Text = dadosTransferenciaProdutor.DescricaoVariedade
        txtValorUnitario.Text = dadosTransferenciaProdutor.ValorUnitario
        txt_Vl_Desconto.Text = dadosTransferenciaProdutor.ValorDesconto


        ' Nullable yields become an empty box when they have no value. CObj lets both branches of
        ' If share the Object type.
        txtRendimentoInicial.Text = If(dadosTransferenciaProdutor.ValorRendimentoInteiro.HasValue, CObj(dadosTransferenciaProdutor.ValorRendimentoInteiro), "")
        txtRendimentoFinal.Text = If(dadosTransferenciaProdutor.ValorRendimentoQuebrado.HasValue, CObj(dadosTransferenciaProdutor.ValorRendimentoQuebrado), "")
        ed_RendimentoResultado.Text = If(dadosTransferenciaProdutor.DescricaoRendimento IsNot Nothing, dadosTransferenciaProdutor.DescricaoRendimento, "")

        txt_Observacoes.Text = dadosTransferenciaProdutor.Observacao
        txt_DtLancamento.Text = dadosTransferenciaProdutor.DataLancamento
        If IsNumeric(dadosTransferenciaProdutor.CodigoSafra) Then txt_Safra.Text = dadosTransferenciaProdutor.CodigoSafra

        'Localizar desdobramentos das entidades
        lbl_Empresa.Text = dadosTransferenciaProdutor.Empresa
        lbl_Filial.Text = dadosTransferenciaProdutor.Filial
        lbl_Operacao.Text = dadosTransferenciaProdutor.Operacao
        lbl_Produto.Text = dadosTransferenciaProdutor.Material
        lbl_Produtor_Saida.Text = dadosTransferenciaProdutor?.ProdutorSaida
        lblUnidadeProdutivaSaida.Text = dadosTransferenciaProdutor?.UnidadeProdutivaSaida
        lbl_Produtor_Entrada.Text = dadosTransferenciaProdutor?.ProdutorEntrada
        lblUnidadeProdutivaEntrada.Text = dadosTransferenciaProdutor?.UnidadeProdutivaEntrada
        lbl_Safra.Text = dadosTransferenciaProdutor?.Safra

        ' The note labels are cleared when there is no numeric note code, so text from a
        ' previously shown record does not remain.
        If IsNumeric(dadosTransferenciaProdutor.CodigoNotaSaida) Then
            lblNotaSaida.Text = $"Nota Saída: {dadosTransferenciaProdutor.CodigoNotaSaida}"
        Else
            lblNotaSaida.Text = ""
        End If

        If IsNumeric(dadosTransferenciaProdutor.CodigoNotaEntrada) Then
            lblNotaEntrada.Text = $"Nota Entrada: {dadosTransferenciaProdutor.CodigoNotaEntrada}"
        Else
            lblNotaEntrada.Text = ""
        End If
        ' Null soy and result numbers map to indexes 0 and 3, the same defaults Novo sets.
        cmb_Soja_Monsanto.SelectedIndex = If(IsNothing(dadosTransferenciaProdutor.NumeroMonsantoSoja), 0, dadosTransferenciaProdutor.NumeroMonsantoSoja)
        cmb_Resultado_Teste.SelectedIndex = If(IsNothing(dadosTransferenciaProdutor.NumeroMonsantoResultadoTeste), 3, dadosTransferenciaProdutor.NumeroMonsantoResultadoTeste)

        If IsNumeric(dadosTransferenciaProdutor.CodigoMonsantoOutroRecebedor) Then txt_Cod_Outro_Recebedor.Text = dadosTransferenciaProdutor.CodigoMonsantoOutroRecebedor

        lbl_Usuario.Text = dadosTransferenciaProdutor.CodigoUsuario
        lbl_UsuarioAt.Text = dadosTransferenciaProdutor.CodigoUsuarioAtualizou
        lbl_DtCadastro.Text = dadosTransferenciaProdutor.DataCadastro
        lbl_DtAtualizacao.Text = dadosTransferenciaProdutor.DataAtualizacao

        ' Called last, after every field above has been written.
        MontarInformacoesProdutorSaida()
    End Sub

    ''' <summary>
    ''' With Comando 0, the method returns early if btn_Novo is disabled and offers to save when
    ''' btn_Editar is disabled. Comando 2 closes the recordset if it is open. Any other value skips
    ''' both steps.
    ''' </summary>
    Private Sub Novo(ByVal Comando As Byte)

        Try
            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."
            Application.DoEvents()
            If Comando = 0 Then
                If btn_Novo.Enabled = False Then
                    Exit Sub
                End If

                If btn_Editar.Enabled = False Then
                    If MsgBox("Salvar Registro?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbYes Then
                        Call Gravar(0)
                    End If
                End If
            End If

            If Comando = 2 Then
                If TbTransferenciaProdutor.State = ADODB.ObjectStateEnum.adStateOpen Then
                    TbTransferenciaProdutor.Close()
                End If
            End If
            Call Type_Cast(Me)
            Call Controla_Botoes(1)
            ' Clearing the cached description and creating a blank entity makes
            ' PopularTransferenciaProdutor see CodigoUsuario 0 and record the current user as
            ' creator.
            _descricaoProdutorSaida = ""
            _transferenciaProdutor = New TransferenciaProdutor()
            ' This shared event argument is passed to the validation handlers below. Whatever they
            ' set in Cancel is not checked here.
            Dim e As New CancelEventArgs

            ' Blank or non-numeric company and branch boxes take the session defaults. Their
            ' Validating handlers are then called directly, since no focus change triggers them.
            If IsNumeric(Me.txt_Empresa.Text) = False Then txt_Empresa.Text = Codigo_Empresa
            If IsNumeric(Me.txt_Empresa.Text) Then Call txt_Empresa_Validating(Me, e)


            If IsNumeric(Me.txt_Filial.Text) = False Then txt_Filial.Text = Codigo_Filial
            If IsNumeric(Me.txt_Filial.Text) Then Call txt_Filial_Validating(Me, e)


            Me.txt_DtLancamento.Focus()


            RetonarObrigatoridadeMonsanto()
            ' The combos are forced to their defaults after RetonarObrigatoridadeMonsanto, so
            ' these values hold whatever that call selected.
            cmb_Soja_Monsanto.SelectedIndex = 0
            cmb_Resultado_Teste.SelectedIndex = 3

            frm_Principal.st_Status.Text = "Pronto."
            btnGerarNota.Enabled = False
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub Formata_Campos()

        Try

            frm_Principal.st_Status.Text = "Aguarde... Formatando Campos."
            Application.DoEvents()

            ' Non-numeric text becomes 0 before formatting, so later CDbl calls in the discount
            ' routines and in PopularTransferenciaProdutor have a number to parse.
            If IsNumeric(txt_Nr_Peso.Text) = False Then
                Me.txt_Nr_Peso.Text = 0
            End If

            If IsNumeric(txt_Al_Desconto.Text) = False Then
                Me.txt_Al_Desconto.Text = 0
            End If

            If IsNumeric(txt_Vl_Desconto.Text) = False Then
                Me.txt_Vl_Desconto.Text = 0
            End If


            If IsNumeric(txtValorUnitario.Text) = False Then
                Me.txtValorUnitario.Text = 0
            End If

            Me.txt_Vl_Desconto.Text = Format(Me.txt_Vl_Desconto.Text, "Standard")
            Me.txt_Al_Desconto.Text = Format(Me.txt_Al_Desconto.Text, "Standard")
            Me.txt_Nr_Peso.Text = Format(Me.txt_Nr_Peso.Text, "Standard")
            Me.txtValorUnitario.Text = Format(Me.txtValorUnitario.Text, "Standard")


            ' The yield description is built only when both values are numeric and above zero. For
            ' example, 60 and 40 give "60 X 40".
            If IsNumeric(txtRendimentoInicial.Text) = True AndAlso
               IsNumeric(txtRendimentoFinal.Text) = True AndAlso
               CDbl(txtRendimentoInicial.Text) > 0 AndAlso CDbl(txtRendimentoFinal.Text) > 0 Then
                ed_RendimentoResultado.Text = txtRendimentoInicial.Text & " X " & txtRendimentoFinal.Text
            Else
                ed_RendimentoResultado.Text = ""
            End If

            ' When either value is zero, below zero or not numeric, the result text is cleared.
            If txtRendimentoInicial.Text = "" OrElse txtRendimentoFinal.Text = "" Then
                ed_RendimentoResultado.Text = ""
            End If

            frm_Principal.st_Status.Text = "Pronto."
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Derives the discount value as weight × rate / 100. For example, weight 1000 and rate 2.5
    ''' give 25. Nothing changes when either field is non-numeric or the weight is 0.
    ''' </summary>
    Private Sub CalcularDescontoAliquota()
        If IsNumeric(txt_Al_Desconto.Text) = True AndAlso IsNumeric(txt_Nr_Peso.Text) = True Then
            If CDbl(txt_Nr_Peso.Text) <> 0 Then
                txt_Vl_Desconto.Text = CDbl(txt_Nr_Peso.Text) * CDbl(txt_Al_Desconto.Text) / 100
                Formata_Campos()
            End If
        End If


    End Sub


    ''' <summary>
    ''' The inverse of CalcularDescontoAliquota gives rate = value × 100 / weight. For example,
    ''' value 25 and weight 1000 give 2.5. The weight-zero check prevents a division by zero.
    ''' </summary>
    Private Sub CalcularDescontoValor()


        If IsNumeric(txt_Vl_Desconto.Text) = True AndAlso IsNumeric(txt_Nr_Peso.Text) = True Then
            If CDbl(txt_Nr_Peso.Text) <> 0 Then
                ' Formata_Campos runs afterwards and reformats both discount fields, including the
                ' one just derived.
                txt_Al_Desconto.Text = CDbl(txt_Vl_Desconto.Text) * 100 / CDbl(txt_Nr_Peso.Text)
                Formata_Campos()
            End If

        End If
    End Sub





    ''' <summary>
    ''' Each recordset is closed only if it is open and is then released before Libera_Form runs.
    ''' Errors are reported through Trata_Erros rather than stopping the close.
    ''' </summary>
    Private Sub frm_Cereais_Transferencia_Produtor_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try

            If TbTransferenciaProdutor.State = ADODB.ObjectStateEnum.adStateOpen Then
                TbTransferenciaProdutor.Close()
            End If
            TbTransferenciaProdutor = Nothing

            If TbPermissoes.State = ADODB.ObjectStateEnum.adStateOpen Then
                TbPermissoes.Close()
            End If
            TbPermissoes = Nothing
            Call Libera_Form(Me)
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
End Class
