-- Tables whose only screen in the program is a search screen (frm_Pesq*): regions, entity origins/types/
-- classifications, accounting plan and tables, wallets, payment methods, freights, form modules, NF-e
-- voidings, material groups and subgroups, and the grain crops, silos, fields (lavouras) and areas that the
-- search screens and the reports look up. Columns as the screens and their callers write them.

CREATE TABLE dbo.tbl_regiao (
    cd_regiao      serial PRIMARY KEY,
    ds_regiao      varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);

CREATE TABLE dbo.tbl_entidades_origens (
    cd_origem      serial PRIMARY KEY,
    ds_origem      varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);

CREATE TABLE dbo.tbl_entidades_tipo (
    cd_tipo        serial PRIMARY KEY,
    ds_tipo        varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);

CREATE TABLE dbo.tbl_entidades_classificacao (
    cd_classificacao serial PRIMARY KEY,
    ds_classificacao varchar(60),
    cd_usuario       integer,
    cd_usuarioat     integer,
    dt_cadastro      timestamp,
    dt_atualizacao   timestamp
);

CREATE TABLE dbo.tbl_contabil_plano_contas (
    cd_conta         serial PRIMARY KEY,
    cd_empresa       integer,
    ds_conta         varchar(100),
    ds_classificacao varchar(30),
    x_atributo       smallint DEFAULT 1,
    nr_cpfcnpj       varchar(20)
);

CREATE TABLE dbo.tbl_contabil_tabela_contabil (
    cd_tabela_contabil                    serial PRIMARY KEY,
    cd_empresa                            integer,
    ds_tabela_contabil                    varchar(100),
    x_multipla_contabilizacao             smallint DEFAULT 0,
    nr_metodo_uso_multipla_contabilizacao integer DEFAULT 0
);

CREATE TABLE dbo.tbl_contabil_tabela_contabil_configuracao (
    cd_tabela_contabil  integer NOT NULL,
    cd_item             integer NOT NULL,
    cd_conta_credito    integer,
    cd_origem_credito   integer,
    cd_conta_debito     integer,
    cd_origem_debito    integer,
    cd_historico_padrao integer,
    ds_historico_padrao varchar(200),
    PRIMARY KEY (cd_tabela_contabil, cd_item)
);

CREATE TABLE dbo.tbl_financeiro_carteira (
    cd_carteira    serial PRIMARY KEY,
    ds_carteira    varchar(60),
    x_ativo        smallint DEFAULT 1,
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);

CREATE TABLE dbo.tbl_financeiro_formas_pagamento (
    cd_forma_pagamento serial PRIMARY KEY,
    ds_forma_pagamento varchar(60),
    x_ativo            smallint DEFAULT 1,
    cd_usuario         integer,
    cd_usuarioat       integer,
    dt_cadastro        timestamp,
    dt_atualizacao     timestamp
);

CREATE TABLE dbo.tbl_fretes (
    cd_frete       serial PRIMARY KEY,
    ds_frete       varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);

CREATE TABLE dbo.tbl_formularios_modulos (
    cd_modulo serial PRIMARY KEY,
    ds_modulo varchar(60)
);

CREATE TABLE dbo.tbl_nfe_inutilizadas (
    cd_inutilizacao  serial PRIMARY KEY,
    cd_empresa       integer,
    cd_filial        integer,
    ds_modelo        varchar(10),
    ds_serie         varchar(10),
    ds_justificativa varchar(255),
    nr_ano           integer,
    nr_protocolo     varchar(30),
    nr_inicial       integer,
    nr_final         integer,
    cd_usuario       integer,
    dt_cadastro      timestamp
);

CREATE TABLE dbo.tbl_materiais_grupo (
    cd_grupo       serial PRIMARY KEY,
    ds_grupo       varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);

CREATE TABLE dbo.tbl_materiais_subgrupo (
    cd_subgrupo    serial PRIMARY KEY,
    cd_grupo       integer,
    ds_subgrupo    varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);

CREATE TABLE dbo.tbl_cereais_culturas (
    cd_cultura     serial PRIMARY KEY,
    ds_cultura     varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);

CREATE TABLE dbo.tbl_cereais_silos (
    cd_silo        serial PRIMARY KEY,
    ds_silo        varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);

CREATE TABLE dbo.tbl_cereais_lavouras (
    cd_lavoura     serial PRIMARY KEY,
    ds_lavoura     varchar(60),
    cd_cultura     integer,
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);

CREATE TABLE dbo.tbl_cereais_areas (
    cd_area        serial PRIMARY KEY,
    ds_area        varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);
