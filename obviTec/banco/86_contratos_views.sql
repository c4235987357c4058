-- SEL_ views of contracts and clients: one FROM table each, descriptions from scalar subqueries, so the base
-- columns stay updatable (the screens' recordsets write back through them).

-- clients (frm_Clientes' Localizar; report rel_Clientes)
CREATE VIEW dbo.sel_clientes AS
SELECT e.*,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = e.cd_usuario)                        AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = e.cd_usuarioat)                      AS ds_loginat,
       (SELECT c.ds_cidade FROM dbo.tbl_endereco_cidades c WHERE c.cd_cidade = e.cd_cidade)                    AS ds_cidade,
       (SELECT c.ds_uf FROM dbo.tbl_endereco_cidades c WHERE c.cd_cidade = e.cd_cidade)                        AS ds_uf,
       (SELECT r.ds_regiao FROM dbo.tbl_regiao r WHERE r.cd_regiao = e.cd_regiao)                              AS ds_regiao,
       (SELECT o.ds_origem FROM dbo.tbl_entidades_origens o WHERE o.cd_origem = e.cd_origem)                   AS ds_origem,
       (SELECT a.ds_atividade_federal FROM dbo.tbl_atividade_federal a
         WHERE a.cd_atividade_federal = e.cd_atividade_federal)                                                 AS ds_atividade_federal,
       (SELECT c.ds_cidade || '/' || c.ds_uf FROM dbo.tbl_endereco_cidades c WHERE c.cd_cidade = e.cd_cidade_cobranca) AS ds_cidade_cobranca,
       (SELECT t.ds_tipo FROM dbo.tbl_entidades_tipo t WHERE t.cd_tipo = e.cd_tipo)                            AS ds_tipo,
       (SELECT k.ds_classificacao FROM dbo.tbl_entidades_classificacao k WHERE k.cd_classificacao = e.cd_classificacao) AS ds_classificacao
FROM dbo.tbl_entidades e;

CREATE VIEW dbo.sel_atividade_federal AS
SELECT a.* FROM dbo.tbl_atividade_federal a;

CREATE VIEW dbo.sel_endereco_estados AS
SELECT s.* FROM dbo.tbl_endereco_estados s;

-- materials (frm_PesqMateriais, frm_Contratos' product check)
CREATE VIEW dbo.sel_materiais AS
SELECT m.*,
       (SELECT g.ds_grupo FROM dbo.tbl_materiais_grupo g WHERE g.cd_grupo = m.cd_grupo)             AS ds_grupo,
       (SELECT s.ds_subgrupo FROM dbo.tbl_materiais_subgrupo s WHERE s.cd_subgrupo = m.cd_subgrupo) AS ds_subgrupo,
       (SELECT k.ds_marca FROM dbo.tbl_materiais_marca k WHERE k.cd_marca = m.cd_marca)             AS ds_marca
FROM dbo.tbl_materiais m;

-- producer registrations / productive units
CREATE VIEW dbo.sel_clientes_inscricoes_produtor AS
SELECT i.*,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = i.cd_entidade) AS ds_entidade,
       (SELECT c.ds_cidade FROM dbo.tbl_endereco_cidades c WHERE c.cd_cidade = i.cd_cidade) AS ds_cidade
FROM dbo.tbl_clientes_inscricoes_produtor i;

