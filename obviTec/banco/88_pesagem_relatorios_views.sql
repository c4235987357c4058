-- The grain reports' sources, over the weighing tickets (SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA): what frm_Rel_Agricola
-- copies into TMP_CEREAIS_EXTRATO_PRODUTOR (weighing diary, producer statement, balances, product movement) and
-- TMP_CEREAIS_CONTRATOS (contract movement), filtered by period, branch, company, product, entity, operation, status,
-- class, harvest (CD_SAFRA), area, carrier, variety, field, silo, vehicle, contract. DT_ENTRADA is the day the ticket
-- was weighed in (the screens filter it BETWEEN two days, both included); CD_TIPO is the operation's type.
SET ROLE obvitec;

CREATE VIEW dbo.sre_cereais_extrato_produtor AS
SELECT s.cd_lancamento, s.cd_empresa, s.cd_filial, s.ds_filial, s.cd_status, s.ds_status, s.cd_operacao,
       s.ds_operacao, s.cd_estoque, s.cd_geracao_nf, s.cd_entidade, s.ds_entidade, s.nr_ie_entidade,
       s.nr_cpfcnpj_entidade, s.cd_unidade_produtiva, s.cd_produto, s.ds_produto, s.cd_subgrupo, s.cd_safra,
       s.ds_safra, s.cd_area, s.ds_area, s.cd_lavoura, s.ds_lavoura, s.cd_variedade, s.ds_variedade, s.cd_classe,
       s.ds_classe, s.cd_silo, s.ds_silo, s.cd_contrato, s.cd_transportador, s.ds_transportador, s.ds_motorista,
       s.cd_veiculo, s.ds_veiculo, s.nr_placa, s.dt_cadastro, s.dt_emissao, s.dt_saida, s.nr_peso_entrada,
       s.nr_peso_saida, s.nr_peso_total, s.nr_peso_liquido, s.nr_grau_umidade, s.nr_pr_desc_umidade,
       s.nr_vl_desc_umidade, s.nr_grau_impureza, s.nr_pr_desc_impureza, s.nr_vl_desc_impureza, s.nr_secagem,
       s.vl_secagem, s.nr_ardidos, s.vl_ardidos, s.nr_rendimento_inteiro, s.nr_rendimento_quebrado, s.ds_rendimento,
       s.nr_descascado, s.vl_descascado, s.nr_quebra_tecnica, s.vl_quebra_tecnica, s.nr_vermelho, s.vl_vermelho,
       s.nr_ph_inicial, s.nr_ph_final, s.nr_correcao, s.nr_indice, s.vl_descontos, s.nr_nfp, s.nr_peso_nfp, s.nr_nfe,
       s.vl_unitario, s.vl_total_nf, s.nr_servico, s.vl_servico, s.vl_funrural, s.vl_royaltie,

       CAST(date_trunc('day', s.dt_entrada) AS timestamp) AS dt_entrada,
       s.nr_tipo_operacao AS cd_tipo
FROM dbo.sel_cereais_movimento_entrada_saida s;

-- The contract movement: the tickets weighed under a contract.
CREATE VIEW dbo.sre_cereais_contratos AS
SELECT x.*
FROM dbo.sre_cereais_extrato_produtor x
WHERE x.cd_contrato IS NOT NULL;

-- What the contract movement report reads (its formula {SRE_TMP_CEREAIS_CONTRATOS.CD_USUARIO}): the user's copied rows.
CREATE VIEW dbo.sre_tmp_cereais_contratos AS
SELECT t.*
FROM dbo.tmp_cereais_contratos t;
