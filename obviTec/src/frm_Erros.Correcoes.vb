Imports Mivorio.Tabela_de_Enderecos_Empresarial.Dados

Imports nMivorio.TabOrder

Partial Public Class frm_Erros
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Picks the views and tables a screen uses and refreshes the scripts of everything they
  ''' reference directly. It then refreshes the listed objects themselves and closes the form on
  ''' success. A screen name with no Case, or a Case whose only entry is empty, still runs the whole
  ''' procedure. It reaches the final Atualiza_Scripts call with one empty element in each array and
  ''' still reports success.
  ''' </summary>
  Private Sub Carrega_Vetor_Correcoes(ByVal Formulario As String)

    ' Everything from choosing the list to closing the form sits in this one Try. A failure at any
    ' step, the connection included, leaves the form open and reports through Trata_Erros with an
    ' empty form name, not Me.Name.
    Try

      ' Declared with one element whose value is Nothing. Every Case below resizes and fills it. A
      ' name that matches no Case keeps that single Nothing element, which becomes an empty name
      ' in the dependency query and matches none of the four prefixes in the later passes.
      Dim Vetor_Tabela_Principal(0) As String
      Dim Vetor_View_Referenciada(0) As String

      ' A screen name selects objects only when it equals one of these Case labels. Several
      ' screens share the same objects; for example, frm_Materiais, frm_Servicos and
      ' frm_PesqServicos all use SEL_MATERIAIS. Changing the list in one Case does not change the
      ' others.
      Select Case Formulario

        ' In every Case the ReDim bound is the last index, not the count: ReDim (0) holds one name
        ' and ReDim (37) holds 38. Each index from 0 to the bound must be assigned. An unassigned
        ' slot stays Nothing and is sent to the query as an empty name.
        Case "frm_Agenda_Compromissos_Itens" : ReDim Vetor_Tabela_Principal(0)
                                               ' One view for this screen. A single SEL_ name ends
                                               ' the final pass with Vetor_View at bound 0 holding
                                               ' that name, while Vetor_Tabela keeps only its empty
                                               ' seed element.
                                               Vetor_Tabela_Principal(0) = "SEL_AGENDA_COMPROMISSOS"

        Case "frm_Autoriza_Credito" : ReDim Vetor_Tabela_Principal(0)
                                      ' SEL_ANALISE_CREDITO is listed for the credit authorization
                                      ' screen alone. No other Case names it, so only this screen
                                      ' name refreshes it and its direct references.
                                      Vetor_Tabela_Principal(0) = "SEL_ANALISE_CREDITO"

        ' An empty entry marks a screen with no objects to check. It matches no prefix, so it is
        ' never copied into Vetor_Tabela or Vetor_View.
        Case "frm_Backup" : ReDim Vetor_Tabela_Principal(0)
                            Vetor_Tabela_Principal(0) = ""

        Case "frm_Cidades" : ReDim Vetor_Tabela_Principal(0)
                             ' frm_PesqCidade lists the same view. The two Cases are independent,
                             ' so renaming the view means editing both entries; otherwise one
                             ' screen keeps querying a name that no longer resolves.
                             Vetor_Tabela_Principal(0) = "SEL_ENDERECO_CIDADES"

        Case "frm_Computadores" : ReDim Vetor_Tabela_Principal(0)
                                  ' Same view as frm_PesqComputadores. Either screen name
                                  ' refreshes SEL_CONFIGURACOES_COMPUTADORES and whatever it
                                  ' references directly.
                                  Vetor_Tabela_Principal(0) = "SEL_CONFIGURACOES_COMPUTADORES"

        Case "frm_Email" : ReDim Vetor_Tabela_Principal(0)
                           ' SEL_CONFIGURACOES_EMAIL is listed under three screen names: this one,
                           ' frm_Email_Configuracao and frm_PesqEmail_Configuracao. Each Case
                           ' keeps its own copy of the name.
                           Vetor_Tabela_Principal(0) = "SEL_CONFIGURACOES_EMAIL"

        Case "frm_Email_Configuracao" : ReDim Vetor_Tabela_Principal(0)
                                        ' Same single view as frm_Email, so these two screen names
                                        ' produce identical work.
                                        Vetor_Tabela_Principal(0) = "SEL_CONFIGURACOES_EMAIL"

        Case "frm_Estados" : ReDim Vetor_Tabela_Principal(0)
                             ' Shared with frm_PesqEstados. When the view has references, both
                             ' screen names produce the same two Atualiza_Scripts calls: one
                             ' inside the loop for those references and the final one for the view
                             ' itself.
                             Vetor_Tabela_Principal(0) = "SEL_ENDERECO_ESTADOS"

        Case "frm_Formularios" : ReDim Vetor_Tabela_Principal(0)
                                 ' Shared with frm_PesqFormularios. frm_PesqFormularios_Modulos,
                                 ' by contrast, lists nothing and so checks no object.
                                 Vetor_Tabela_Principal(0) = "SEL_FORMULARIOS"

        Case "frm_Pais" : ReDim Vetor_Tabela_Principal(0)
                          ' SEL_ENDERECO_PAIS, SEL_ENDERECO_ESTADOS and SEL_ENDERECO_CIDADES each
                          ' appear under a register screen and under a search screen.
                          Vetor_Tabela_Principal(0) = "SEL_ENDERECO_PAIS"

        Case "frm_PDV_Configuracoes" : ReDim Vetor_Tabela_Principal(0)
                                       ' Same entry as frm_PesqPDV_Configuracoes. A rename must be
                                       ' applied to both Cases.
                                       Vetor_Tabela_Principal(0) = "SEL_PDV_CONFIGURACOES"

        Case "frm_Biblioteca_Documentos_Pastas" : ReDim Vetor_Tabela_Principal(0)
                                                  ' Listed again under
                                                  ' frm_PesqBiblioteca_Documentos_Pastas.
                                                  ' SEL_BIBLIOTECA_DOCUMENTOS, without _PASTAS,
                                                  ' belongs to frm_Importar_Arquivos and its search
                                                  ' screen.
                                                  Vetor_Tabela_Principal(0) = "SEL_BIBLIOTECA_DOCUMENTOS_PASTAS"

        Case "frm_Busca_Dados_SRF" : ReDim Vetor_Tabela_Principal(0)
                                     ' No object for this screen. To have one checked, put its
                                     ' name in place of the empty string; the ReDim (0) above
                                     ' already leaves room for exactly one.
                                     Vetor_Tabela_Principal(0) = ""

        Case "frm_Clientes" : ReDim Vetor_Tabela_Principal(0)
                              ' SEL_CLIENTES is listed only here. The entity search and the
                              ' registration report list SEL_ENTIDADES instead, so refreshing
                              ' either view through its screen does not touch the other.
                              Vetor_Tabela_Principal(0) = "SEL_CLIENTES"

        Case "frm_Clientes_Limite_Credito" : ReDim Vetor_Tabela_Principal(0)
                                             ' SEL_ENTIDADES_LIMITE_CREDITO appears in no other
                                             ' Case.
                                             Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_LIMITE_CREDITO"

        Case "frm_Contatos" : ReDim Vetor_Tabela_Principal(0)
                              ' One view, listed only under this screen name.
                              Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_CONTATOS"

        Case "frm_Departamentos" : ReDim Vetor_Tabela_Principal(0)
                                   ' Shared with frm_PesqDepartamentos.
                                   Vetor_Tabela_Principal(0) = "SEL_DEPARTAMENTOS"

        Case "frm_Entidades_Classificacao" : ReDim Vetor_Tabela_Principal(0)
                                             ' Shared with frm_PesqEntidades_Classificacao.
                                             Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_CLASSIFICACAO"

        Case "frm_Entidades_Conta_Contabil" : ReDim Vetor_Tabela_Principal(0)
                                              ' Shared with frm_PesqContas_Contabeis_Entidades,
                                              ' whose screen name is worded differently. The match
                                              ' is on the exact Case text, so both labels are
                                              ' needed.
                                              Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_CONTA_CONTABEIS"

        Case "frm_Entidades_Dados_Adicionais" : ReDim Vetor_Tabela_Principal(0)
                                                ' One view, and no search screen lists it.
                                                Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_DADOS_ADICIONAIS"

        Case "frm_Entidades_Dependentes" : ReDim Vetor_Tabela_Principal(0)
                                           ' Listed only under this screen name.
                                           Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_DEPENDENTES"

        Case "frm_Entidades_Grupos" : ReDim Vetor_Tabela_Principal(0)
                                      ' Shared with frm_PesqEntidades_Grupos. The view name ends
                                      ' in GRUPO in both Cases.
                                      Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_GRUPO"

        Case "frm_Entidades_Tipos" : ReDim Vetor_Tabela_Principal(0)
                                     ' Shared with frm_PesqEntidades_Tipos.
                                     Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_TIPO"

        Case "frm_Fornecedor" : ReDim Vetor_Tabela_Principal(0)
                                ' SEL_FORNECEDORES, SEL_FUNCIONARIOS, SEL_TRANSPORTADORES and
                                ' SEL_VENDEDORES are each listed under one screen only.
                                Vetor_Tabela_Principal(0) = "SEL_FORNECEDORES"

        Case "frm_Funcionario" : ReDim Vetor_Tabela_Principal(0)
                                 Vetor_Tabela_Principal(0) = "SEL_FUNCIONARIOS"

        Case "frm_Origem" : ReDim Vetor_Tabela_Principal(0)
                            ' Shared with frm_PesqOrigem.
                            Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_ORIGENS"

        Case "frm_PDV_Impressoras" : ReDim Vetor_Tabela_Principal(0)
                                     ' Shared with frm_PesqPDV_Impressoras.
                                     ' frm_PesqPDV_Impressoras_Modelo lists nothing.
                                     Vetor_Tabela_Principal(0) = "SEL_PDV_IMPRESSORAS"

        Case "frm_Prazo_Entrega" : ReDim Vetor_Tabela_Principal(0)
                                   ' Shared with frm_PesqPrazo_Entrega.
                                   Vetor_Tabela_Principal(0) = "SEL_PRAZO_ENTREGA"

        Case "frm_Regiao" : ReDim Vetor_Tabela_Principal(0)
                            ' Shared with frm_PesqRegiao.
                            Vetor_Tabela_Principal(0) = "SEL_REGIAO"

        Case "frm_Status_Global" : ReDim Vetor_Tabela_Principal(0)
                                   ' frm_PesqStatus_Global lists nothing, so this is the only
                                   ' screen name that refreshes SEL_STATUS_GLOBAL.
                                   Vetor_Tabela_Principal(0) = "SEL_STATUS_GLOBAL"

        Case "frm_Tabela_Precos" : ReDim Vetor_Tabela_Principal(0)
                                   ' Shared with frm_PesqTabela_Preco. That Case label is
                                   ' singular, but the view name is the same.
                                   Vetor_Tabela_Principal(0) = "SEL_TABELA_PRECOS"

        Case "frm_Tabela_Precos_Itens" : ReDim Vetor_Tabela_Principal(0)
                                         ' Shared with frm_PesqTabela_Precos_Itens.
                                         Vetor_Tabela_Principal(0) = "SEL_TABELA_PRECOS_ITENS"

        Case "frm_Tipo_Documentos" : ReDim Vetor_Tabela_Principal(0)
                                     ' Shared with frm_PesqTipo_Documentos.
                                     Vetor_Tabela_Principal(0) = "SEL_TIPO_DOCUMENTOS"

        Case "frm_Transportador" : ReDim Vetor_Tabela_Principal(0)
                                   ' Listed only here.
                                   Vetor_Tabela_Principal(0) = "SEL_TRANSPORTADORES"

        Case "frm_Transportador_Veiculos" : ReDim Vetor_Tabela_Principal(0)
                                            ' Shared with frm_PesqTransportador_Veiculos.
                                            Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_VEICULOS"

        Case "frm_Vendedor" : ReDim Vetor_Tabela_Principal(0)
                              ' Listed only here.
                              Vetor_Tabela_Principal(0) = "SEL_VENDEDORES"

        Case "frm_Compras_Configuracoes" : ReDim Vetor_Tabela_Principal(0)
                                           ' Empty, as is frm_PesqCompras_Configuracoes, so
                                           ' neither screen has a view checked.
                                           Vetor_Tabela_Principal(0) = ""

        Case "frm_Compras_Cotacao" : ReDim Vetor_Tabela_Principal(0)
                                     ' Shared with frm_PesqCompras_Cotacao.
                                     Vetor_Tabela_Principal(0) = "SEL_COMPRAS_COTACAO"

        Case "frm_Compras_Cotacao_Itens" : ReDim Vetor_Tabela_Principal(0)
                                           ' Listed only here; the search screen lists the header
                                           ' view only.
                                           Vetor_Tabela_Principal(0) = "SEL_COMPRAS_COTACAO_ITENS"

        Case "frm_Compras_Ordem_Compra" : ReDim Vetor_Tabela_Principal(0)
                                          ' SEL_COMPRAS_ORDEM_COMPRA is listed under three names:
                                          ' this screen, frm_Busca_Compras_Ordem_Compra_Pendentes
                                          ' and frm_PesqCompras_Ordem_Compra.
                                          Vetor_Tabela_Principal(0) = "SEL_COMPRAS_ORDEM_COMPRA"

        Case "frm_Compras_Ordem_Compra_Itens" : ReDim Vetor_Tabela_Principal(0)
                                                ' The _ITENS and _PARCELAS views of the purchase
                                                ' order are each listed under one screen only.
                                                Vetor_Tabela_Principal(0) = "SEL_COMPRAS_ORDEM_COMPRA_ITENS"

        Case "frm_Compras_Ordem_Compra_Parcelas" : ReDim Vetor_Tabela_Principal(0)
                                                   Vetor_Tabela_Principal(0) = "SEL_COMPRAS_ORDEM_COMPRA_PARCELAS"

        Case "frm_Compras_Solicitacao" : ReDim Vetor_Tabela_Principal(0)
                                         ' Shared with frm_PesqCompras_Solicitacao.
                                         Vetor_Tabela_Principal(0) = "SEL_COMPRAS_SOLICITACAO"

        Case "frm_Compras_Solicitacao_Itens" : ReDim Vetor_Tabela_Principal(0)
                                               ' Listed only here.
                                               Vetor_Tabela_Principal(0) = "SEL_COMPRAS_SOLICITACAO_ITENS"

        Case "frm_NotaFiscal_Entrada" : ReDim Vetor_Tabela_Principal(0)
                                        ' Shared with frm_PesqNotaFiscal_Entrada.
                                        Vetor_Tabela_Principal(0) = "SEL_COMPRAS_NOTAFISCAL_ENTRADA"

        Case "frm_NotaFiscal_Entrada_Ajuste" : ReDim Vetor_Tabela_Principal(0)
                                               ' Empty, like frm_NotaFiscal_Entrada_Contabil just
                                               ' below, so neither screen has an object checked.
                                               Vetor_Tabela_Principal(0) = ""

        Case "frm_NotaFiscal_Entrada_Contabil" : ReDim Vetor_Tabela_Principal(0)
                                                 Vetor_Tabela_Principal(0) = ""

        Case "frm_NotaFiscal_Entrada_Imposto_Retido" : ReDim Vetor_Tabela_Principal(0)
                                                       ' Only this screen lists
                                                       ' SEL_COMPRAS_NOTAFISCAL_ENTRADA_RETIDO.
                                                       ' frm_PesqImpostos_Retido lists nothing.
                                                       Vetor_Tabela_Principal(0) = "SEL_COMPRAS_NOTAFISCAL_ENTRADA_RETIDO"

        Case "frm_NotaFiscal_Entrada_Itens" : ReDim Vetor_Tabela_Principal(0)
                                              ' Listed only here.
                                              Vetor_Tabela_Principal(0) = "SEL_COMPRAS_NOTAFISCAL_ENTRADA_ITENS"

        Case "frm_NotaFiscal_Entrada_Itens_Numero_Serie" : ReDim Vetor_Tabela_Principal(0)
                                                           ' frm_PesqNotaFiscal_Entrada_Itens_Numero_Serie
                                                           ' lists
                                                           ' SEL_COMPRAS_NOTAFISCAL_ENTRADA_ITENS_NUMEROS_SERIE,
                                                           ' which has _ITENS_ in it. Each screen name
                                                           ' refreshes only the name written in its own Case.
                                                           Vetor_Tabela_Principal(0) = "SEL_COMPRAS_NOTAFISCAL_ENTRADA_NUMEROS_SERIE"

        Case "frm_NotaFiscal_Entrada_Parcelas" : ReDim Vetor_Tabela_Principal(0)
                                                 ' Listed only here.
                                                 Vetor_Tabela_Principal(0) = "SEL_COMPRAS_NOTAFISCAL_ENTRADA_PARCELAS"

        Case "frm_CME" : ReDim Vetor_Tabela_Principal(0)
                         ' Shared with frm_PesqCME.
                         Vetor_Tabela_Principal(0) = "SEL_CME"

        Case "frm_CME_Contabilizacao" : ReDim Vetor_Tabela_Principal(0)
                                        ' Shared with frm_PesqCME_Contabilizacao.
                                        ' frm_PesqCME_Mensagens lists a third view,
                                        ' SEL_CME_MENSAGEM_PADRAO.
                                        Vetor_Tabela_Principal(0) = "SEL_CME_CONTABILIZACAO"

        Case "frm_Contabil_Historicos" : ReDim Vetor_Tabela_Principal(0)
                                         ' Shared with frm_PesqContabil_Historicos.
                                         Vetor_Tabela_Principal(0) = "SEL_CONTABIL_HISTORICO"

        Case "frm_Impostos" : ReDim Vetor_Tabela_Principal(0)
                              ' Shared with frm_PesqImpostos.
                              Vetor_Tabela_Principal(0) = "SEL_IMPOSTOS"

        Case "frm_Mensagem" : ReDim Vetor_Tabela_Principal(0)
                              ' Shared with frm_PesqMensagem.
                              Vetor_Tabela_Principal(0) = "SEL_MENSAGENS"

        Case "frm_Plano_Contas" : ReDim Vetor_Tabela_Principal(0)
                                  ' SEL_CONTABIL_PLANO_CONTAS and its _GERENCIAL counterpart each
                                  ' pair with a search screen, frm_PesqContabil_Plano_Contas and
                                  ' frm_PesqContabil_Plano_Contas_Gerencial.
                                  Vetor_Tabela_Principal(0) = "SEL_CONTABIL_PLANO_CONTAS"

        Case "frm_Plano_Contas_Gerencial" : ReDim Vetor_Tabela_Principal(0)
                                            Vetor_Tabela_Principal(0) = "SEL_CONTABIL_PLANO_CONTAS_GERENCIAL"

        Case "frm_Tabela_Contabil" : ReDim Vetor_Tabela_Principal(0)
                                     ' Shared with frm_PesqTabela_Contabil.
                                     Vetor_Tabela_Principal(0) = "SEL_CONTABIL_TABELA_CONTABIL"

        Case "frm_CTe" : ReDim Vetor_Tabela_Principal(0)
                         ' Shared with frm_PesqCTe. Select Case compares strings under the
                         ' module's Option Compare setting, and the labels here mix frm_CTe and
                         ' frm_Cte, so each label must be spelled as the caller passes it.
                         Vetor_Tabela_Principal(0) = "SEL_TRANSPORTES_CONHECIMENTO_FRETE"

        Case "frm_Cte_Consulta" : ReDim Vetor_Tabela_Principal(0)
                                  ' Empty, as are frm_Cte_Inutilizacao and frm_CTe_Notas_Fiscais
                                  ' just below.
                                  Vetor_Tabela_Principal(0) = ""

        Case "frm_Cte_Inutilizacao" : ReDim Vetor_Tabela_Principal(0)
                                      Vetor_Tabela_Principal(0) = ""

        Case "frm_CTe_Notas_Fiscais" : ReDim Vetor_Tabela_Principal(0)
                                       Vetor_Tabela_Principal(0) = ""

        Case "frm_Centro_Custos" : ReDim Vetor_Tabela_Principal(0)
                                   ' Shared with frm_PesqCentro_Custos.
                                   Vetor_Tabela_Principal(0) = "SEL_CUSTOS_CENTRO_CUSTOS"

        Case "frm_Custos_Desdobramentos" : ReDim Vetor_Tabela_Principal(0)
                                           ' Listed only here.
                                           Vetor_Tabela_Principal(0) = "SEL_CUSTOS_DESDOBRADOS"

        Case "frm_Rateio_Custos" : ReDim Vetor_Tabela_Principal(0)
                                   ' Empty, so no view is checked for this screen.
                                   Vetor_Tabela_Principal(0) = ""

        Case "frm_Consulta_Estoque" : ReDim Vetor_Tabela_Principal(0)
                                      ' Shared with frm_PesqLotes_Estoque. SEL_CONSULTA_ESTOQUE,
                                      ' without _KARDEX, is a different object, listed under
                                      ' frm_Aviso_Estoque_Minimo.
                                      Vetor_Tabela_Principal(0) = "SEL_CONSULTA_ESTOQUE_KARDEX"

        Case "frm_Consulta_Estoque_Lotes" : ReDim Vetor_Tabela_Principal(0)
                                            ' SEL_MATERIAIS_ESTOQUE_LOTES is listed only here. It
                                            ' is not the SEL_MATERIAIS_ESTOQUE entry of the export
                                            ' and report lists.
                                            Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_ESTOQUE_LOTES"

        Case "frm_Controle_Entrega" : ReDim Vetor_Tabela_Principal(0)
                                      ' Shared with frm_PesqControle_Entrega. frm_Rel_Materiais
                                      ' lists SRE_CONTROLE_ENTREGAS and TMP_CONTROLE_ENTREGAS,
                                      ' which are separate names.
                                      Vetor_Tabela_Principal(0) = "SEL_CONTROLE_ENTREGAS"

        Case "frm_Fracionamento" : ReDim Vetor_Tabela_Principal(0)
                                   ' Shared with frm_PesqFracionamento. The entrada and saida
                                   ' views below are listed only under their own screens.
                                   Vetor_Tabela_Principal(0) = "SEL_FRACIONAMENTO_PRODUCAO"

        Case "frm_Fracionamento_Entrada" : ReDim Vetor_Tabela_Principal(0)
                                           Vetor_Tabela_Principal(0) = "SEL_FRACIONAMENTO_PRODUCAO_ENTRADA"

        Case "frm_Fracionamento_Saida" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = "SEL_FRACIONAMENTO_PRODUCAO_SAIDA"

        Case "frm_Historico_Materiais" : ReDim Vetor_Tabela_Principal(0)
                                         ' Shared with frm_PesqMateriais_Historicos_Alteracoes.
                                         Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_HISTORICO_ALTERACOES"

        Case "frm_Laudo_Analise_Caracteristicas" : ReDim Vetor_Tabela_Principal(0)
                                                   ' Shared with frm_PesqLaudo_Analise_Caracteristicas.
                                                   ' The _QUIMICAS view below has no search-screen
                                                   ' entry.
                                                   Vetor_Tabela_Principal(0) = "SEL_LAUDO_ANALISE_CARACTERISTICAS"

        Case "frm_Laudo_Analise_Caracteristicas_Quimicas" : ReDim Vetor_Tabela_Principal(0)
                                                            Vetor_Tabela_Principal(0) = "SEL_LAUDO_ANALISE_CARACTERISTICAS_QUIMICAS"

        Case "frm_Lotes" : ReDim Vetor_Tabela_Principal(0)
                           ' Shared with frm_PesqLotes.
                           Vetor_Tabela_Principal(0) = "SEL_LOTES"

        Case "frm_Materiais" : ReDim Vetor_Tabela_Principal(0)
                               ' Besides the three screens named above the Select,
                               ' frm_PesqMateriais and frm_Exportar_Outros list SEL_MATERIAIS too.
                               Vetor_Tabela_Principal(0) = "SEL_MATERIAIS"

        Case "frm_Materiais_Agrotoxicos" : ReDim Vetor_Tabela_Principal(0)
                                           ' Listed only here.
                                           Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_AGROTOXICOS"

        Case "frm_Materiais_Agrotoxicos_Cultura" : ReDim Vetor_Tabela_Principal(0)
                                                   ' Shared with frm_PesqMateriais_Agrotoxicos_Cultura.
                                                   Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_AGROTOXICOS_CULTURAS"

        Case "frm_Materiais_Classificacao" : ReDim Vetor_Tabela_Principal(0)
                                             ' Shared with frm_PesqMateriais_Classificacao.
                                             Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_CLASSIFICACAO"

        Case "frm_Materiais_Etiquetas" : ReDim Vetor_Tabela_Principal(0)
                                         ' Empty, so no object is checked for this screen.
                                         Vetor_Tabela_Principal(0) = ""

        Case "frm_Materiais_Ficha_Tecnica" : ReDim Vetor_Tabela_Principal(0)
                                             ' Listed only here.
                                             Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_FICHA_TECNICA"

        Case "frm_Materiais_Grupo" : ReDim Vetor_Tabela_Principal(0)
                                     ' Grupo, Marca, Modelo, SubGrupo and Unidade each pair with a
                                     ' frm_PesqMateriais_ search screen that lists the same view.
                                     Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_GRUPO"

        Case "frm_Materiais_Marca" : ReDim Vetor_Tabela_Principal(0)
                                     Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_MARCA"

        Case "frm_Materiais_Margem_ST_Estados" : ReDim Vetor_Tabela_Principal(0)
                                                 Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_MARGEM_ST_ESTADOS"

        Case "frm_Materiais_Modelo" : ReDim Vetor_Tabela_Principal(0)
                                      Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_MODELO"

        Case "frm_Materiais_Reducao_Base_Calculo_ICMS" : ReDim Vetor_Tabela_Principal(0)
                                                         ' Shared with
                                                         ' frm_PesqMateriais_Reducao_Base_Calculo_ICMS. The
                                                         ' view name says REDUCOES while both Case labels say
                                                         ' Reducao.
                                                         Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_REDUCOES_BASE_CALCULO_ICMS"

        Case "frm_Materiais_SubGrupo" : ReDim Vetor_Tabela_Principal(0)
                                        Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_SUBGRUPO"

        Case "frm_Materiais_SubGrupo_Regras_Venda" : ReDim Vetor_Tabela_Principal(0)
                                                     ' Listed only here.
                                                     Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_SUBGRUPO_REGRAS_VENDA"

        Case "frm_Materiais_Transferencia_Estoque" : ReDim Vetor_Tabela_Principal(0)
                                                     ' Empty, like frm_Materiais_Etiquetas above.
                                                     Vetor_Tabela_Principal(0) = ""

        Case "frm_Materiais_Unidade" : ReDim Vetor_Tabela_Principal(0)
                                       Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_UNIDADE"

        Case "frm_Ordem_Producao" : ReDim Vetor_Tabela_Principal(0)
                                    ' Shared with frm_PesqOrdem_Producao.
                                    Vetor_Tabela_Principal(0) = "SEL_ORDEM_PRODUCAO"

        Case "frm_Ordem_Producao_Consumo" : ReDim Vetor_Tabela_Principal(0)
                                            Vetor_Tabela_Principal(0) = "SEL_ORDEM_PRODUCAO_CONSUMO"

        Case "frm_Ordem_Producao_Produto_Produzido" : ReDim Vetor_Tabela_Principal(0)
                                                      ' frm_Rel_Materiais lists
                                                      ' SRE_KARDEX_ORDEM_PRODUCAO_PRODUTO_PRODUZIDO and
                                                      ' SRE_KARDEX_ORDEM_PRODUCAO_CONSUMO. Those are
                                                      ' separate objects from the two SEL_ views here.
                                                      Vetor_Tabela_Principal(0) = "SEL_ORDEM_PRODUCAO_PRODUTO_PRODUZIDO"

        Case "frm_Receituarios" : ReDim Vetor_Tabela_Principal(0)
                                  ' frm_Filial_Receituarios lists nothing, so this is the only
                                  ' screen that refreshes SEL_RECEITUARIOS_GERADOS.
                                  Vetor_Tabela_Principal(0) = "SEL_RECEITUARIOS_GERADOS"

        Case "frm_Requisicao" : ReDim Vetor_Tabela_Principal(0)
                                ' Shared with frm_PesqRequisicao.
                                Vetor_Tabela_Principal(0) = "SEL_REQUISICAO"

        Case "frm_Requisicao_Contabilizacao" : ReDim Vetor_Tabela_Principal(0)
                                               ' The _CONTABILIZACAO, _ITENS and _SERVICOS views of
                                               ' the requisition are each listed under one screen
                                               ' only.
                                               Vetor_Tabela_Principal(0) = "SEL_REQUISICAO_CONTABILIZACAO"

        Case "frm_Requisicao_Itens" : ReDim Vetor_Tabela_Principal(0)
                                      Vetor_Tabela_Principal(0) = "SEL_REQUISICAO_ITENS"

        Case "frm_Requisicao_Servicos" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = "SEL_REQUISICAO_SERVICOS"

        Case "frm_Servicos" : ReDim Vetor_Tabela_Principal(0)
                              Vetor_Tabela_Principal(0) = "SEL_MATERIAIS"

        Case "frm_Exportar_Balanca_Filizola" : ReDim Vetor_Tabela_Principal(0)
                                               ' Empty, so this export has no object checked.
                                               Vetor_Tabela_Principal(0) = ""

        Case "frm_Exportar_Cla_Cereais" : ReDim Vetor_Tabela_Principal(0)
                                          ' frm_Exportar_Cla_Cereais lists nothing, yet
                                          ' SEL_EXPORTAR_CLA_CEREAIS is checked when the screen
                                          ' name is frm_Exportar_Outros.
                                          Vetor_Tabela_Principal(0) = ""

        ' Thirty-eight entries, indexes 0 to 37. Index 7 and index 17 hold the same view. Entries
        ' are not de-duplicated, so that view is queried and its references are refreshed twice.
        Case "frm_Exportar_Contabilidade" : ReDim Vetor_Tabela_Principal(37)
                                            ' All thirty-eight names start with SEL_. The final
                                            ' pass therefore gives Vetor_View a bound of 37, with
                                            ' the repeated view in both of its places, and
                                            ' Vetor_Tabela stays one empty element.
                                            Vetor_Tabela_Principal(0) = "SEL_EXPORTAR_MIVORIO_COMPRAS_NOTAFISCAL_ENTRADA"
                                            Vetor_Tabela_Principal(1) = "SEL_EXPORTAR_MIVORIO_COMPRAS_NOTAFISCAL_ENTRADA_CFOP"
                                            Vetor_Tabela_Principal(2) = "SEL_EXPORTAR_MIVORIO_COMPRAS_NOTAFISCAL_ENTRADA_ITENS"
                                            Vetor_Tabela_Principal(3) = "SEL_EXPORTAR_MIVORIO_COMPRAS_NOTAFISCAL_ENTRADA_CENTRO_CUSTO"
                                            Vetor_Tabela_Principal(4) = "SEL_EXPORTAR_MIVORIO_NOTAS_EMITIDAS_ENTRADA"
                                            Vetor_Tabela_Principal(5) = "SEL_EXPORTAR_MIVORIO_NOTAS_EMITIDAS_ENTRADA_CFOP"
                                            Vetor_Tabela_Principal(6) = "SEL_EXPORTAR_MIVORIO_NOTAS_EMITIDAS_ENTRADA_COMPLEMENTOS"
                                            Vetor_Tabela_Principal(7) = "SEL_EXPORTAR_MIVORIO_NOTAS_EMITIDAS_ITENS"
                                            ' Each entry is queried in turn, and every one that
                                            ' returns references gets its own Atualiza_Scripts
                                            ' call. This screen can therefore make up to
                                            ' thirty-nine calls: thirty-eight in the loop and the
                                            ' final one.
                                            Vetor_Tabela_Principal(8) = "SEL_EXPORTAR_MIVORIO_NOTAS_FATURAMENTO"
                                            Vetor_Tabela_Principal(9) = "SEL_EXPORTAR_MIVORIO_NOTAS_FATURAMENTO_CFOP"
                                            Vetor_Tabela_Principal(10) = "SEL_EXPORTAR_MIVORIO_NOTAS_FATURAMENTO_CFOP_SERVICOS"
                                            Vetor_Tabela_Principal(11) = "SEL_EXPORTAR_MIVORIO_NOTAS_FATURAMENTO_ITENS"
                                            Vetor_Tabela_Principal(12) = "SEL_EXPORTAR_MIVORIO_NOTAS_FATURAMENTO_PISCOFINS"
                                            Vetor_Tabela_Principal(13) = "SEL_EXPORTAR_MIVORIO_NOTAS_FATURAMENTO_SUBSTITUICAO_TRIBUTARIA"
                                            Vetor_Tabela_Principal(14) = "SEL_EXPORTAR_MIVORIO_NOTAS_FATURAMENTO_CENTRO_CUSTOS"
                                            Vetor_Tabela_Principal(15) = "SEL_EXPORTAR_MIVORIO_NOTAS_EMITIDAS_SAIDAS"
                                            Vetor_Tabela_Principal(16) = "SEL_EXPORTAR_MIVORIO_NOTAS_EMITIDAS_SAIDAS_CFOP"
                                            Vetor_Tabela_Principal(17) = "SEL_EXPORTAR_MIVORIO_NOTAS_EMITIDAS_ITENS"
                                            Vetor_Tabela_Principal(18) = "SEL_EXPORTAR_MIVORIO_NOTAS_EMITIDAS_SAIDAS_SUBSTITUICAO_TRIBUTARIA"
                                            Vetor_Tabela_Principal(19) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_LANCAMENTOS_DIARIOS_SAIDAS"
                                            Vetor_Tabela_Principal(20) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_LANCAMENTOS_DIARIOS_SAIDAS_CENTRO_CUSTOS"
                                            Vetor_Tabela_Principal(21) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_LANCAMENTOS_DIARIOS_ENTRADAS"
                                            Vetor_Tabela_Principal(22) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_LANCAMENTOS_DIARIOS_ENTRADAS_CENTRO_CUSTOS"
                                            Vetor_Tabela_Principal(23) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_TRANSFERENCIAS"
                                            Vetor_Tabela_Principal(24) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_CONTAS_APAGAR"
                                            Vetor_Tabela_Principal(25) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_CONTAS_APAGAR_CENTRO_CUSTOS"
                                            Vetor_Tabela_Principal(26) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_CONTAS_APAGAR_BAIXAS"
                                            Vetor_Tabela_Principal(27) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_CONTAS_APAGAR_BAIXAS_JUROS"
                                            Vetor_Tabela_Principal(28) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_CONTAS_APAGAR_BAIXAS_DESCONTOS"
                                            Vetor_Tabela_Principal(29) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_CONTAS_ARECEBER"
                                            Vetor_Tabela_Principal(30) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_CONTAS_ARECEBER_CENTRO_CUSTOS"
                                            Vetor_Tabela_Principal(31) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_CONTAS_ARECEBER_BAIXAS"
                                            Vetor_Tabela_Principal(32) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_CONTAS_ARECEBER_BAIXAS_JUROS"
                                            Vetor_Tabela_Principal(33) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_CONTAS_ARECEBER_BAIXAS_DESCONTOS"
                                            Vetor_Tabela_Principal(34) = "SEL_EXPORTAR_MIVORIO_SAIDAS_PDV"
                                            Vetor_Tabela_Principal(35) = "SEL_EXPORTAR_MIVORIO_SAIDAS_PDV_CFOP"
                                            Vetor_Tabela_Principal(36) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_DESPESAS_COMPRAS"
                                            ' The last index equals the ReDim bound, so adding a
                                            ' name means raising both together.
                                            Vetor_Tabela_Principal(37) = "SEL_EXPORTAR_MIVORIO_CONTABILIDADE_DESPESAS_COMPRAS_CENTRO_CUSTOS"

        Case "frm_Exportar_Farmacias_Sesi" : ReDim Vetor_Tabela_Principal(0)
                                            Vetor_Tabela_Principal(0) = ""

        Case "frm_Exportar_Pegasus" : ReDim Vetor_Tabela_Principal(0)
                                      ' frm_Exportar_Pegasus lists nothing, while
                                      ' TMP_PEGASUS_ESTOQUE is listed under frm_Exportar_Outros.
                                      Vetor_Tabela_Principal(0) = ""

        Case "frm_Exportar_Preco_Gertec" : ReDim Vetor_Tabela_Principal(0)
                                           Vetor_Tabela_Principal(0) = ""

        Case "frm_Exportar_Mivorio_OnLine" : ReDim Vetor_Tabela_Principal(0)
                                             Vetor_Tabela_Principal(0) = ""

        Case "frm_Exportar_Sintegra" : ReDim Vetor_Tabela_Principal(0)
                                       ' Empty, and frm_PesqSintegra further down lists nothing
                                       ' either.
                                       Vetor_Tabela_Principal(0) = ""

        Case "frm_Exportar_SPED_Fiscal" : ReDim Vetor_Tabela_Principal(0)
                                          ' Empty, so no view is checked for this export.
                                          Vetor_Tabela_Principal(0) = ""

        Case "frm_Importar_Mivorio_Tributario" : ReDim Vetor_Tabela_Principal(0)
                                                 ' Empty, so the import screen has no object checked.
                                                 Vetor_Tabela_Principal(0) = ""

        ' This list mixes prefixes. SEL_ and SRE_ entries end up in Vetor_View and the TMP_ entry
        ' in Vetor_Tabela when the final arrays are built below. Every entry, whatever its prefix,
        ' is also queried for its own references in the first loop.
        Case "frm_Exportar_Outros" : ReDim Vetor_Tabela_Principal(11)
                                     ' In the final pass, six SEL_ names (indexes 0 to 5) and five
                                     ' SRE_ names (6 to 10) give Vetor_View a bound of 10. The one
                                     ' TMP_ name gives Vetor_Tabela a bound of 0.
                                     Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_ESTOQUE"
                                     Vetor_Tabela_Principal(1) = "SEL_EXPORTAR_CLA_CEREAIS"
                                     Vetor_Tabela_Principal(2) = "SEL_EXPORTAR_ITEC_SAIDAS_FATURAMENTO"
                                     Vetor_Tabela_Principal(3) = "SEL_EXPORTAR_ITEC_SAIDAS_FATURAMENTO_ITENS"
                                     Vetor_Tabela_Principal(4) = "SEL_EXPORTAR_ITEC_SAIDAS_FATURAMENTO_PARCELAS"
                                     Vetor_Tabela_Principal(5) = "SEL_MATERIAIS"
                                     ' The five SRE_KARDEX_ names at indexes 6 to 10 are also
                                     ' listed under frm_Rel_Materiais, so either screen refreshes
                                     ' them.
                                     Vetor_Tabela_Principal(6) = "SRE_KARDEX_COMPRAS_NOTAFISCAL_ENTRADA"
                                     Vetor_Tabela_Principal(7) = "SRE_KARDEX_NOTAS_EMITIDAS_ENTRADAS"
                                     Vetor_Tabela_Principal(8) = "SRE_KARDEX_NOTAS_FATURAMENTO"
                                     Vetor_Tabela_Principal(9) = "SRE_KARDEX_NOTAS_EMITIDAS_SAIDAS"
                                     Vetor_Tabela_Principal(10) = "SRE_KARDEX_PDV"
                                     Vetor_Tabela_Principal(11) = "TMP_PEGASUS_ESTOQUE"

        ' Seven entries, bound 6. Only index 0 is a view; the TMP_ entries go to Vetor_Tabela in
        ' the final pass.
        Case "frm_Notas_Faturamento" : ReDim Vetor_Tabela_Principal(6)
                                       ' The six TMP_ names at indexes 1 to 6 give Vetor_Tabela a
                                       ' bound of 5. The one SEL_ name gives Vetor_View a bound of
                                       ' 0.
                                       Vetor_Tabela_Principal(0) = "SEL_NOTAS_FATURAMENTO"
                                       Vetor_Tabela_Principal(1) = "TMP_NOTAS_FISCAIS_ETIQUETAS"
                                       Vetor_Tabela_Principal(2) = "TMP_NFE_DANFE"
                                       Vetor_Tabela_Principal(3) = "TMP_NFE_DANFE_PRODUTOS_SERVICOS"
                                       Vetor_Tabela_Principal(4) = "TMP_NFE_DANFE_PARCELAS"
                                       Vetor_Tabela_Principal(5) = "TMP_NFE_DANFE_DEPENDENTES"
                                       ' TMP_DUPLICATA appears in no other Case.
                                       Vetor_Tabela_Principal(6) = "TMP_DUPLICATA"

        Case "frm_Notas_Faturamento_Contabil" : ReDim Vetor_Tabela_Principal(0)
                                               Vetor_Tabela_Principal(0) = ""

        Case "frm_Notas_Faturamento_Itens" : ReDim Vetor_Tabela_Principal(0)
                                              ' The _ITENS, _PARCELAS and _SERVICOS views of the
                                              ' invoice are each listed under one screen only.
                                              Vetor_Tabela_Principal(0) = "SEL_NOTAS_FATURAMENTO_ITENS"

        Case "frm_Notas_Faturamento_Parcelas" : ReDim Vetor_Tabela_Principal(0)
                                                Vetor_Tabela_Principal(0) = "SEL_NOTAS_FATURAMENTO_PARCELAS"

        Case "frm_Notas_Faturamento_Servicos" : ReDim Vetor_Tabela_Principal(0)
                                                Vetor_Tabela_Principal(0) = "SEL_NOTAS_FATURAMENTO_SERVICOS"

        Case "frm_Orcamentos" : ReDim Vetor_Tabela_Principal(0)
                                ' Shared with frm_PesqOrcamentos.
                                Vetor_Tabela_Principal(0) = "SEL_ORCAMENTOS"

        Case "frm_Orcamentos_Itens" : ReDim Vetor_Tabela_Principal(0)
                                      ' The _ITENS, _PARCELAS and _SERVICOS views below are each
                                      ' listed under one screen only.
                                      Vetor_Tabela_Principal(0) = "SEL_ORCAMENTOS_ITENS"

        Case "frm_Orcamentos_Parcelas" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = "SEL_ORCAMENTOS_PARCELAS"

        Case "frm_Orcamentos_Servicos" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = "SEL_ORCAMENTOS_SERVICOS"

        Case "frm_Ordem_Servico" : ReDim Vetor_Tabela_Principal(0)
                                   ' Shared with frm_PesqOrdem_Servico.
                                   Vetor_Tabela_Principal(0) = "SEL_ORDEM_SERVICO"

        Case "frm_Ordem_Servico_Produtos" : ReDim Vetor_Tabela_Principal(0)
                                            ' The screen name says Produtos but the entry is
                                            ' SEL_ORDEM_SERVICO_ITENS. The only link between a
                                            ' screen and a view is this Case entry.
                                            Vetor_Tabela_Principal(0) = "SEL_ORDEM_SERVICO_ITENS"

        Case "frm_Ordem_Servico_Servicos" : ReDim Vetor_Tabela_Principal(0)
                                            Vetor_Tabela_Principal(0) = "SEL_ORDEM_SERVICO_SERVICOS"

        ' Same TMP_ names as frm_Notas_Faturamento except TMP_DUPLICATA, so bound 5 gives six
        ' entries.
        Case "frm_Outras_Notas" : ReDim Vetor_Tabela_Principal(5)
                                  ' The five TMP_ names give Vetor_Tabela a bound of 4.
                                  ' SEL_NOTAS_EMITIDAS is also listed under frm_PesqOutras_Notas.
                                  Vetor_Tabela_Principal(0) = "SEL_NOTAS_EMITIDAS"
                                  Vetor_Tabela_Principal(1) = "TMP_NOTAS_FISCAIS_ETIQUETAS"
                                  Vetor_Tabela_Principal(2) = "TMP_NFE_DANFE"
                                  Vetor_Tabela_Principal(3) = "TMP_NFE_DANFE_PRODUTOS_SERVICOS"
                                  Vetor_Tabela_Principal(4) = "TMP_NFE_DANFE_PARCELAS"
                                  Vetor_Tabela_Principal(5) = "TMP_NFE_DANFE_DEPENDENTES"

        Case "frm_Outras_Notas_Ajuste" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = ""

        Case "frm_Outras_Notas_Itens" : ReDim Vetor_Tabela_Principal(0)
                                        ' Each SEL_NOTAS_EMITIDAS_ view from here to
                                        ' frm_Outras_Notas_Servicos is listed under one screen
                                        ' only.
                                        Vetor_Tabela_Principal(0) = "SEL_NOTAS_EMITIDAS_ITENS"

        Case "frm_Outras_Notas_Itens_Declaracao_Importacao" : ReDim Vetor_Tabela_Principal(0)
                                                              Vetor_Tabela_Principal(0) = "SEL_NOTAS_EMITIDAS_ITENS_DECLARACAO_IMPORTACAO"

        Case "frm_Outras_Notas_Itens_Declaracao_Importacao_Adicao" : ReDim Vetor_Tabela_Principal(0)
                                                                     Vetor_Tabela_Principal(0) = "SEL_NOTAS_EMITIDAS_ITENS_DECLARACAO_IMPORTACAO_ADICOES"

        Case "frm_Outras_Notas_Parcelas" : ReDim Vetor_Tabela_Principal(0)
                                           Vetor_Tabela_Principal(0) = "SEL_NOTAS_EMITIDAS_PARCELAS"

        Case "frm_Outras_Notas_Servicos" : ReDim Vetor_Tabela_Principal(0)
                                           Vetor_Tabela_Principal(0) = "SEL_NOTAS_EMITIDAS_SERVICOS"

        Case "frm_Pedidos" : ReDim Vetor_Tabela_Principal(0)
                             ' SEL_PEDIDOS is listed under three names: this one,
                             ' frm_Busca_Pedidos_Pendentes and frm_PesqPedidos.
                             Vetor_Tabela_Principal(0) = "SEL_PEDIDOS"

        Case "frm_Pedidos_Itens" : ReDim Vetor_Tabela_Principal(0)
                                   ' The _ITENS and _PARCELAS views are listed only under their
                                   ' own screens.
                                   Vetor_Tabela_Principal(0) = "SEL_PEDIDOS_ITENS"

        Case "frm_Pedidos_Parcelas" : ReDim Vetor_Tabela_Principal(0)
                                      Vetor_Tabela_Principal(0) = "SEL_PEDIDOS_PARCELAS"

        Case "frm_Pre_Venda" : ReDim Vetor_Tabela_Principal(0)
                               ' Shared with frm_PesqPreVenda.
                               Vetor_Tabela_Principal(0) = "SEL_PDV_PRE_VENDA"

        Case "frm_Pre_Venda_Itens" : ReDim Vetor_Tabela_Principal(0)
                                     Vetor_Tabela_Principal(0) = "SEL_PDV_PRE_VENDA_ITENS"

        Case "frm_Carteira" : ReDim Vetor_Tabela_Principal(0)
                              ' Shared with frm_PesqCarteira.
                              Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CARTEIRA"

        Case "frm_Financeiro_Baixa_Titulos" : ReDim Vetor_Tabela_Principal(0)
                                               ' Empty, so no object is checked for this screen.
                                               Vetor_Tabela_Principal(0) = ""

        Case "frm_Financeiro_Baixa_Titulos_Baixa" : ReDim Vetor_Tabela_Principal(1)
                                                    ' Two SEL_ names give Vetor_View a bound of 1. The
                                                    ' search screen
                                                    ' frm_PesqFinanceiro_Baixa_Titulos_Baixa lists
                                                    ' nothing.
                                                    Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_TITULOS_APAGAR_BAIXAS"
                                                    Vetor_Tabela_Principal(1) = "SEL_FINANCEIRO_TITULOS_ARECEBER_BAIXAS"

        ' TMP_BOLETOS and the TBL_ entry go to Vetor_Tabela in the final pass, and the two SRE_
        ' entries go to Vetor_View.
        Case "frm_Financeiro_Boletos" : ReDim Vetor_Tabela_Principal(3)
                                        ' In the final pass TMP_BOLETOS lands in Vetor_Tabela(0)
                                        ' and TBL_FINANCEIRO_BOLETOS_CONVENIOS in Vetor_Tabela(1),
                                        ' for a bound of 1. The two SRE_ names fill Vetor_View(0)
                                        ' and Vetor_View(1), also bound 1.
                                        Vetor_Tabela_Principal(0) = "TMP_BOLETOS"
                                        ' As a table, this entry returns rows from
                                        ' SYS.SQL_EXPRESSION_DEPENDENCIES only if it defines SQL
                                        ' expressions such as computed columns or check
                                        ' constraints. Otherwise the first loop skips it and only
                                        ' the final call covers it.
                                        Vetor_Tabela_Principal(1) = "TBL_FINANCEIRO_BOLETOS_CONVENIOS"
                                        ' SRE_FINANCEIRO_BOLETOS_CONVENIO is singular and distinct
                                        ' from SEL_FINANCEIRO_BOLETOS_CONVENIOS, which is listed
                                        ' under frm_Financeiro_Boletos_Convenio.
                                        Vetor_Tabela_Principal(2) = "SRE_FINANCEIRO_BOLETOS_CONVENIO"
                                        Vetor_Tabela_Principal(3) = "SRE_FINANCEIRO_BOLETOS_PARCELAS"

        Case "frm_Financeiro_Boletos_Arquivo_Remessa" : ReDim Vetor_Tabela_Principal(0)
                                                        ' The remessa and retorno file screens list nothing.
                                                        Vetor_Tabela_Principal(0) = ""

        Case "frm_Financeiro_Boletos_Arquivo_Retorno" : ReDim Vetor_Tabela_Principal(0)
                                                        Vetor_Tabela_Principal(0) = ""

        Case "frm_Financeiro_Boletos_Carteira" : ReDim Vetor_Tabela_Principal(0)
                                                 ' The Carteira, Comando, Convenio and Especies views
                                                 ' here each pair with a frm_PesqFinanceiro_Boletos_
                                                 ' search screen that lists the same name.
                                                 Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_BOLETOS_CARTEIRAS"

        Case "frm_Financeiro_Boletos_Comando" : ReDim Vetor_Tabela_Principal(0)
                                                Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_BOLETOS_COMANDOS"

        Case "frm_Financeiro_Boletos_Convenio" : ReDim Vetor_Tabela_Principal(0)
                                                 Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_BOLETOS_CONVENIOS"

        Case "frm_Financeiro_Boletos_Especies" : ReDim Vetor_Tabela_Principal(0)
                                                 Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_BOLETOS_ESPECIES"

        Case "frm_Financeiro_Boletos_Impressao" : ReDim Vetor_Tabela_Principal(0)
                                                  ' Empty, so printing has no view checked.
                                                  Vetor_Tabela_Principal(0) = ""

        Case "frm_Financeiro_Cheques_Emitidos" : ReDim Vetor_Tabela_Principal(0)
                                                 ' Shared with frm_PesqFinanceiro_Cheques_Emitidos.
                                                 ' The baixas and impressao coletiva screens just
                                                 ' below list nothing.
                                                 Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CHEQUES_EMITIDOS"

        Case "frm_Financeiro_Cheques_Emitidos_Baixas" : ReDim Vetor_Tabela_Principal(0)
                                                        Vetor_Tabela_Principal(0) = ""

        Case "frm_Financeiro_Cheques_Impressao_Coletiva" : ReDim Vetor_Tabela_Principal(0)
                                                           Vetor_Tabela_Principal(0) = ""

        Case "frm_Financeiro_Cheques_Recebidos" : ReDim Vetor_Tabela_Principal(0)
                                                  ' Shared with frm_PesqFinanceiro_Cheques_Recebidos.
                                                  Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CHEQUES_RECEBIDOS"

        Case "frm_Financeiro_Conciliacao" : ReDim Vetor_Tabela_Principal(5)
                                            ' Six SEL_ names give Vetor_View a bound of 5. When
                                            ' each has references, the loop makes six
                                            ' Atualiza_Scripts calls before the final one.
                                            Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CONCILIACAO_CDE"
                                            Vetor_Tabela_Principal(1) = "SEL_FINANCEIRO_CONCILIACAO_CDS"
                                            Vetor_Tabela_Principal(2) = "SEL_FINANCEIRO_CONCILIACAO_CP"
                                            Vetor_Tabela_Principal(3) = "SEL_FINANCEIRO_CONCILIACAO_CR"
                                            Vetor_Tabela_Principal(4) = "SEL_FINANCEIRO_CONCILIACAO_TRF_CREDITOS"
                                            Vetor_Tabela_Principal(5) = "SEL_FINANCEIRO_CONCILIACAO_TRF_DEBITOS"

        Case "frm_Financeiro_Configuracoes" : ReDim Vetor_Tabela_Principal(0)
                                              ' SEL_FINANCEIRO_CONFIGURACOES has no search-screen
                                              ' entry.
                                              Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CONFIGURACOES"

        Case "frm_Financeiro_Conta_Corrente" : ReDim Vetor_Tabela_Principal(0)
                                               ' Shared with frm_PesqFinanceiro_Conta_Corrente. The
                                               ' _BACEN and _TIPOS views appear only under search
                                               ' screens.
                                               Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CONTA_CORRENTE"

        Case "frm_Financeiro_Conta_Corrente_Transferencias" : ReDim Vetor_Tabela_Principal(0)
                                                              ' Shared with
                                                              ' frm_PesqFinanceiro_Conta_Corrente_Transferencias.
                                                              Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CONTA_CORRENTE_TRANSFERENCIAS"

        Case "frm_Financeiro_Lancamentos_Diarios" : ReDim Vetor_Tabela_Principal(0)
                                                    ' Shared with
                                                    ' frm_PesqFinanceiro_Lancamentos_Diarios. The screen
                                                    ' names do not contain CONTA_CORRENTE, although the
                                                    ' view does.
                                                    Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CONTA_CORRENTE_LANCAMENTOS_DIARIOS"

        Case "frm_Financeiro_Moedas" : ReDim Vetor_Tabela_Principal(0)
                                       ' Shared with frm_PesqFinanceiro_Moedas.
                                       Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_MOEDAS"

        Case "frm_Financeiro_Projecoes" : ReDim Vetor_Tabela_Principal(0)
                                          ' Shared with frm_PesqFinanceiro_Projecoes.
                                          ' TMP_FINANCEIRO_PROJECOES is a separate name, listed
                                          ' under frm_Rel_Financeiro.
                                          Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_PROJECOES"

        Case "frm_Financeiro_Projecoes_Parcelas" : ReDim Vetor_Tabela_Principal(0)
                                                   ' Listed only here.
                                                   Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_PROJECOES_PARCELAS"

        Case "frm_Financeiro_Recibos" : ReDim Vetor_Tabela_Principal(0)
                                        ' Shared with frm_PesqFinanceiro_Recibo.
                                        Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_RECIBO"

        Case "frm_Financeiro_Saldos_Conta_Corrente" : ReDim Vetor_Tabela_Principal(0)
                                                      ' Listed only here.
                                                      Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CONTA_CORRENTE_SALDOS"

        Case "frm_Financeiro_Titulos_APagar" : ReDim Vetor_Tabela_Principal(0)
                                               ' Shared with frm_PesqFinanceiro_Titulos_APagar. The
                                               ' _PARCELAS view below has no search-screen entry.
                                               Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_TITULOS_APAGAR"

        Case "frm_Financeiro_Titulos_APagar_Parcelas" : ReDim Vetor_Tabela_Principal(0)
                                                        Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_TITULOS_APAGAR_PARCELAS"

        Case "frm_Financeiro_Titulos_AReceber" : ReDim Vetor_Tabela_Principal(0)
                                                 ' Shared with frm_PesqFinanceiro_Titulos_AReceber.
                                                 ' The _PARCELAS view below has none either.
                                                 Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_TITULOS_ARECEBER"

        Case "frm_Financeiro_Titulos_AReceber_Parcelas" : ReDim Vetor_Tabela_Principal(0)
                                                          Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_TITULOS_ARECEBER_PARCELAS"

        Case "frm_Forma_Pagamento" : ReDim Vetor_Tabela_Principal(0)
                                     ' Shared with frm_PesqForma_Pagamento.
                                     Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_FORMAS_PAGAMENTO"

        Case "frm_Historico_Clientes" : ReDim Vetor_Tabela_Principal(0)
                                        ' Both history screens, this one and
                                        ' frm_Historico_Fornecedor, list nothing.
                                        Vetor_Tabela_Principal(0) = ""

        Case "frm_Historico_Fornecedor" : ReDim Vetor_Tabela_Principal(0)
                                          Vetor_Tabela_Principal(0) = ""

        Case "frm_CFOP" : ReDim Vetor_Tabela_Principal(0)
                          ' Shared with frm_PesqCFOP.
                          Vetor_Tabela_Principal(0) = "SEL_CFOP"

        Case "frm_Empresa" : ReDim Vetor_Tabela_Principal(0)
                             ' SEL_EMPRESAS appears under frm_Empresa, frm_PesqEmpresa and
                             ' frm_Empresa_Selecao.
                             Vetor_Tabela_Principal(0) = "SEL_EMPRESAS"

        Case "frm_Empresa_Fluxograma_Faturamento" : ReDim Vetor_Tabela_Principal(0)
                                                    ' Listed only here.
                                                    Vetor_Tabela_Principal(0) = "SEL_EMPRESAS_FLUXOGRAMA_FATURAMENTO"

        Case "frm_Filial" : ReDim Vetor_Tabela_Principal(0)
                            ' SEL_EMPRESAS_FILIAIS appears under frm_Filial, frm_PesqFilial and
                            ' frm_Empresa_Selecao.
                            Vetor_Tabela_Principal(0) = "SEL_EMPRESAS_FILIAIS"

        Case "frm_Filial_Configuracoes_Markup" : ReDim Vetor_Tabela_Principal(0)
                                                 ' The Markup and Sintegra configuration screens list
                                                 ' nothing, while the SPED one below lists its view.
                                                 Vetor_Tabela_Principal(0) = ""

        Case "frm_Filial_Configuracoes_Sintegra" : ReDim Vetor_Tabela_Principal(0)
                                                   Vetor_Tabela_Principal(0) = ""

        Case "frm_Filial_Configuracoes_SPED" : ReDim Vetor_Tabela_Principal(0)
                                               Vetor_Tabela_Principal(0) = "SEL_EMPRESAS_FILIAIS_CONFIGURACOES_SPED"

        Case "frm_Filial_Receita_Crea" : ReDim Vetor_Tabela_Principal(0)
                                         ' Shared with frm_PesqFilial_Receita_Crea.
                                         Vetor_Tabela_Principal(0) = "SEL_EMPRESAS_FILIAIS_RECEITAS_CREA"

        Case "frm_Filial_Receituarios" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = ""

        Case "frm_Filial_Serie_NF" : ReDim Vetor_Tabela_Principal(0)
                                     ' This screen lists nothing, while frm_PesqFilial_Serie_NF
                                     ' lists SEL_EMPRESAS_FILIAIS_SERIE_NOTAS. Only the
                                     ' search-screen name refreshes that view.
                                     Vetor_Tabela_Principal(0) = ""

        Case "frm_Usuarios" : ReDim Vetor_Tabela_Principal(0)
                              ' SEL_USUARIOS appears under four names: frm_Usuarios,
                              ' frm_PesqUsuarios, frm_Login and frm_Principal.
                              Vetor_Tabela_Principal(0) = "SEL_USUARIOS"

        Case "frm_Usuarios_Acessos" : ReDim Vetor_Tabela_Principal(0)
                                      ' Listed only here.
                                      Vetor_Tabela_Principal(0) = "SEL_USUARIOS_PERMISSOES"

        Case "frm_Usuarios_Fluxograma_Faturamento" : ReDim Vetor_Tabela_Principal(0)
                                                     ' Listed only here.
                                                     Vetor_Tabela_Principal(0) = "SEL_USUARIOS_FLUXOGRAMA_FATURAMENTO"

        Case "frm_Usuarios_Teclas" : ReDim Vetor_Tabela_Principal(0)
                                     Vetor_Tabela_Principal(0) = ""

        Case "frm_Importar_Arquivos" : ReDim Vetor_Tabela_Principal(0)
                                       ' Shared with frm_PesqImportar_Arquivos.
                                       Vetor_Tabela_Principal(0) = "SEL_BIBLIOTECA_DOCUMENTOS"

        Case "frm_Importar_Cupom" : ReDim Vetor_Tabela_Principal(0)
                                    ' The import screens for cupom and lancamentos list nothing.
                                    Vetor_Tabela_Principal(0) = ""

        Case "frm_Importar_Lancamentos" : ReDim Vetor_Tabela_Principal(0)
                                          Vetor_Tabela_Principal(0) = ""

        Case "frm_NFe_Configuracoes" : ReDim Vetor_Tabela_Principal(0)
                                       ' SEL_NFE_CONFIGURACOES appears under this screen,
                                       ' frm_PesqConfiguracao_NFe and frm_Empresa_Selecao.
                                       Vetor_Tabela_Principal(0) = "SEL_NFE_CONFIGURACOES"

        Case "frm_Nfe_Consulta" : ReDim Vetor_Tabela_Principal(0)
                                  ' The NF-e query and management screens list nothing.
                                  Vetor_Tabela_Principal(0) = ""

        Case "frm_NFe_Gerenciamento" : ReDim Vetor_Tabela_Principal(0)
                                       Vetor_Tabela_Principal(0) = ""

        Case "frm_Nfe_Inutilizacao" : ReDim Vetor_Tabela_Principal(0)
                                      ' Shared with frm_PesqNFE_Inutilizacoes.
                                      Vetor_Tabela_Principal(0) = "SEL_NFE_INUTILIZADAS"

        ' Both screen names share this one list of nine views, bound 8.
        Case "NFE_FATURAMENTO", "NFE_FATURAMENTO_2" : ReDim Vetor_Tabela_Principal(8)
                                                      ' The final pass gives Vetor_View a bound of 8 and
                                                      ' leaves Vetor_Tabela as its empty seed.
                                                      Vetor_Tabela_Principal(0) = "SEL_NFE_FATURAMENTO_CABECALHO"
                                                      Vetor_Tabela_Principal(1) = "SEL_NFE_FATURAMENTO_EMITENTE"
                                                      Vetor_Tabela_Principal(2) = "SEL_NFE_FATURAMENTO_DESTINATARIO"
                                                      Vetor_Tabela_Principal(3) = "SEL_NFE_FATURAMENTO_PRODUTOS"
                                                      Vetor_Tabela_Principal(4) = "SEL_NFE_FATURAMENTO_SERVICOS"
                                                      Vetor_Tabela_Principal(5) = "SEL_NFE_FATURAMENTO_TOTAIS_PRODUTOS"
                                                      Vetor_Tabela_Principal(6) = "SEL_NFE_FATURAMENTO_TOTAIS_SERVICOS"
                                                      Vetor_Tabela_Principal(7) = "SEL_NFE_FATURAMENTO_TRANSPORTE"
                                                      Vetor_Tabela_Principal(8) = "SEL_NFE_FATURAMENTO_PARCELAS"

        ' Both screen names share this one list of thirteen views, bound 12.
        Case "NFE_OUTRAS", "NFE_OUTRAS_2" : ReDim Vetor_Tabela_Principal(12)
                                            ' Thirteen SEL_ names give Vetor_View a bound of 12 in
                                            ' the final pass.
                                            Vetor_Tabela_Principal(0) = "SEL_NFE_OUTRAS_NOTAS_CABECALHO"
                                            Vetor_Tabela_Principal(1) = "SEL_NFE_OUTRAS_NOTAS_EMITENTE"
                                            Vetor_Tabela_Principal(2) = "SEL_NFE_OUTRAS_NOTAS_DESTINATARIO"
                                            Vetor_Tabela_Principal(3) = "SEL_NFE_OUTRAS_NOTAS_PRODUTOS"
                                            Vetor_Tabela_Principal(4) = "SEL_NFE_OUTRAS_NOTAS_SERVICOS"
                                            Vetor_Tabela_Principal(5) = "SEL_NFE_OUTRAS_NOTAS_TOTAIS_PRODUTOS"
                                            Vetor_Tabela_Principal(6) = "SEL_NFE_OUTRAS_NOTAS_TOTAIS_SERVICOS"
                                            Vetor_Tabela_Principal(7) = "SEL_NFE_OUTRAS_NOTAS_TRANSPORTE"
                                            Vetor_Tabela_Principal(8) = "SEL_NFE_OUTRAS_NOTAS_PARCELAS"
                                            Vetor_Tabela_Principal(9) = "SEL_NFE_OUTRAS_NOTAS_NFE_REFERENCIADA"
                                            Vetor_Tabela_Principal(10) = "SEL_NFE_OUTRAS_NOTAS_PRODUTOS_IMPORTACAO"
                                            Vetor_Tabela_Principal(11) = "SEL_NFE_OUTRAS_NOTAS_RETENCOES"
                                            Vetor_Tabela_Principal(12) = "SEL_NFE_OUTRAS_NOTAS_DEPENDENTES"

        Case "frm_Atualiza_Tabelas" : ReDim Vetor_Tabela_Principal(0)
                                      ' Empty, so this screen has no object checked.
                                      Vetor_Tabela_Principal(0) = ""

        Case "frm_Aviso_Estoque_Minimo" : ReDim Vetor_Tabela_Principal(0)
                                          ' SEL_CONSULTA_ESTOQUE, without _KARDEX, is listed only
                                          ' here.
                                          Vetor_Tabela_Principal(0) = "SEL_CONSULTA_ESTOQUE"

        Case "frm_Busca_Compras_Ordem_Compra_Pendentes" : ReDim Vetor_Tabela_Principal(0)
                                                          ' Same view as frm_Compras_Ordem_Compra.
                                                          Vetor_Tabela_Principal(0) = "SEL_COMPRAS_ORDEM_COMPRA"

        Case "frm_Busca_Pedidos_Pendentes" : ReDim Vetor_Tabela_Principal(0)
                                             ' Same view as frm_Pedidos.
                                             Vetor_Tabela_Principal(0) = "SEL_PEDIDOS"

        Case "frm_PesqAtividade_Federal" : ReDim Vetor_Tabela_Principal(0)
                                           ' SEL_ATIVIDADE_FEDERAL has no register-screen entry,
                                           ' only this search screen.
                                           Vetor_Tabela_Principal(0) = "SEL_ATIVIDADE_FEDERAL"

        Case "frm_PesqBiblioteca_Documentos_Pastas" : ReDim Vetor_Tabela_Principal(0)
                                                      Vetor_Tabela_Principal(0) = "SEL_BIBLIOTECA_DOCUMENTOS_PASTAS"

        Case "frm_PesqCarteira" : ReDim Vetor_Tabela_Principal(0)
                                  Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CARTEIRA"

        Case "frm_PesqCentro_Custos" : ReDim Vetor_Tabela_Principal(0)
                                       Vetor_Tabela_Principal(0) = "SEL_CUSTOS_CENTRO_CUSTOS"

        Case "frm_PesqCFOP" : ReDim Vetor_Tabela_Principal(0)
                              Vetor_Tabela_Principal(0) = "SEL_CFOP"

        Case "frm_PesqCidade" : ReDim Vetor_Tabela_Principal(0)
                                Vetor_Tabela_Principal(0) = "SEL_ENDERECO_CIDADES"

        Case "frm_PesqCME" : ReDim Vetor_Tabela_Principal(0)
                             Vetor_Tabela_Principal(0) = "SEL_CME"

        Case "frm_PesqCME_Contabilizacao" : ReDim Vetor_Tabela_Principal(0)
                                            Vetor_Tabela_Principal(0) = "SEL_CME_CONTABILIZACAO"

        Case "frm_PesqCME_Mensagens" : ReDim Vetor_Tabela_Principal(0)
                                       ' SEL_CME_MENSAGEM_PADRAO is listed only here.
                                       Vetor_Tabela_Principal(0) = "SEL_CME_MENSAGEM_PADRAO"

        Case "frm_PesqCompras_Configuracoes" : ReDim Vetor_Tabela_Principal(0)
                                               Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqCompras_Cotacao" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = "SEL_COMPRAS_COTACAO"

        Case "frm_PesqCompras_Ordem_Compra" : ReDim Vetor_Tabela_Principal(0)
                                              Vetor_Tabela_Principal(0) = "SEL_COMPRAS_ORDEM_COMPRA"

        Case "frm_PesqCompras_Solicitacao" : ReDim Vetor_Tabela_Principal(0)
                                             Vetor_Tabela_Principal(0) = "SEL_COMPRAS_SOLICITACAO"

        Case "frm_PesqComputadores" : ReDim Vetor_Tabela_Principal(0)
                                      Vetor_Tabela_Principal(0) = "SEL_CONFIGURACOES_COMPUTADORES"

        Case "frm_PesqConfiguracao_NFe" : ReDim Vetor_Tabela_Principal(0)
                                          Vetor_Tabela_Principal(0) = "SEL_NFE_CONFIGURACOES"

        Case "frm_PesqContabil_Historicos" : ReDim Vetor_Tabela_Principal(0)
                                             Vetor_Tabela_Principal(0) = "SEL_CONTABIL_HISTORICO"

        Case "frm_PesqContabil_Plano_Contas" : ReDim Vetor_Tabela_Principal(0)
                                               Vetor_Tabela_Principal(0) = "SEL_CONTABIL_PLANO_CONTAS"

        Case "frm_PesqContabil_Plano_Contas_Gerencial" : ReDim Vetor_Tabela_Principal(0)
                                                         Vetor_Tabela_Principal(0) = "SEL_CONTABIL_PLANO_CONTAS_GERENCIAL"

        Case "frm_PesqContas_Contabeis_Entidades" : ReDim Vetor_Tabela_Principal(0)
                                                    Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_CONTA_CONTABEIS"

        Case "frm_PesqControle_Entrega" : ReDim Vetor_Tabela_Principal(0)
                                          Vetor_Tabela_Principal(0) = "SEL_CONTROLE_ENTREGAS"

        Case "frm_PesqCTe" : ReDim Vetor_Tabela_Principal(0)
                             Vetor_Tabela_Principal(0) = "SEL_TRANSPORTES_CONHECIMENTO_FRETE"

        Case "frm_PesqDepartamentos" : ReDim Vetor_Tabela_Principal(0)
                                       Vetor_Tabela_Principal(0) = "SEL_DEPARTAMENTOS"

        Case "frm_PesqEmail_Configuracao" : ReDim Vetor_Tabela_Principal(0)
                                            Vetor_Tabela_Principal(0) = "SEL_CONFIGURACOES_EMAIL"

        Case "frm_PesqEmail_Contatos" : ReDim Vetor_Tabela_Principal(0)
                                        ' SEL_EMAIL_CONTATOS is listed only here.
                                        Vetor_Tabela_Principal(0) = "SEL_EMAIL_CONTATOS"

        Case "frm_PesqEmpresa" : ReDim Vetor_Tabela_Principal(0)
                                 Vetor_Tabela_Principal(0) = "SEL_EMPRESAS"

        Case "frm_PesqEntidades" : ReDim Vetor_Tabela_Principal(0)
                                   ' Same view as frm_Rel_Cadastros.
                                   Vetor_Tabela_Principal(0) = "SEL_ENTIDADES"

        Case "frm_PesqEntidades_Classificacao" : ReDim Vetor_Tabela_Principal(0)
                                                 Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_CLASSIFICACAO"

        Case "frm_PesqEntidades_Grupos" : ReDim Vetor_Tabela_Principal(0)
                                          Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_GRUPO"

        Case "frm_PesqEntidades_Tipos" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_TIPO"

        Case "frm_PesqEstados" : ReDim Vetor_Tabela_Principal(0)
                                 Vetor_Tabela_Principal(0) = "SEL_ENDERECO_ESTADOS"

        Case "frm_PesqFilial" : ReDim Vetor_Tabela_Principal(0)
                                Vetor_Tabela_Principal(0) = "SEL_EMPRESAS_FILIAIS"

        Case "frm_PesqFilial_Receita_Crea" : ReDim Vetor_Tabela_Principal(0)
                                             Vetor_Tabela_Principal(0) = "SEL_EMPRESAS_FILIAIS_RECEITAS_CREA"

        Case "frm_PesqFilial_Serie_NF" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = "SEL_EMPRESAS_FILIAIS_SERIE_NOTAS"

        Case "frm_PesqFinanceiro_Baixa_Titulos_Baixa" : ReDim Vetor_Tabela_Principal(0)
                                                         Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqFinanceiro_Boletos_Carteiras" : ReDim Vetor_Tabela_Principal(0)
                                                      Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_BOLETOS_CARTEIRAS"

        Case "frm_PesqFinanceiro_Boletos_Comandos" : ReDim Vetor_Tabela_Principal(0)
                                                     Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_BOLETOS_COMANDOS"

        Case "frm_PesqFinanceiro_Boletos_Convenios" : ReDim Vetor_Tabela_Principal(0)
                                                      Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_BOLETOS_CONVENIOS"

        Case "frm_PesqFinanceiro_Boletos_Especies" : ReDim Vetor_Tabela_Principal(0)
                                                     Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_BOLETOS_ESPECIES"

        Case "frm_PesqFinanceiro_Boletos_Instrucoes" : ReDim Vetor_Tabela_Principal(0)
                                                       Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqFinanceiro_Boletos_Operacao" : ReDim Vetor_Tabela_Principal(0)
                                                     Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqFinanceiro_Cheques_Emitidos" : ReDim Vetor_Tabela_Principal(0)
                                                     Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CHEQUES_EMITIDOS"

        Case "frm_PesqFinanceiro_Cheques_Recebidos" : ReDim Vetor_Tabela_Principal(0)
                                                      Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CHEQUES_RECEBIDOS"

        Case "frm_PesqFinanceiro_Conta_Corrente" : ReDim Vetor_Tabela_Principal(0)
                                                   Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CONTA_CORRENTE"

        Case "frm_PesqFinanceiro_Conta_Corrente_Bacen" : ReDim Vetor_Tabela_Principal(0)
                                                         ' This view and SEL_FINANCEIRO_CONTA_CORRENTE_TIPOS
                                                         ' just below appear only under search screens.
                                                         Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CONTA_CORRENTE_BACEN"

        Case "frm_PesqFinanceiro_Conta_Corrente_Tipos" : ReDim Vetor_Tabela_Principal(0)
                                                         Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CONTA_CORRENTE_TIPOS"

        Case "frm_PesqFinanceiro_Conta_Corrente_Transferencias" : ReDim Vetor_Tabela_Principal(0)
                                                                  Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CONTA_CORRENTE_TRANSFERENCIAS"

        Case "frm_PesqFinanceiro_Lancamentos_Diarios" : ReDim Vetor_Tabela_Principal(0)
                                                        Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_CONTA_CORRENTE_LANCAMENTOS_DIARIOS"

        Case "frm_PesqFinanceiro_Moedas" : ReDim Vetor_Tabela_Principal(0)
                                           Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_MOEDAS"

        Case "frm_PesqFinanceiro_Portador" : ReDim Vetor_Tabela_Principal(0)
                                             ' SEL_FINANCEIRO_PORTADOR is listed only here.
                                             Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_PORTADOR"

        Case "frm_PesqFinanceiro_Projecoes" : ReDim Vetor_Tabela_Principal(0)
                                              Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_PROJECOES"

        Case "frm_PesqFinanceiro_Recibo" : ReDim Vetor_Tabela_Principal(0)
                                           Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_RECIBO"

        Case "frm_PesqFinanceiro_Titulos_APagar" : ReDim Vetor_Tabela_Principal(0)
                                                   Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_TITULOS_APAGAR"

        Case "frm_PesqFinanceiro_Titulos_AReceber" : ReDim Vetor_Tabela_Principal(0)
                                                     Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_TITULOS_ARECEBER"

        Case "frm_PesqForma_Pagamento" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = "SEL_FINANCEIRO_FORMAS_PAGAMENTO"

        Case "frm_PesqFormularios" : ReDim Vetor_Tabela_Principal(0)
                                     Vetor_Tabela_Principal(0) = "SEL_FORMULARIOS"

        Case "frm_PesqFormularios_Modulos" : ReDim Vetor_Tabela_Principal(0)
                                             Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqFracionamento" : ReDim Vetor_Tabela_Principal(0)
                                       Vetor_Tabela_Principal(0) = "SEL_FRACIONAMENTO_PRODUCAO"

        Case "frm_PesqFrete" : ReDim Vetor_Tabela_Principal(0)
                               Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqImportar_Arquivos" : ReDim Vetor_Tabela_Principal(0)
                                           Vetor_Tabela_Principal(0) = "SEL_BIBLIOTECA_DOCUMENTOS"

        Case "frm_PesqImpostos" : ReDim Vetor_Tabela_Principal(0)
                                  Vetor_Tabela_Principal(0) = "SEL_IMPOSTOS"

        Case "frm_PesqImpostos_Retido" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqLaudo_Analise_Caracteristicas" : ReDim Vetor_Tabela_Principal(0)
                                                       Vetor_Tabela_Principal(0) = "SEL_LAUDO_ANALISE_CARACTERISTICAS"

        Case "frm_PesqLotes" : ReDim Vetor_Tabela_Principal(0)
                               Vetor_Tabela_Principal(0) = "SEL_LOTES"

        Case "frm_PesqLotes_Estoque" : ReDim Vetor_Tabela_Principal(0)
                                       ' Same view as frm_Consulta_Estoque, not the
                                       ' SEL_MATERIAIS_ESTOQUE_LOTES view of
                                       ' frm_Consulta_Estoque_Lotes.
                                       Vetor_Tabela_Principal(0) = "SEL_CONSULTA_ESTOQUE_KARDEX"

        Case "frm_PesqMateriais" : ReDim Vetor_Tabela_Principal(1)
                                   ' Two SEL_ names give Vetor_View a bound of 1.
                                   ' SEL_MATERIAIS_PESQUISA is listed only here.
                                   Vetor_Tabela_Principal(0) = "SEL_MATERIAIS"
                                   Vetor_Tabela_Principal(1) = "SEL_MATERIAIS_PESQUISA"

        Case "frm_PesqMateriais_Agrotoxicos_Cultura" : ReDim Vetor_Tabela_Principal(0)
                                                       Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_AGROTOXICOS_CULTURAS"

        Case "frm_PesqMateriais_Classificacao" : ReDim Vetor_Tabela_Principal(0)
                                                 Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_CLASSIFICACAO"

        Case "frm_PesqMateriais_Genero" : ReDim Vetor_Tabela_Principal(0)
                                          Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqMateriais_Grupo" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_GRUPO"

        Case "frm_PesqMateriais_Historico_Markup" : ReDim Vetor_Tabela_Principal(0)
                                                    Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqMateriais_Historicos_Alteracoes" : ReDim Vetor_Tabela_Principal(0)
                                                         Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_HISTORICO_ALTERACOES"

        Case "frm_PesqMateriais_Marca" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_MARCA"

        Case "frm_PesqMateriais_Modelo" : ReDim Vetor_Tabela_Principal(0)
                                          Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_MODELO"

        Case "frm_PesqMateriais_Reducao_Base_Calculo_ICMS" : ReDim Vetor_Tabela_Principal(0)
                                                             Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_REDUCOES_BASE_CALCULO_ICMS"

        Case "frm_PesqMateriais_SitTributaria" : ReDim Vetor_Tabela_Principal(0)
                                                 ' frm_PesqMateriais_SitTributaria and its _IPI and
                                                 ' _PIS_COFINS variants list nothing.
                                                 Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqMateriais_SitTributaria_IPI" : ReDim Vetor_Tabela_Principal(0)
                                                     Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqMateriais_SitTributaria_PIS_COFINS" : ReDim Vetor_Tabela_Principal(0)
                                                            Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqMateriais_SubGrupo" : ReDim Vetor_Tabela_Principal(0)
                                            Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_SUBGRUPO"

        Case "frm_PesqMateriais_Tipo" : ReDim Vetor_Tabela_Principal(0)
                                        Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqMateriais_Unidade" : ReDim Vetor_Tabela_Principal(0)
                                           Vetor_Tabela_Principal(0) = "SEL_MATERIAIS_UNIDADE"

        Case "frm_PesqMensagem" : ReDim Vetor_Tabela_Principal(0)
                                  Vetor_Tabela_Principal(0) = "SEL_MENSAGENS"

        Case "frm_PesqNFe" : ReDim Vetor_Tabela_Principal(0)
                             Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqNFE_Inutilizacoes" : ReDim Vetor_Tabela_Principal(0)
                                          Vetor_Tabela_Principal(0) = "SEL_NFE_INUTILIZADAS"

        Case "frm_PesqNotaFiscal_Entrada" : ReDim Vetor_Tabela_Principal(0)
                                           Vetor_Tabela_Principal(0) = "SEL_COMPRAS_NOTAFISCAL_ENTRADA"

        Case "frm_PesqNotaFiscal_Entrada_Itens_Numero_Serie" : ReDim Vetor_Tabela_Principal(0)
                                                              Vetor_Tabela_Principal(0) = "SEL_COMPRAS_NOTAFISCAL_ENTRADA_ITENS_NUMEROS_SERIE"

        Case "frm_PesqNotas_Faturamento" : ReDim Vetor_Tabela_Principal(0)
                                          Vetor_Tabela_Principal(0) = "SEL_NOTAS_FATURAMENTO"

        Case "frm_PesqOrcamentos" : ReDim Vetor_Tabela_Principal(0)
                                    Vetor_Tabela_Principal(0) = "SEL_ORCAMENTOS"

        Case "frm_PesqOrdem_Producao" : ReDim Vetor_Tabela_Principal(0)
                                        Vetor_Tabela_Principal(0) = "SEL_ORDEM_PRODUCAO"

        Case "frm_PesqOrdem_Servico" : ReDim Vetor_Tabela_Principal(0)
                                       Vetor_Tabela_Principal(0) = "SEL_ORDEM_SERVICO"

        Case "frm_PesqOrigem" : ReDim Vetor_Tabela_Principal(0)
                                Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_ORIGENS"

        Case "frm_PesqOutras_Notas" : ReDim Vetor_Tabela_Principal(0)
                                      Vetor_Tabela_Principal(0) = "SEL_NOTAS_EMITIDAS"

        Case "frm_PesqPais" : ReDim Vetor_Tabela_Principal(0)
                              Vetor_Tabela_Principal(0) = "SEL_ENDERECO_PAIS"

        Case "frm_PesqPDV_Configuracoes" : ReDim Vetor_Tabela_Principal(0)
                                           Vetor_Tabela_Principal(0) = "SEL_PDV_CONFIGURACOES"

        Case "frm_PesqPDV_Impressoras" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = "SEL_PDV_IMPRESSORAS"

        Case "frm_PesqPDV_Impressoras_Modelo" : ReDim Vetor_Tabela_Principal(0)
                                                Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqPedidos" : ReDim Vetor_Tabela_Principal(0)
                                 Vetor_Tabela_Principal(0) = "SEL_PEDIDOS"

        Case "frm_PesqPrazo_Entrega" : ReDim Vetor_Tabela_Principal(0)
                                       Vetor_Tabela_Principal(0) = "SEL_PRAZO_ENTREGA"

        Case "frm_PesqPreVenda" : ReDim Vetor_Tabela_Principal(0)
                                  Vetor_Tabela_Principal(0) = "SEL_PDV_PRE_VENDA"

        Case "frm_PesqRegiao" : ReDim Vetor_Tabela_Principal(0)
                                Vetor_Tabela_Principal(0) = "SEL_REGIAO"

        Case "frm_PesqRequisicao" : ReDim Vetor_Tabela_Principal(0)
                                    Vetor_Tabela_Principal(0) = "SEL_REQUISICAO"

        Case "frm_PesqServicos" : ReDim Vetor_Tabela_Principal(0)
                                  Vetor_Tabela_Principal(0) = "SEL_MATERIAIS"

        Case "frm_PesqServicos_Lista_Servicos" : ReDim Vetor_Tabela_Principal(0)
                                                 Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqSintegra" : ReDim Vetor_Tabela_Principal(0)
                                  Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqStatus" : ReDim Vetor_Tabela_Principal(0)
                                Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqStatus_Global" : ReDim Vetor_Tabela_Principal(0)
                                       Vetor_Tabela_Principal(0) = ""

        Case "frm_PesqTabela_Contabil" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = "SEL_CONTABIL_TABELA_CONTABIL"

        Case "frm_PesqTabela_Preco" : ReDim Vetor_Tabela_Principal(0)
                                      Vetor_Tabela_Principal(0) = "SEL_TABELA_PRECOS"

        Case "frm_PesqTabela_Precos_Itens" : ReDim Vetor_Tabela_Principal(0)
                                             Vetor_Tabela_Principal(0) = "SEL_TABELA_PRECOS_ITENS"

        Case "frm_PesqTipo_Documentos" : ReDim Vetor_Tabela_Principal(0)
                                         Vetor_Tabela_Principal(0) = "SEL_TIPO_DOCUMENTOS"

        Case "frm_PesqTransportador_Veiculos" : ReDim Vetor_Tabela_Principal(0)
                                                Vetor_Tabela_Principal(0) = "SEL_ENTIDADES_VEICULOS"

        Case "frm_PesqUsuarios" : ReDim Vetor_Tabela_Principal(0)
                                  Vetor_Tabela_Principal(0) = "SEL_USUARIOS"

        Case "frm_Rel_Cadastros" : ReDim Vetor_Tabela_Principal(0)
                                   ' Same view as frm_PesqEntidades.
                                   Vetor_Tabela_Principal(0) = "SEL_ENTIDADES"

        Case "frm_Rel_Compras" : ReDim Vetor_Tabela_Principal(3)
                                 ' The SRE_TMP_ names start with SRE_, so all four entries go to
                                 ' Vetor_View, for a bound of 3. With no TBL_ or TMP_ entry,
                                 ' Vetor_Tabela stays its empty seed.
                                 Vetor_Tabela_Principal(0) = "SRE_REL_COMPRAS"
                                 Vetor_Tabela_Principal(1) = "SRE_TMP_COMPRAS"
                                 Vetor_Tabela_Principal(2) = "SRE_REL_OUTRAS_ENTRADAS"
                                 Vetor_Tabela_Principal(3) = "SRE_TMP_OUTRAS_ENTRADAS"

        Case "frm_Rel_Contabil" : ReDim Vetor_Tabela_Principal(9)
                                  ' Nine SRE_ names give Vetor_View a bound of 8, and TMP_CUSTOS
                                  ' alone gives Vetor_Tabela a bound of 0.
                                  Vetor_Tabela_Principal(0) = "SRE_TMP_BALANCETE"
                                  Vetor_Tabela_Principal(1) = "SRE_CUSTOS_COMPRAS_NOTAFISCAL_ENTRADA"
                                  Vetor_Tabela_Principal(2) = "SRE_CUSTOS_NOTAS_FATURAMENTO"
                                  Vetor_Tabela_Principal(3) = "SRE_CUSTOS_COMPRAS_TITULOS_APAGAR"
                                  Vetor_Tabela_Principal(4) = "SRE_CUSTOS_TITULOS_ARECEBER"
                                  Vetor_Tabela_Principal(5) = "SRE_CUSTOS_LANCAMENTOS_DIARIOS_SAIDA"
                                  Vetor_Tabela_Principal(6) = "SRE_CUSTOS_LANCAMENTOS_DIARIOS_ENTRADA"
                                  Vetor_Tabela_Principal(7) = "SRE_CUSTOS_TRANSFERENCIAS"
                                  Vetor_Tabela_Principal(8) = "SRE_BALANCETE"
                                  Vetor_Tabela_Principal(9) = "TMP_CUSTOS"

        Case "frm_Rel_Faturamento" : ReDim Vetor_Tabela_Principal(11)
                                     ' Eleven SRE_ names give Vetor_View a bound of 10.
                                     ' TMP_HISTORICO_FATURAMENTO alone fills Vetor_Tabela(0).
                                     Vetor_Tabela_Principal(0) = "SRE_TMP_FATURAMENTO"
                                     Vetor_Tabela_Principal(1) = "SRE_TMP_FATURAMENTO_COMISSOES"
                                     Vetor_Tabela_Principal(2) = "SRE_TMP_ORDEM_SERVICO"
                                     Vetor_Tabela_Principal(3) = "SRE_TMP_PEDIDOS"
                                     Vetor_Tabela_Principal(4) = "SRE_REL_FATURAMENTO"
                                     Vetor_Tabela_Principal(5) = "SRE_REL_FATURAMENTO_PDV"
                                     Vetor_Tabela_Principal(6) = "SRE_REL_FATURAMENTO_SERVICOS"
                                     Vetor_Tabela_Principal(7) = "SRE_REL_ORCAMENTOS"
                                     Vetor_Tabela_Principal(8) = "SRE_REL_ORDEM_SERVICO_ITENS"
                                     Vetor_Tabela_Principal(9) = "SRE_REL_ORDEM_SERVICO_SERVICOS"
                                     Vetor_Tabela_Principal(10) = "SRE_REL_PEDIDOS"
                                     Vetor_Tabela_Principal(11) = "TMP_HISTORICO_FATURAMENTO"

        ' Twenty-nine entries, bound 28. Some names repeat: indexes 0 and 2, 3 and 27, 17 and 20.
        ' Entries are not de-duplicated, so each repeat is queried and refreshed again, and it
        ' appears twice in the final Vetor_View or Vetor_Tabela.
        Case "frm_Rel_Financeiro" : ReDim Vetor_Tabela_Principal(28)
                                    ' In the final pass the TMP_ entries at indexes 3, 27 and 28
                                    ' give Vetor_Tabela a bound of 2. The twenty-six SRE_ entries
                                    ' give Vetor_View a bound of 25.
                                    Vetor_Tabela_Principal(0) = "SRE_TMP_FINANCEIRO_CONTAS_ARECEBER"
                                    Vetor_Tabela_Principal(1) = "SRE_TMP_FINANCEIRO_TITULOS_ARECEBER_POSICAO"
                                    Vetor_Tabela_Principal(2) = "SRE_TMP_FINANCEIRO_CONTAS_ARECEBER"
                                    Vetor_Tabela_Principal(3) = "TMP_FINANCEIRO_FLUXO_CAIXA_PREVISTO"
                                    Vetor_Tabela_Principal(4) = "SRE_TMP_FINANCEIRO_EXTRATO_CONTA_CORRENTE"
                                    Vetor_Tabela_Principal(5) = "SRE_TMP_FINANCEIRO_CONTAS_APAGAR"
                                    Vetor_Tabela_Principal(6) = "SRE_TMP_FINANCEIRO_CONTAS_APAGAR_POSICAO"
                                    Vetor_Tabela_Principal(7) = "SRE_TMP_FINANCEIRO_PAGAMENTOS"
                                    Vetor_Tabela_Principal(8) = "SRE_TMP_FINANCEIRO_RECEBIMENTOS"
                                    Vetor_Tabela_Principal(9) = "SRE_TMP_FINANCEIRO_CHEQUES_EMITIDOS"
                                    Vetor_Tabela_Principal(10) = "SRE_TMP_FINANCEIRO_CHEQUES_RECEBIDOS"
                                    Vetor_Tabela_Principal(11) = "SRE_FINANCEIRO_CHEQUES_EMITIDOS"
                                    Vetor_Tabela_Principal(12) = "SRE_FINANCEIRO_CHEQUES_RECEBIDOS"
                                    Vetor_Tabela_Principal(13) = "SRE_FINANCEIRO_TITULOS_APAGAR"
                                    Vetor_Tabela_Principal(14) = "SRE_FINANCEIRO_TITULOS_APAGAR_POSICAO"
                                    Vetor_Tabela_Principal(15) = "SRE_FINANCEIRO_TITULOS_ARECEBER"
                                    Vetor_Tabela_Principal(16) = "SRE_FINANCEIRO_TITULOS_ARECEBER_POSICAO"
                                    Vetor_Tabela_Principal(17) = "SRE_FINANCEIRO_RECEBIMENTOS_TITULOS_ARECEBER"
                                    Vetor_Tabela_Principal(18) = "SRE_FINANCEIRO_RECEBIMENTOS_TRANSFERENCIAS"
                                    Vetor_Tabela_Principal(19) = "SRE_FINANCEIRO_RECEBIMENTOS_LANCAMENTOS_DIARIOS"
                                    Vetor_Tabela_Principal(20) = "SRE_FINANCEIRO_RECEBIMENTOS_TITULOS_ARECEBER"
                                    Vetor_Tabela_Principal(21) = "SRE_FINANCEIRO_PAGAMENTOS_TITULOS_APAGAR"
                                    Vetor_Tabela_Principal(22) = "SRE_FINANCEIRO_PAGAMENTOS_TRANSFERENCIAS"
                                    Vetor_Tabela_Principal(23) = "SRE_FINANCEIRO_PAGAMENTOS_LANCAMENTOS_DIARIOS"
                                    Vetor_Tabela_Principal(24) = "SRE_FINANCEIRO_PAGAMENTOS_PROJECOES"
                                    Vetor_Tabela_Principal(25) = "SRE_FINANCEIRO_RECEBIMENTOS_PROJECOES"
                                    Vetor_Tabela_Principal(26) = "SRE_FINANCEIRO_PREVISAO_PEDIDOS"
                                    Vetor_Tabela_Principal(27) = "TMP_FINANCEIRO_FLUXO_CAIXA_PREVISTO"
                                    Vetor_Tabela_Principal(28) = "TMP_FINANCEIRO_PROJECOES"

        Case "frm_Rel_Fiscal" : ReDim Vetor_Tabela_Principal(6)
                                ' Seven SRE_ names, bound 6. Five of them are also listed under
                                ' frm_Rel_Compras or frm_Rel_Faturamento, so those views are
                                ' refreshed from either screen.
                                Vetor_Tabela_Principal(0) = "SRE_TMP_REL_FISCAL"
                                Vetor_Tabela_Principal(1) = "SRE_REL_FATURAMENTO"
                                Vetor_Tabela_Principal(2) = "SRE_REL_FATURAMENTO_SERVICOS"
                                Vetor_Tabela_Principal(3) = "SRE_REL_OUTRAS_SAIDAS"
                                Vetor_Tabela_Principal(4) = "SRE_REL_FATURAMENTO_PDV"
                                Vetor_Tabela_Principal(5) = "SRE_REL_OUTRAS_ENTRADAS"
                                Vetor_Tabela_Principal(6) = "SRE_REL_COMPRAS"

        Case "frm_Rel_Materiais" : ReDim Vetor_Tabela_Principal(15)
                                   ' Twelve SRE_ names plus SEL_MATERIAIS_ESTOQUE at index 3 give
                                   ' Vetor_View a bound of 12. The three TMP_ names give
                                   ' Vetor_Tabela a bound of 2.
                                   Vetor_Tabela_Principal(0) = "SRE_TMP_MATERIAIS_ESTOQUE"
                                   Vetor_Tabela_Principal(1) = "SRE_TMP_MATERIAIS_FICHA_TECNICA"
                                   Vetor_Tabela_Principal(2) = "SRE_CONTROLE_ENTREGAS"
                                   Vetor_Tabela_Principal(3) = "SEL_MATERIAIS_ESTOQUE"
                                   Vetor_Tabela_Principal(4) = "SRE_KARDEX_COMPRAS_NOTAFISCAL_ENTRADA"
                                   Vetor_Tabela_Principal(5) = "SRE_KARDEX_NOTAS_EMITIDAS_ENTRADAS"
                                   Vetor_Tabela_Principal(6) = "SRE_KARDEX_ORDEM_PRODUCAO_PRODUTO_PRODUZIDO"
                                   Vetor_Tabela_Principal(7) = "SRE_KARDEX_NOTAS_FATURAMENTO"
                                   Vetor_Tabela_Principal(8) = "SRE_KARDEX_NOTAS_EMITIDAS_SAIDAS"
                                   Vetor_Tabela_Principal(9) = "SRE_KARDEX_ORDEM_PRODUCAO_CONSUMO"
                                   Vetor_Tabela_Principal(10) = "SRE_KARDEX_REQUISICAO"
                                   Vetor_Tabela_Principal(11) = "SRE_KARDEX_PDV"
                                   Vetor_Tabela_Principal(12) = "SRE_MATERIAIS_FICHA_TECNICA"
                                   Vetor_Tabela_Principal(13) = "TMP_INVENTARIO"
                                   Vetor_Tabela_Principal(14) = "TMP_KARDEX"
                                   Vetor_Tabela_Principal(15) = "TMP_CONTROLE_ENTREGAS"

        Case "frm_Empresa_Selecao" : ReDim Vetor_Tabela_Principal(2)
                                     ' Three SEL_ names give Vetor_View a bound of 2. Each of them
                                     ' is also listed under its own register and search screens.
                                     Vetor_Tabela_Principal(0) = "SEL_EMPRESAS"
                                     Vetor_Tabela_Principal(1) = "SEL_EMPRESAS_FILIAIS"
                                     Vetor_Tabela_Principal(2) = "SEL_NFE_CONFIGURACOES"

        ' The two TBL_ entries are sorted into Vetor_Tabela in the final pass, and SEL_USUARIOS
        ' into Vetor_View.
        Case "frm_Login" : ReDim Vetor_Tabela_Principal(2)
                           Vetor_Tabela_Principal(0) = "SEL_USUARIOS"
                           Vetor_Tabela_Principal(1) = "TBL_CONFIGURACOES_SERVER_APP"
                           Vetor_Tabela_Principal(2) = "TBL_CONFIGURACOES_PERSONALIZACAO"

        Case "frm_Principal" : ReDim Vetor_Tabela_Principal(0)
                               ' Only SEL_USUARIOS is checked for the main screen. With a
                               ' one-element list the first loop runs once.
                               Vetor_Tabela_Principal(0) = "SEL_USUARIOS"

      End Select

      '>>> DEFINIÇÃO DE TAMANHOS DE ÁREAS INTERNAS DO FORMULÁRIO
      Me.Width = 397
      ' Sizing the form and showing the status strip come before Conectar_Remoto. Every st_Status
      ' text written from there on, the connection message included, therefore appears on a
      ' visible strip.
      Me.Height = 239
      '>>> FAZ A BARRA DE STATUS FICAR VISÍVEL
      StatusStrip.Visible = True

      '>>> ESTABELECE A CONEXÃO COM O BANCO DE DADOS, QUANDO EXECUTADO DE FORMA REMOTA
      Call Conectar_Remoto()

      ' One recordset is reused for every entry of the main list. It is closed at the end of each
      ' pass and released only after the loop.
      Dim Dependencia_Tabela As ADODB.Recordset = New ADODB.Recordset
      ' Every query below runs on CnBanco_Limpa. When Conectar_Remoto throws, control goes
      ' straight to the Catch, and neither Atualiza_Scripts call runs.
      Dim Comando_SQL As String = ""
      ' Indice counts table names (TBL_, TMP_) and Indice_1 counts view names (SEL_, SRE_). Both
      ' are reset before each counting pass and each fill pass.
      Dim Indice As Long = 0
      Dim Indice_1 As Long = 0

      '>>> PREENCHE OS VETORES PRINCIPAIS
      Vetor_Tabela = New String() {}
      ' Both arrays start empty and are replaced only when an entry's query returns rows. An entry
      ' without references leaves them as the previous entry set them, and Atualiza_Scripts is not
      ' called for it.
      Vetor_View = New String() {}

      ' For each listed object, reads its references and refreshes them before moving on. Only one
      ' level is read; the references of a referenced view are not followed here.
      For Contador As Integer = 0 To Vetor_Tabela_Principal.Length - 1
        '>>> PREENCHE OS VETORES DE TABELAS PRINCIPAIS
        st_Status.Text = "Aguarde... Carregando Dependências da Tabela."
        ' Lets the status text repaint while the queries run on the UI thread. It also processes
        ' any other pending messages for the application, such as clicks, before the loop
        ' continues.
        System.Windows.Forms.Application.DoEvents()

        ' Each leading dot in this block addresses Dependencia_Tabela, the single recordset shared
        ' by all passes of the loop.
        With Dependencia_Tabela
          ' ADO accepts ActiveConnection and CursorLocation only on a closed recordset. This holds
          ' on every pass because the recordset is closed at the bottom of the loop. The
          ' client-side location is what gives RecordCount a real row count and lets MoveFirst
          ' rewind for the second pass.
          .ActiveConnection = CnBanco_Limpa
          .CursorLocation = ADODB.CursorLocationEnum.adUseClient
          If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()

          ' The object name goes inside N'...' exactly as written, so every name in the Case lists
          ' must be free of apostrophes. OBJECT_ID gets the name without a schema and resolves it
          ' by the connection's default schema rules. When it resolves to NULL no row matches and
          ' this entry is skipped. Each returned row is one object that the listed view or table
          ' references directly.
          Comando_SQL = "SELECT OBJECT_NAME(REFERENCING_ID) AS TBL_PRINCIPAL, REFERENCED_SERVER_NAME AS SERVER_NAME, REFERENCED_DATABASE_NAME AS DATABASE_NAME, REFERENCED_SCHEMA_NAME AS SCHEMA_NAME, " &
                        "REFERENCED_ENTITY_NAME AS TBL_REFERENCIADA " &
                        "FROM SYS.SQL_EXPRESSION_DEPENDENCIES " &
                        "WHERE REFERENCING_ID = OBJECT_ID(N'" & Vetor_Tabela_Principal(Contador) & "')"
          ' With a client-side cursor, ADO opens a static cursor whatever CursorType is requested
          ' here. That static copy of the rows is what lets the fill pass read them again from the
          ' start.
          .Open(Comando_SQL, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
          ' The query text is cleared once the recordset is open, and the next pass builds it
          ' again in full.
          Comando_SQL = String.Empty

          ' Only an entry with at least one reference rebuilds the arrays and calls
          ' Atualiza_Scripts. Each entry's references are therefore refreshed in their own call,
          ' one entry at a time, before the final call that refreshes the listed objects
          ' themselves.
          If .RecordCount > 0 Then
            '>>> REDIMENSIONA O VETOR DE TABELAS PRINCIPAL PARA PEGAR AS VIEWS ENCONTRADAS NA PROCEDURE SELECIONADA
            ReDim Vetor_Tabela(0)
            ReDim Vetor_View(0)
            ' Seeded with an empty entry so that a category with no match still holds exactly one
            ' element, instead of the names left over from the previous entry of the main list.
            Vetor_Tabela(0) = ""
            Vetor_View(0) = ""
            Indice = 0
            Indice_1 = 0

            ' The first pass only counts names by prefix. Rows whose name starts with none of
            ' TBL_, TMP_, SEL_ or SRE_ are ignored in both passes.
            .MoveFirst()
            ' The RecordCount check above means MoveFirst lands on a row, so both passes start on
            ' data rather than at EOF. Each row is classified by the first four characters Mid
            ' takes from position 1.
            Do While Not .EOF
              '>>> VERIFICA SE O OBJETO REFERENCIADO, É UMA TABELA
              If Mid(CStr(.Fields("TBL_REFERENCIADA").Value), 1, 4) = "TBL_" Or
                 Mid(CStr(.Fields("TBL_REFERENCIADA").Value), 1, 4) = "TMP_" Then

                ' ReDim without Preserve clears the array on every call, so this line only sizes
                ' it; the names are written in the second pass. After the last match the bound is
                ' the count minus one. For example, rows TBL_A, SEL_B and TBL_C give Vetor_Tabela
                ' a bound of 1 (two slots) and Vetor_View a bound of 0 (one slot).
                ReDim Vetor_Tabela(Indice)
                Indice = Indice + 1

                '>>> AQUI VERIFICA SE O OBJETO REFERENCIADO, É UMA VIEW
              ElseIf Mid(CStr(.Fields("TBL_REFERENCIADA").Value), 1, 4) = "SEL_" Or
                 Mid(CStr(.Fields("TBL_REFERENCIADA").Value), 1, 4) = "SRE_" Then

                ' Same sizing for views. The last ReDim leaves the bound one less than the number
                ' of SEL_ and SRE_ rows.
                ReDim Vetor_View(Indice_1)
                Indice_1 = Indice_1 + 1

              End If

              ' MoveNext runs for every row, including those with an ignored prefix, so the loop
              ' always reaches EOF.
              .MoveNext()
            Loop

            ' The counters restart at 0 so the fill pass writes into exactly the slots sized
            ' above.
            Indice = 0
            Indice_1 = 0
            ' Rewinds for the fill pass. This needs a scrollable cursor, which the client-side
            ' static cursor provides.
            .MoveFirst()
            ' The prefix tests in this pass must stay identical to those in the counting pass
            ' above. A name accepted here but not counted there would write past the sized bound,
            ' and the procedure would end in the Catch.
            Do While Not .EOF
              '>>> ATRIBUI AS TABELAS ENCONTRADAS
              If Mid(CStr(.Fields("TBL_REFERENCIADA").Value), 1, 4) = "TBL_" Or
                 Mid(CStr(.Fields("TBL_REFERENCIADA").Value), 1, 4) = "TMP_" Then

                ' Names are stored in the order the rows come back. With the example above, TBL_A
                ' lands in Vetor_Tabela(0) and TBL_C in Vetor_Tabela(1).
                Vetor_Tabela(Indice) = .Fields("TBL_REFERENCIADA").Value
                Indice = Indice + 1

                '>>> AQUI, ATRIBUI AS VIEWS ENCONTRADAS
              ElseIf Mid(CStr(.Fields("TBL_REFERENCIADA").Value), 1, 4) = "SEL_" Or
                     Mid(CStr(.Fields("TBL_REFERENCIADA").Value), 1, 4) = "SRE_" Then

                ' Views are stored in row order as well, independently of where the table names
                ' fall.
                Vetor_View(Indice_1) = .Fields("TBL_REFERENCIADA").Value
                ' Indice_1 ends this pass equal to the number of SEL_ and SRE_ rows, one more than
                ' the bound set in the counting pass.
                Indice_1 = Indice_1 + 1

              End If

              ' After the last row EOF is true. The recordset stays open through the
              ' Atualiza_Scripts call and is closed only below it.
              .MoveNext()
            Loop

            '>>> ATUALIZA OS SCRIPTS DE TABELAS E VIEWS ENCONTRADOS
            Call Atualiza_Scripts()

          End If
          ' Closing here is what lets the next pass set ActiveConnection and CursorLocation again.
          If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
        End With


      Next

      ' The recordset was already closed in the last pass; this only drops the reference.
      Dependencia_Tabela = Nothing

      '>>> AJUSTA OS VETORES, PARA SEREM USADOS PELA PRÓXIMA ROTINA
      ReDim Vetor_Tabela(0)
      ReDim Vetor_View(0)
      ' Same empty seeding as in the loop. If the main list has no table entries, Vetor_Tabela
      ' stays one empty element, and likewise Vetor_View when it has no views.
      Vetor_Tabela(0) = ""
      Vetor_View(0) = ""
      ' The counters restart for the counting pass over the selected list.
      Indice = 0
      Indice_1 = 0


      ' This status text differs from the loop's, so the user can tell that the final stage, which
      ' refreshes the listed objects themselves, has begun.
      st_Status.Text = "Aguarde... Carregando Tabelas do Módulo."
      ' Lets the new text repaint before the two passes over the list run.
      System.Windows.Forms.Application.DoEvents()
      ' Same two-pass sizing, now over the selected list itself. For example, frm_Login
      ' (SEL_USUARIOS, TBL_CONFIGURACOES_SERVER_APP, TBL_CONFIGURACOES_PERSONALIZACAO) gives
      ' Vetor_Tabela a bound of 1 and Vetor_View a bound of 0.
      For Contador As Integer = 0 To Vetor_Tabela_Principal.Length - 1
        '>>> AQUI COMPÕE OS VETORES DE TABELAS PARA SEREM UTILIZADOS NO PROCEDIMENTO DE ATUALIZAÇÃO
        If Mid(Vetor_Tabela_Principal(Contador), 1, 4) = "TBL_" Or
           Mid(Vetor_Tabela_Principal(Contador), 1, 4) = "TMP_" Then
          ' Sizing only. Each ReDim clears the array, and the names are copied in the next loop.
          ReDim Vetor_Tabela(Indice)
          Indice = Indice + 1
        ElseIf Mid(Vetor_Tabela_Principal(Contador), 1, 4) = "SEL_" Or
               Mid(Vetor_Tabela_Principal(Contador), 1, 4) = "SRE_" Then
          ReDim Vetor_View(Indice_1)
          Indice_1 = Indice_1 + 1
        End If

      Next


      ' Reset so the fill loop writes from index 0 of each array.
      Indice = 0
      Indice_1 = 0
      ' The prefix tests must match the counting loop above, or an index will run past the sized
      ' bound.
      For Contador As Integer = 0 To Vetor_Tabela_Principal.Length - 1
        If Mid(Vetor_Tabela_Principal(Contador), 1, 4) = "TBL_" Or
           Mid(Vetor_Tabela_Principal(Contador), 1, 4) = "TMP_" Then
          ' Names keep the order of the Case list, including any repeats.
          Vetor_Tabela(Indice) = Vetor_Tabela_Principal(Contador)
          Indice = Indice + 1
        ElseIf Mid(Vetor_Tabela_Principal(Contador), 1, 4) = "SEL_" Or
               Mid(Vetor_Tabela_Principal(Contador), 1, 4) = "SRE_" Then
          ' For frm_Login this writes SEL_USUARIOS to Vetor_View(0). TBL_CONFIGURACOES_SERVER_APP
          ' and TBL_CONFIGURACOES_PERSONALIZACAO went to Vetor_Tabela(0) and Vetor_Tabela(1).
          Vetor_View(Indice_1) = Vetor_Tabela_Principal(Contador)
          Indice_1 = Indice_1 + 1
        End If

      Next


      '>>> ATUALIZA OS SCRIPTS DE TABELAS E VIEWS ENCONTRADOS
      Call Atualiza_Scripts()

      ' Shown whenever no exception occurred. That includes a screen name that matched no Case, or
      ' one whose entries were all empty, so the message does not mean anything was found to
      ' refresh.
      MsgBox("COMANDO EXECUTADO COM SUCESSO!" & vbCrLf & vbCrLf & "Se o Procedimento não Solucionou o Problema, entre em Contato com o [Administrador do Sistema].", MsgBoxStyle.Information, My.Application.Info.Title)

      ' Reached only on success; after an error the form stays open.
      Me.Close()

    Catch ex As Exception
      ' Any failure in this method, including one inside either Atualiza_Scripts call, is reported
      ' here with the name of this method. Scripts already refreshed by earlier Atualiza_Scripts
      ' calls stay refreshed; nothing here undoes them.
      Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

    End Try

  End Sub

End Class