-- grain contracts (frm_Contratos through ContratoRcvServico; report filter {SEL_CEREAIS_CONTRATOS.CD_CONTRATO})
CREATE VIEW dbo.sel_cereais_contratos AS
SELECT c.*,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = c.cd_usuario)                       AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = c.cd_usuarioat)                     AS ds_loginat,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = c.cd_entidade)                    AS ds_entidade,
       (SELECT m.ds_material FROM dbo.tbl_materiais m WHERE m.cd_material = c.cd_material)                    AS ds_material,
       (SELECT f.ds_forma_pagamento FROM dbo.tbl_financeiro_formas_pagamento f
         WHERE f.cd_forma_pagamento = c.cd_forma_pagamento)                                                    AS ds_forma_pagamento,
       (SELECT k.ds_carteira FROM dbo.tbl_financeiro_carteira k WHERE k.cd_carteira = c.cd_carteira)         AS ds_carteira,
       (SELECT i.ds_descricao FROM dbo.tbl_clientes_inscricoes_produtor i WHERE i.cd_id = c.cd_unidade_produtiva) AS ds_unidade_produtiva,
       (SELECT o.ds_operacao FROM dbo.tbl_cereais_operacoes o WHERE o.cd_operacao = c.cd_operacao_devolucao)  AS ds_operacao_devolucao,
       (SELECT o.ds_operacao FROM dbo.tbl_cereais_operacoes o WHERE o.cd_operacao = c.cd_operacao_compra)     AS ds_operacao_compra,
       (SELECT s.ds_safra FROM dbo.tbl_cereais_safras s WHERE s.cd_safra = c.cd_safra)                        AS ds_safra,
       (SELECT f.ds_frete FROM dbo.tbl_fretes f WHERE f.cd_frete = c.cd_frete)                                AS ds_frete,
       CASE c.cd_status WHEN 1 THEN 'PENDENTE' WHEN 2 THEN 'AGUARDANDO FATURAMENTO'
                        WHEN 3 THEN 'FATURADO' WHEN 4 THEN 'CANCELADO' ELSE '' END                             AS ds_status
FROM dbo.tbl_cereais_contratos c;

-- A producer's stored balance of a product in a branch: what its storage contracts (type 0) put in, less what
-- its sale contracts (type 1) took out (cancelled contracts, status 4, count for nothing), plus the transfers it
-- received from other producers, less the transfers it gave.
CREATE VIEW dbo.sel_cereais_saldos_entidade AS
SELECT m.cd_empresa, m.cd_filial, m.cd_entidade, m.cd_material, SUM(m.nr_quantidade) AS nr_saldo
FROM (SELECT c.cd_empresa, c.cd_filial, c.cd_entidade, c.cd_material,
             CASE c.nr_tipo_contrato WHEN 0 THEN c.nr_quantidade WHEN 1 THEN -c.nr_quantidade ELSE 0 END AS nr_quantidade
      FROM dbo.tbl_cereais_contratos c
      WHERE c.cd_status <> 4
      UNION ALL
      SELECT t.cd_empresa, t.cd_filial, t.cd_produtor_entrada, t.cd_material, t.nr_peso
      FROM dbo.tbl_cereais_transferencia_produtores t
      UNION ALL
      SELECT t.cd_empresa, t.cd_filial, t.cd_produtor_saida, t.cd_material, -t.nr_peso
      FROM dbo.tbl_cereais_transferencia_produtores t) m
GROUP BY m.cd_empresa, m.cd_filial, m.cd_entidade, m.cd_material;

-- carriers (frm_Transportador; report rel filter {SEL_TRANSPORTADORES.CD_ENTIDADE})
CREATE VIEW dbo.sel_transportadores AS
SELECT e.*,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = e.cd_usuario)                        AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = e.cd_usuarioat)                      AS ds_loginat,
       (SELECT c.ds_cidade FROM dbo.tbl_endereco_cidades c WHERE c.cd_cidade = e.cd_cidade)                    AS ds_cidade,
       (SELECT c.ds_uf FROM dbo.tbl_endereco_cidades c WHERE c.cd_cidade = e.cd_cidade)                        AS ds_uf,
       (SELECT r.ds_regiao FROM dbo.tbl_regiao r WHERE r.cd_regiao = e.cd_regiao)                              AS ds_regiao,
       (SELECT o.ds_origem FROM dbo.tbl_entidades_origens o WHERE o.cd_origem = e.cd_origem)                   AS ds_origem,
       (SELECT a.ds_atividade_federal FROM dbo.tbl_atividade_federal a
         WHERE a.cd_atividade_federal = e.cd_atividade_federal)                                                 AS ds_atividade_federal,
       CAST(NULL AS varchar(60))                                                                                AS ds_operadora
FROM dbo.tbl_entidades e
WHERE e.x_transportador = 1;

CREATE VIEW dbo.sel_entidades_contatos AS
SELECT c.* FROM dbo.tbl_entidades_contatos c;

