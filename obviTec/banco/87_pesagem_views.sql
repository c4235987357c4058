-- Weighing part: the ticket view the pending list, the ticket search and the reports read. One FROM table
-- (descriptions come from scalar subqueries) so the base columns stay updatable. NR_SALDO_PESO is the entry weight
-- less the exit weight; DS_PLACA is the plate under the name the pending list reads; CD_ESTOQUE (1 entry, 2 exit)
-- and NR_TIPO_OPERACAO come from the ticket's operation.
SET ROLE obvitec;

CREATE VIEW dbo.sel_cereais_movimento_entrada_saida AS
SELECT t.*,
       t.nr_placa                                                                                      AS ds_placa,
       t.nr_peso_entrada - t.nr_peso_saida                                                             AS nr_saldo_peso,
       (SELECT s.ds_status FROM dbo.tbl_status s WHERE s.cd_status = t.cd_status)                      AS ds_status,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = t.cd_usuario)               AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = t.cd_usuarioat)             AS ds_loginat,
       (SELECT f.ds_filial FROM dbo.tbl_empresas_filiais f WHERE f.cd_filial = t.cd_filial AND f.cd_empresa = t.cd_empresa) AS ds_filial,
       (SELECT o.ds_operacao FROM dbo.tbl_cereais_operacoes o WHERE o.cd_operacao = t.cd_operacao)    AS ds_operacao,
       (SELECT o.cd_estoque FROM dbo.tbl_cereais_operacoes o WHERE o.cd_operacao = t.cd_operacao)     AS cd_estoque,
       (SELECT o.cd_geracao_nf FROM dbo.tbl_cereais_operacoes o WHERE o.cd_operacao = t.cd_operacao)  AS cd_geracao_nf,
       (SELECT o.nr_tipo_operacao FROM dbo.tbl_cereais_operacoes o WHERE o.cd_operacao = t.cd_operacao) AS nr_tipo_operacao,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = t.cd_entidade)            AS ds_entidade,
       (SELECT e.nr_ie_produtor_rural FROM dbo.tbl_entidades e WHERE e.cd_entidade = t.cd_entidade)   AS nr_ie_entidade,
       (SELECT e.nr_cpfcnpj FROM dbo.tbl_entidades e WHERE e.cd_entidade = t.cd_entidade)             AS nr_cpfcnpj_entidade,
       (SELECT m.ds_material FROM dbo.tbl_materiais m WHERE m.cd_material = t.cd_produto)             AS ds_produto,
       (SELECT m.cd_subgrupo FROM dbo.tbl_materiais m WHERE m.cd_material = t.cd_produto)             AS cd_subgrupo,
       (SELECT s.ds_safra FROM dbo.tbl_cereais_safras s WHERE s.cd_safra = t.cd_safra)                AS ds_safra,
       (SELECT a.ds_area FROM dbo.tbl_cereais_areas a WHERE a.cd_area = t.cd_area)                    AS ds_area,
       (SELECT l.ds_lavoura FROM dbo.tbl_cereais_lavouras l WHERE l.cd_lavoura = t.cd_lavoura)        AS ds_lavoura,
       (SELECT v.ds_variedade FROM dbo.tbl_cereais_variedades v WHERE v.cd_variedade = t.cd_variedade) AS ds_variedade,
       (SELECT c.ds_classe FROM dbo.tbl_cereais_classes c WHERE c.cd_classe = t.cd_classe)            AS ds_classe,
       (SELECT s.ds_silo FROM dbo.tbl_cereais_silos s WHERE s.cd_silo = t.cd_silo)                    AS ds_silo,
       (SELECT l.ds_lote FROM dbo.tbl_lotes l WHERE l.cd_lote = t.cd_lote)                            AS ds_lote,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = t.cd_transportador)       AS ds_transportador,
       (SELECT v.ds_veiculo FROM dbo.tbl_entidades_veiculos v WHERE v.cd_veiculo = t.cd_veiculo)      AS ds_veiculo,
       (SELECT f.ds_frete FROM dbo.tbl_fretes f WHERE f.cd_frete = t.cd_frete)                        AS ds_frete,
       (SELECT k.ds_carteira FROM dbo.tbl_financeiro_carteira k WHERE k.cd_carteira = t.cd_carteira)  AS ds_carteira,
       (SELECT p.ds_forma_pagamento FROM dbo.tbl_financeiro_formas_pagamento p
         WHERE p.cd_forma_pagamento = t.cd_forma_pagamento)                                            AS ds_forma_pagamento
FROM dbo.tbl_cereais_movimento_entrada_saida t;
