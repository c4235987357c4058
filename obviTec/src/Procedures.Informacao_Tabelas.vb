' Shows a modal information box naming the module, database table and view behind a given form.
' The caller passes the form along with the table and view names it uses. The form's caption
' becomes the module label, and a Select Case on the form's Name can replace any of the three
' values before the message is built. Of all the listed names, only frm_Cidades, frmDescontos and
' frmManutencaoDescontos change anything; every other branch is empty and keeps the caller's
' values. Any exception along the way is handed to Trata_Erros instead of reaching the caller.
Partial Module Procedures
    ''' <summary>
    ''' Tabela and View are declared without ByRef, so they are ByVal. The overrides assigned inside
    ''' the Select Case change only the local copies used for the message, and the caller's
    ''' variables keep their original values. Null or empty table and view names are not rejected;
    ''' string concatenation treats Nothing as an empty string, so they just show as blank after
    ''' their labels.
    ''' </summary>
    Public Sub Informacao_Tabelas(Formulario As Form, Tabela As String, View As String)
        ' The Try covers the whole body, including reading the form properties and showing the
        ' box. A failure at any step therefore ends the call after Trata_Erros runs, without an
        ' exception propagating to the caller.
        Try
            ' The default module label is the form's caption, not its Name. A Formulario of
            ' Nothing throws here, and that exception goes to the Catch below.
            Dim Modulo As String = Formulario.Text
            ' Matching is on the form's Name: the first Case whose string equals it runs and the
            ' rest are skipped. There is no Case Else, so a name missing from this list behaves
            ' exactly like the many empty branches. The module, table and view all pass through
            ' unchanged.
            Select Case Formulario.Name
                ' A branch written as the name followed by a colon and a remark has an empty body.
                ' The colon only ends the Case line, so the branch matches the form and then does
                ' nothing.
                Case "frm_Agenda_Compromissos" : 'ok
                Case "frm_Agenda_Compromissos_Itens" : 'ok
                Case "frm_Autoriza_Credito" : 'ok
                Case "frm_Backup" : 'ok
                ' This is the only branch that replaces both table and view, whatever the caller
                ' passed. Worked case: a form named frm_Cidades with caption X yields Módulo X,
                ' Tabela TBL_ENDERECO_CIDADES and View SEL_ENDERECO_CIDADES in the message.
                Case "frm_Cidades" : Tabela = "TBL_ENDERECO_CIDADES" : View = "SEL_ENDERECO_CIDADES" 'OK
                Case "frm_Computadores" : 'OK
                Case "frm_Email" : 'OK
                Case "frm_Email_Configuracao" : 'OK
                Case "frm_Estados" : 'OK
                Case "frm_Formularios" : 'OK
                Case "frm_Pais" : 'OK
                Case "frm_PDV_Configuracoes" : 'OK

                ' Like the block above, this block only lists names, and none of them alter the
                ' values shown. Matching one of these gives the same message as matching nothing
                ' at all.
                Case "frm_Biblioteca_Documentos_Pastas" : 'OK
                Case "frm_Busca_Dados_SRF" : 'OK
                Case "frm_Clientes" : 'OK
                Case "frm_Clientes_Limite_Credito" : 'OK
                Case "frm_Contatos" : 'OK
                Case "frm_Departamentos" : 'OK
                Case "frm_Entidades_Classificacao" : 'OK
                Case "frm_Entidades_Conta_Contabil" : 'OK
                Case "frm_Entidades_Dados_Adicionais" : 'OK
                Case "frm_Entidades_Dependentes" : 'OK
                Case "frm_Entidades_Grupos" : 'OK
                Case "frm_Entidades_Tipos" : 'OK
                Case "frm_Fornecedor" : 'OK
                Case "frm_Funcionario" : 'OK
                Case "frm_Origem" : 'ok
                Case "frm_PDV_Impressoras" : 'ok
                Case "frm_Prazo_Entrega" : 'ok
                Case "frm_Regiao" : 'ok
                Case "frm_Status_Global" : 'ok
                Case "frm_Tabela_Precos" : 'ok
                Case "frm_Tabela_Precos_Itens" : 'ok
                Case "frm_Tipo_Documentos" : 'ok
                Case "frm_Transportador" : 'ok
                Case "frm_Transportador_Veiculos" : 'Ok
                Case "frm_Vendedor" : 'Ok

                ' To add an override for a form here, place assignments after the colon on its
                ' Case line, as done for frm_Cidades. Because the parameters are local copies,
                ' such a change affects only the text of this message.
                Case "frm_Compras_Configuracoes" : 'ok
                Case "frm_Compras_Cotacao" : 'ok
                Case "frm_Compras_Cotacao_Itens" : 'ok
                Case "frm_Compras_Ordem_Compra" : 'ok
                Case "frm_Compras_Ordem_Compra_Itens" : 'ok
                Case "frm_Compras_Ordem_Compra_Parcelas" : 'ok
                Case "frm_Compras_Solicitacao" : 'ok
                Case "frm_Compras_Solicitacao_Itens" : 'ok

                Case "frm_NotaFiscal_Entrada" : 'ok
                Case "frm_NotaFiscal_Entrada_Ajuste" : 'ok
                Case "frm_NotaFiscal_Entrada_Contabil" : 'ok
                Case "frm_NotaFiscal_Entrada_Imposto_Retido" : 'ok
                Case "frm_NotaFiscal_Entrada_Itens" : 'ok
                Case "frm_NotaFiscal_Entrada_Itens_Numero_Serie" : 'ok
                Case "frm_NotaFiscal_Entrada_Parcelas" : 'ok

                Case "frm_CME" : 'ok
                Case "frm_CME_Contabilizacao" : 'ok
                Case "frm_Contabil_Historicos" : 'ok
                Case "frm_Impostos" : 'ok
                Case "frm_Mensagem" : 'ok
                Case "frm_Plano_Contas" : 'ok
                Case "frm_Plano_Contas_Gerencial" : 'ok
                Case "frm_Tabela_Contabil" : 'ok

                Case "frm_CTe" : 'ok
                Case "frm_Cte_Consulta" : 'ok
                Case "frm_Cte_Inutilizacao" : 'ok
                Case "frm_CTe_Notas_Fiscais" : 'ok

                Case "frm_Centro_Custos" : 'ok
                Case "frm_Custos_Desdobramentos" : 'ok
                Case "frm_Rateio_Custos" : 'ok

                Case "frm_Consulta_Estoque" : 'ok
                Case "frm_Consulta_Estoque_Lotes" : 'ok
                Case "frm_Controle_Entrega" : 'ok
                Case "frm_Fracionamento" : 'ok
                Case "frm_Fracionamento_Entrada" : 'ok
                Case "frm_Fracionamento_Saida" : 'ok
                Case "frm_Historico_Materiais" : 'ok
                Case "frm_Laudo_Analise_Caracteristicas" : 'ok
                Case "frm_Laudo_Analise_Caracteristicas_Quimicas" : 'ok
                Case "frm_Lotes" : 'ok

                ' Case strings are compared with the form's Name under the project's string
                ' comparison setting. A form renamed at design time falls into the no-match path,
                ' which here gives the same output as its old empty branch.
                Case "frm_Materiais" : 'ok
                Case "frm_Materiais_Agrotoxicos" : 'ok
                Case "frm_Materiais_Agrotoxicos_Cultura" : 'ok
                Case "frm_Materiais_Classificacao" : 'ok
                Case "frm_Materiais_Etiquetas" : 'ok
                Case "frm_Materiais_Ficha_Tecnica" : 'ok
                Case "frm_Materiais_Grupo" : 'ok
                Case "frm_Materiais_Marca" : 'ok
                Case "frm_Materiais_Margem_ST_Estados" : 'ok
                Case "frm_Materiais_Modelo" : 'ok
                Case "frm_Materiais_Reducao_Base_Calculo_ICMS" : 'ok
                Case "frm_Materiais_SubGrupo" : 'ok
                Case "frm_Materiais_SubGrupo_Regras_Venda" : 'ok
                Case "frm_Materiais_Transferencia_Estoque" : 'ok
                Case "frm_Materiais_Unidade" : 'ok

                Case "frm_Ordem_Producao" : 'ok
                Case "frm_Ordem_Producao_Consumo" : 'ok
                Case "frm_Ordem_Producao_Produto_Produzido" : 'ok
                Case "frm_Receituarios" : 'ok

                Case "frm_Requisicao" : 'ok
                Case "frm_Requisicao_Contabilizacao" : 'ok
                Case "frm_Requisicao_Itens" : 'ok
                Case "frm_Requisicao_Servicos" : 'ok

                Case "frm_Servicos" : 'Ok

                Case "frm_Exportar_Balanca_Filizola" : 'ok
                Case "frm_Exportar_Cla_Cereais" : 'ok
                Case "frm_Exportar_Contabilidade" : 'ok
                Case "frm_Exportar_Farmacias_Sesi" : 'ok
                Case "frm_Exportar_Pegasus" : 'OK
                Case "frm_Exportar_Preco_Gertec" : 'ok
                Case "frm_Exportar_Mivorio_OnLine" : 'Ok
                Case "frm_Exportar_Sintegra" : 'ok
                Case "frm_Exportar_SPED_Fiscal" : 'ok

                Case "frm_Importar_Mivorio_Tributario" : 'ok

                Case "frm_Notas_Faturamento" : 'ok
                Case "frm_Notas_Faturamento_Contabil" : 'ok
                Case "frm_Notas_Faturamento_Itens" : 'ok
                Case "frm_Notas_Faturamento_Parcelas" : 'ok
                Case "frm_Notas_Faturamento_Servicos" : 'Ok


                ' Because Select Case stops at the first match, a name listed twice would only
                ' ever reach its first branch. That matters only if one of the copies gained
                ' assignments.
                Case "frm_Orcamentos" : 'ok
                Case "frm_Orcamentos_Itens" : 'ok
                Case "frm_Orcamentos_Parcelas" : 'ok
                Case "frm_Orcamentos_Servicos" : 'Ok

                Case "frm_Ordem_Servico" : 'ok
                Case "frm_Ordem_Servico_Produtos" : 'ok
                Case "frm_Ordem_Servico_Servicos" : 'ok

                Case "frm_Outras_Notas" : 'ok
                Case "frm_Outras_Notas_Ajuste" : 'ok
                Case "frm_Outras_Notas_Itens" : 'ok
                Case "frm_Outras_Notas_Itens_Declaracao_Importacao" : 'ok
                Case "frm_Outras_Notas_Itens_Declaracao_Importacao_Adicao" : 'ok
                Case "frm_Outras_Notas_Parcelas" : 'ok
                Case "frm_Outras_Notas_Servicos" : 'ok

                Case "frm_Pedidos" : 'ok
                Case "frm_Pedidos_Itens" : 'ok
                Case "frm_Pedidos_Parcelas" : 'ok

                Case "frm_Pre_Venda" : 'ok
                Case "frm_Pre_Venda_Itens" : 'ok

                ' These branches, like the others without assignments, show the form's caption as
                ' the module and the caller's table and view unchanged.
                Case "frm_Carteira" : 'Ok
                Case "frm_Financeiro_Baixa_Titulos" : 'ok
                Case "frm_Financeiro_Baixa_Titulos_Baixa" : 'ok
                Case "frm_Financeiro_Boletos" : 'ok
                Case "frm_Financeiro_Boletos_Arquivo_Remessa" : 'ok
                Case "frm_Financeiro_Boletos_Arquivo_Retorno" : 'ok
                Case "frm_Financeiro_Boletos_Carteira" : 'ok
                Case "frm_Financeiro_Boletos_Comando" : 'ok
                Case "frm_Financeiro_Boletos_Convenio" : 'ok
                Case "frm_Financeiro_Boletos_Especies" : 'ok
                Case "frm_Financeiro_Boletos_Impressao" : 'ok
                Case "frm_Financeiro_Cheques_Emitidos" : 'ok
                Case "frm_Financeiro_Cheques_Emitidos_Baixas" : 'ok
                Case "frm_Financeiro_Cheques_Impressao_Coletiva" : 'ok
                Case "frm_Financeiro_Cheques_Recebidos" : 'ok
                Case "frm_Financeiro_Conciliacao" : 'ok
                Case "frm_Financeiro_Configuracoes" : 'ok
                Case "frm_Financeiro_Conta_Corrente" : 'ok
                Case "frm_Financeiro_Conta_Corrente_Transferencias" : 'ok
                Case "frm_Financeiro_Lancamentos_Diarios" : 'ok
                Case "frm_Financeiro_Moedas" : 'ok
                Case "frm_Financeiro_Projecoes" : 'ok
                Case "frm_Financeiro_Projecoes_Parcelas" : 'ok
                Case "frm_Financeiro_Recibos" : 'ok
                Case "frm_Financeiro_Saldos_Conta_Corrente" : 'ok
                Case "frm_Financeiro_Titulos_APagar" : 'ok
                Case "frm_Financeiro_Titulos_APagar_Parcelas" : 'ok
                Case "frm_Financeiro_Titulos_AReceber" : 'ok
                Case "frm_Financeiro_Titulos_AReceber_Parcelas" : 'ok
                Case "frm_Forma_Pagamento" : 'ok
                Case "frm_Historico_Clientes" : 'ok
                Case "frm_Historico_Fornecedor" : 'ok

                Case "frm_CFOP" : 'ok
                Case "frm_Empresa" : 'ok
                Case "frm_Empresa_Fluxograma_Faturamento" : 'ok
                Case "frm_Filial" : 'ok
                ' This branch and frm_PesqMateriais_Historicos_Alteracoes have no trailing remark,
                ' but they act the same as their neighbours. Each has an empty body that leaves
                ' the values untouched.
                Case "frm_Filial_Configuracoes_Markup"
                Case "frm_Filial_Configuracoes_Sintegra" : 'ok
                Case "frm_Filial_Configuracoes_SPED" : 'ok
                Case "frm_Filial_Receita_Crea" : 'ok
                Case "frm_Filial_Receituarios" : 'ok
                Case "frm_Filial_Serie_NF" : 'ok

                Case "frm_Usuarios" : 'ok
                Case "frm_Usuarios_Acessos" : 'ok
                Case "frm_Usuarios_Fluxograma_Faturamento" : 'ok
                Case "frm_Usuarios_Teclas" : 'ok

                Case "frm_Importar_Arquivos" : 'ok
                Case "frm_Importar_Cupom" : 'OK
                Case "frm_Importar_Lancamentos" : 'ok
                Case "frm_NFe_Configuracoes" : 'Ok
                Case "frm_Nfe_Consulta" : 'ok
                Case "frm_NFe_Gerenciamento" : 'ok
                Case "frm_Nfe_Inutilizacao" : 'ok
                ' Removing a name with an empty body from this list has no visible effect.
                ' Removing frm_Cidades or either of the two discount forms would change the
                ' message those forms produce.
                Case "frm_Atualiza_Tabelas" : 'ok
                Case "frm_Aviso_Estoque_Minimo" : 'ok
                Case "frm_Busca_Compras_Ordem_Compra_Pendentes" : 'ok
                Case "frm_Busca_Pedidos_Pendentes" : 'ok
                ' The frm_Pesq names below follow the same pattern. For any of them, the box
                ' reports the form's caption and whatever table and view the caller supplied.
                Case "frm_PesqAtividade_Federal" : 'ok
                Case "frm_PesqBiblioteca_Documentos_Pastas" : 'Ok
                Case "frm_PesqCarteira" : 'ok
                Case "frm_PesqCentro_Custos" : 'ok
                Case "frm_PesqCFOP" : 'ok
                Case "frm_PesqCidade" : 'ok
                Case "frm_PesqCME" : 'ok
                Case "frm_PesqCME_Contabilizacao" : 'ok
                Case "frm_PesqCME_Mensagens" : 'ok
                Case "frm_PesqCompras_Configuracoes" : 'ok
                Case "frm_PesqCompras_Cotacao" : 'ok
                Case "frm_PesqCompras_Ordem_Compra" : 'ok
                Case "frm_PesqCompras_Solicitacao" : 'ok
                Case "frm_PesqComputadores" : 'ok
                Case "frm_PesqConfiguracao_NFe" : 'OK
                Case "frm_PesqContabil_Historicos" : 'ok
                Case "frm_PesqContabil_Plano_Contas" : 'ok
                Case "frm_PesqContabil_Plano_Contas_Gerencial" : 'ok
                Case "frm_PesqContas_Contabeis_Entidades" : 'ok
                Case "frm_PesqControle_Entrega" : 'ok
                Case "frm_PesqCTe" : 'ok
                Case "frm_PesqDepartamentos" : 'ok
                Case "frm_PesqEmail_Configuracao" : 'ok
                Case "frm_PesqEmail_Contatos" : 'ok
                Case "frm_PesqEmpresa" : 'ok
                Case "frm_PesqEntidades" : 'ok
                Case "frm_PesqEntidades_Classificacao" : 'ok
                Case "frm_PesqEntidades_Grupos" : 'ok
                Case "frm_PesqEntidades_Tipos" : 'ok
                Case "frm_PesqEstados" : 'Ok
                Case "frm_PesqFilial" : 'ok
                Case "frm_PesqFilial_Receita_Crea" : 'ok
                Case "frm_PesqFilial_Serie_NF" : 'ok
                Case "frm_PesqFinanceiro_Baixa_Titulos_Baixa" : 'ok
                Case "frm_PesqFinanceiro_Boletos_Carteiras" : 'ok
                Case "frm_PesqFinanceiro_Boletos_Comandos" : 'ok
                Case "frm_PesqFinanceiro_Boletos_Convenios" : 'ok
                Case "frm_PesqFinanceiro_Boletos_Especies" : 'ok
                Case "frm_PesqFinanceiro_Boletos_Instrucoes" : 'ok
                Case "frm_PesqFinanceiro_Boletos_Operacao" : 'ok
                Case "frm_PesqFinanceiro_Cheques_Emitidos" : 'ok
                Case "frm_PesqFinanceiro_Cheques_Recebidos" : 'ok
                Case "frm_PesqFinanceiro_Conta_Corrente" : 'ok
                Case "frm_PesqFinanceiro_Conta_Corrente_Bacen" : 'ok
                Case "frm_PesqFinanceiro_Conta_Corrente_Tipos" : 'ok
                Case "frm_PesqFinanceiro_Conta_Corrente_Transferencias" : 'ok
                Case "frm_PesqFinanceiro_Lancamentos_Diarios" : 'ok
                Case "frm_PesqFinanceiro_Moedas" : 'ok
                Case "frm_PesqFinanceiro_Portador" : 'ok
                Case "frm_PesqFinanceiro_Projecoes" : 'ok
                Case "frm_PesqFinanceiro_Recibo" : 'ok
                Case "frm_PesqFinanceiro_Titulos_APagar" : 'ok
                Case "frm_PesqFinanceiro_Titulos_AReceber" : 'ok
                Case "frm_PesqForma_Pagamento" : 'ok
                Case "frm_PesqFormularios" : 'ok
                Case "frm_PesqFormularios_Modulos" : 'ok
                Case "frm_PesqFracionamento" : 'ok
                Case "frm_PesqFrete" : 'Ok
                Case "frm_PesqImportar_Arquivos" : 'ok
                Case "frm_PesqImpostos" : 'ok
                Case "frm_PesqImpostos_Retido" : 'ok
                Case "frm_PesqLaudo_Analise_Caracteristicas" : 'ok
                Case "frm_PesqLotes" : 'ok
                Case "frm_PesqLotes_Estoque" : 'ok
                Case "frm_PesqMateriais" : 'ok
                Case "frm_PesqMateriais_Agrotoxicos_Cultura" : 'ok
                Case "frm_PesqMateriais_Classificacao" : 'ok
                Case "frm_PesqMateriais_Genero" : 'ok
                Case "frm_PesqMateriais_Grupo" : 'ok
                Case "frm_PesqMateriais_Historico_Markup" : 'ok
                Case "frm_PesqMateriais_Historicos_Alteracoes"
                Case "frm_PesqMateriais_Marca" : 'ok
                Case "frm_PesqMateriais_Modelo" : 'ok
                Case "frm_PesqMateriais_Reducao_Base_Calculo_ICMS" : 'ok
                Case "frm_PesqMateriais_SitTributaria" : 'ok
                Case "frm_PesqMateriais_SitTributaria_IPI" : 'ok
                Case "frm_PesqMateriais_SitTributaria_PIS_COFINS" : 'ok
                Case "frm_PesqMateriais_SubGrupo" : 'ok
                Case "frm_PesqMateriais_Tipo" : 'ok
                Case "frm_PesqMateriais_Unidade" : 'ok
                Case "frm_PesqMensagem" : 'ok
                Case "frm_PesqNFe" : 'ok
                Case "frm_PesqNFE_Inutilizacoes" : 'ok
                Case "frm_PesqNotaFiscal_Entrada" : 'ok
                Case "frm_PesqNotaFiscal_Entrada_Itens_Numero_Serie" : 'ok
                Case "frm_PesqNotas_Faturamento" : 'ok
                Case "frm_PesqOrcamentos" : 'ok
                Case "frm_PesqOrdem_Producao" : 'ok
                Case "frm_PesqOrdem_Servico" : 'OK
                Case "frm_PesqOrigem" : 'ok
                Case "frm_PesqOutras_Notas" : 'ok
                Case "frm_PesqPais" : 'ok
                Case "frm_PesqPDV_Configuracoes" : 'ok
                Case "frm_PesqPDV_Impressoras" : 'ok
                Case "frm_PesqPDV_Impressoras_Modelo" : 'ok
                Case "frm_PesqPedidos" : 'ok
                Case "frm_PesqPrazo_Entrega" : 'ok
                Case "frm_PesqPreVenda" : 'ok
                Case "frm_PesqRegiao" : 'ok
                Case "frm_PesqRequisicao" : 'ok
                Case "frm_PesqServicos" : 'OK
                Case "frm_PesqServicos_Lista_Servicos" : 'ok
                Case "frm_PesqSintegra" : 'ok
                Case "frm_PesqStatus" : 'ok
                Case "frm_PesqStatus_Global" : 'Ok
                Case "frm_PesqTabela_Contabil" : 'ok
                Case "frm_PesqTabela_Preco" : 'ok
                Case "frm_PesqTabela_Precos_Itens" : 'ok
                Case "frm_PesqTipo_Documentos" : 'ok
                Case "frm_PesqTransportador_Veiculos" : 'Ok
                Case "frm_PesqUsuarios" : 'ok
                ' Names beginning frm_Rel likewise keep the caller's table and view and the form's
                ' caption.
                Case "frm_Rel_Cadastros" : 'ok
                Case "frm_Rel_Compras" : 'ok
                Case "frm_Rel_Contabil" : 'ok
                Case "frm_Rel_Faturamento" : 'ok
                Case "frm_Rel_Financeiro" : 'ok
                Case "frm_Rel_Fiscal" : 'ok
                Case "frm_Rel_Materiais" : 'ok

                ' These two branches replace the caption with the form's own Name. For these forms
                ' the Módulo line shows the Name string, for example frmDescontos, while table and
                ' view stay as passed.
                Case "frmDescontos" : Modulo = "frmDescontos"
                Case "frmManutencaoDescontos" : Modulo = "frmManutencaoDescontos"

            End Select
            ' Every operand is a String, so although + binds tighter than & in Visual Basic, the
            ' grouping does not change the text. The result is a heading, a blank line, then three
            ' label lines, each with a tab before its value and a line break after it. For
            ' example, the cities form shows Tabela:, a tab, then TBL_ENDERECO_CIDADES.
            Dim Mensagem As String = "Informações deste Módulo" + vbNewLine & vbNewLine + _
                                     "Módulo:" & vbTab & Modulo + vbNewLine + _
                                     "Tabela:" & vbTab & Tabela + vbNewLine + _
                                     "View:  " & vbTab & View + vbNewLine

            ' MsgBox is modal, so the call does not return until the user closes the box. The
            ' Information style selects the information icon, and the title bar shows the
            ' application title read from the assembly's info.
            MsgBox(Mensagem, MsgBoxStyle.Information, My.Application.Info.Title)

        Catch ex As System.Exception
            ' The error text is the exception message, a line break, then a label and the name of
            ' the running method. Reflection reads that name at run time, so it yields
            ' Informacao_Tabelas. The second argument is passed as an empty string.
            Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Module