-- vehicles (frmTransportadorVeiculos, frmPesqTransportadorVeiculos)
CREATE VIEW dbo.sel_entidades_veiculos AS
SELECT v.*,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = v.cd_transportador)              AS ds_transportador,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = v.cd_proprietario)               AS ds_proprietario,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = v.cd_transportador)              AS ds_entidade,
       (SELECT m.ds_modelo_veiculo FROM dbo.tbl_entidades_veiculos_modelos m WHERE m.cd_modelo_veiculo = v.cd_modelo_veiculo) AS ds_modelo_veiculo,
       (SELECT c.ds_cidade FROM dbo.tbl_endereco_cidades c WHERE c.cd_cidade = v.cd_cidade)                  AS ds_cidade,
       (SELECT c.ds_uf FROM dbo.tbl_endereco_cidades c WHERE c.cd_cidade = v.cd_cidade)                      AS ds_uf,
       (SELECT c.ds_cidade FROM dbo.tbl_endereco_cidades c WHERE c.cd_cidade = v.cd_cidade_emplacamento)     AS ds_cidade_emplacamento,
       (SELECT c.ds_uf FROM dbo.tbl_endereco_cidades c WHERE c.cd_cidade = v.cd_cidade_emplacamento)         AS ds_uf_emplacamento,
       (SELECT s.ds_uf FROM dbo.tbl_endereco_estados s WHERE s.cd_estado = v.cd_uf_placa)                    AS ds_uf_placa,
       (SELECT s.ds_uf FROM dbo.tbl_endereco_estados s WHERE s.cd_estado = v.cd_uf_placa)                    AS ds_uf_sigla_placa,
       (SELECT s.ds_uf FROM dbo.tbl_endereco_estados s WHERE s.cd_estado = v.cd_uf_placa_reboque)            AS ds_uf_placa_reboque,
       (SELECT s.ds_uf FROM dbo.tbl_endereco_estados s WHERE s.cd_estado = v.cd_uf_placa_reboque_extra)      AS ds_uf_placa_reboque_extra,
       CAST(NULL AS varchar(60))                                                                              AS ds_centro_custo,
       CAST(NULL AS varchar(60))                                                                              AS ds_conta_gerencial,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = v.cd_usuario)                      AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = v.cd_usuarioat)                    AS ds_loginat
FROM dbo.tbl_entidades_veiculos v;

-- transfers between producers (frm_Cereais_Transferencia_Produtor, frm_PesqCereais_TransferenciaProdutor)
CREATE VIEW dbo.sel_cereais_transferencia_produtor AS
SELECT t.*,
       (SELECT e.ds_empresa FROM dbo.tbl_empresas e WHERE e.cd_empresa = t.cd_empresa)                      AS ds_empresa,
       (SELECT f.ds_filial FROM dbo.tbl_empresas_filiais f WHERE f.cd_filial = t.cd_filial)                 AS ds_filial,
       (SELECT o.ds_operacao FROM dbo.tbl_cereais_operacoes o WHERE o.cd_operacao = t.cd_operacao)          AS ds_operacao,
       (SELECT m.ds_material FROM dbo.tbl_materiais m WHERE m.cd_material = t.cd_material)                  AS ds_material,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = t.cd_produtor_saida)            AS ds_produtor_saida,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = t.cd_produtor_entrada)          AS ds_produtor_entrada,
       (SELECT i.ds_descricao FROM dbo.tbl_clientes_inscricoes_produtor i WHERE i.cd_id = t.cd_unidade_produtiva_saida)   AS ds_unidade_produtiva_saida,
       (SELECT i.ds_descricao FROM dbo.tbl_clientes_inscricoes_produtor i WHERE i.cd_id = t.cd_unidade_produtiva_entrada) AS ds_unidade_produtiva_entrada,
       (SELECT v.ds_variedade FROM dbo.tbl_cereais_variedades v WHERE v.cd_variedade = t.cd_variedade)      AS ds_variedade,
       (SELECT s.ds_safra FROM dbo.tbl_cereais_safras s WHERE s.cd_safra = t.cd_safra)                      AS ds_safra,
       (SELECT min(n.cd_lancamento) FROM dbo.tbl_outras_notas n
         WHERE n.cd_transferencia_produtor = t.cd_transferencia AND n.cd_entidade = t.cd_produtor_saida)   AS cd_nota_saida,
       (SELECT min(n.cd_lancamento) FROM dbo.tbl_outras_notas n
         WHERE n.cd_transferencia_produtor = t.cd_transferencia AND n.cd_entidade = t.cd_produtor_entrada) AS cd_nota_entrada
FROM dbo.tbl_cereais_transferencia_produtores t;
