-- A few rows for the tables of 20_pesquisas.sql, so each search screen has something to list and narrow.

INSERT INTO dbo.tbl_regiao (ds_regiao, dt_cadastro) VALUES
    ('NORTE', LOCALTIMESTAMP), ('PLANALTO MEDIO', LOCALTIMESTAMP), ('MISSOES', LOCALTIMESTAMP);

INSERT INTO dbo.tbl_entidades_origens (ds_origem, dt_cadastro) VALUES
    ('INDICACAO', LOCALTIMESTAMP), ('FEIRA AGROPECUARIA', LOCALTIMESTAMP);

INSERT INTO dbo.tbl_entidades_tipo (ds_tipo, dt_cadastro) VALUES
    ('PRODUTOR RURAL', LOCALTIMESTAMP), ('COOPERATIVA', LOCALTIMESTAMP), ('CEREALISTA', LOCALTIMESTAMP);

INSERT INTO dbo.tbl_entidades_classificacao (ds_classificacao, dt_cadastro) VALUES
    ('OURO', LOCALTIMESTAMP), ('PRATA', LOCALTIMESTAMP);

INSERT INTO dbo.tbl_financeiro_carteira (ds_carteira, x_ativo, dt_cadastro) VALUES
    ('CARTEIRA', 1, LOCALTIMESTAMP), ('BANCO', 1, LOCALTIMESTAMP), ('DESCONTADA', 0, LOCALTIMESTAMP);

INSERT INTO dbo.tbl_financeiro_formas_pagamento (ds_forma_pagamento, x_ativo, dt_cadastro) VALUES
    ('A VISTA', 1, LOCALTIMESTAMP), ('30 DIAS', 1, LOCALTIMESTAMP), ('30/60 DIAS', 0, LOCALTIMESTAMP);

INSERT INTO dbo.tbl_fretes (ds_frete, dt_cadastro) VALUES
    ('CIF', LOCALTIMESTAMP), ('FOB', LOCALTIMESTAMP);

INSERT INTO dbo.tbl_formularios_modulos (ds_modulo) VALUES
    ('CEREAIS'), ('AVIACAO AGRICOLA'), ('CADASTROS');

INSERT INTO dbo.tbl_materiais_grupo (ds_grupo, dt_cadastro) VALUES
    ('GRAOS', LOCALTIMESTAMP), ('INSUMOS', LOCALTIMESTAMP);

INSERT INTO dbo.tbl_materiais_subgrupo (cd_grupo, ds_subgrupo, dt_cadastro) VALUES
    (1, 'SOJA', LOCALTIMESTAMP), (1, 'MILHO', LOCALTIMESTAMP), (1, 'TRIGO', LOCALTIMESTAMP), (2, 'DEFENSIVOS', LOCALTIMESTAMP);

INSERT INTO dbo.tbl_cereais_culturas (ds_cultura, dt_cadastro) VALUES
    ('SOJA', LOCALTIMESTAMP), ('MILHO', LOCALTIMESTAMP), ('TRIGO', LOCALTIMESTAMP);

INSERT INTO dbo.tbl_cereais_silos (ds_silo, dt_cadastro) VALUES
    ('SILO 01', LOCALTIMESTAMP), ('SILO 02', LOCALTIMESTAMP), ('GRANELEIRO', LOCALTIMESTAMP);

INSERT INTO dbo.tbl_cereais_lavouras (ds_lavoura, cd_cultura, dt_cadastro) VALUES
    ('LAVOURA DO SEDE', 1, LOCALTIMESTAMP), ('LAVOURA DA COXILHA', 2, LOCALTIMESTAMP);

INSERT INTO dbo.tbl_cereais_areas (ds_area, dt_cadastro) VALUES
    ('AREA NORTE', LOCALTIMESTAMP), ('AREA SUL', LOCALTIMESTAMP);

-- The seed company's chart of accounts down to the clients' group (TBL_EMPRESAS.DS_CLASSIFICACAO_CONTA_CLIENTES),
-- under which Gera_Conta_CTB_Clientes numbers each client's account (1.1.2.0001, ...).
INSERT INTO dbo.tbl_contabil_plano_contas (cd_empresa, ds_conta, ds_classificacao, x_atributo) VALUES
    (1, 'ATIVO', '1', 0), (1, 'ATIVO CIRCULANTE', '1.1', 0), (1, 'CLIENTES', '1.1.2', 0);
