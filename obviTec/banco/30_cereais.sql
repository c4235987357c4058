-- Grain registrations: harvests, operations (and the CME/CFOP and document types they name), discount tables
-- and registered discounts, price variations, pH improvement tables, lots (with their document library), and
-- the varieties and classes these screens look up. Columns as the code writes them.

CREATE TABLE dbo.tbl_cereais_safras (
    cd_safra       serial PRIMARY KEY,
    ds_safra       varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao timestamp(3)
);

CREATE TABLE dbo.tbl_cfop (
    cd_cfop              integer PRIMARY KEY,
    ds_cfop_dentro       varchar(10),
    ds_cfop_fora         varchar(10),
    ds_natureza_resumida varchar(100)
);

CREATE TABLE dbo.tbl_cme (
    cd_cme                serial PRIMARY KEY,
    ds_cme                varchar(100),
    cd_transacao          integer,
    cd_cfop_contribuinte  integer
);

CREATE TABLE dbo.tbl_tipo_documentos (
    cd_tipodocumento serial PRIMARY KEY,
    ds_tipodocumento varchar(100),
    cd_operacao      integer,
    x_ativo          smallint DEFAULT 1
);

CREATE TABLE dbo.tbl_empresas_filiais_serie_notas (
    cd_serie   integer,
    cd_filial  integer,
    cd_empresa integer,
    ds_serie   varchar(10),
    x_ativo    smallint DEFAULT 1,
    PRIMARY KEY (cd_serie, cd_filial, cd_empresa)
);

CREATE TABLE dbo.tbl_cereais_operacoes (
    cd_operacao                            serial PRIMARY KEY,
    ds_operacao                            varchar(100),
    ds_operacao_relatorios                 varchar(100),
    cd_cme                                 integer,
    cd_estoque                             integer,
    cd_geracao_nf                          integer,
    cd_tipo_documento                      integer,
    cd_tipo_documento_entrada              integer,
    cd_tipo_documento_saida                integer,
    cd_serie_padrao_nf                     integer,
    cd_tabela_contabil                     integer DEFAULT 0,
    cd_carteira                            integer,
    cd_forma_pagamento                     integer,
    x_gera_royaltie                        integer DEFAULT 0,
    x_gera_funrural                        integer DEFAULT 0,
    x_usa_tabela_impureza                  integer DEFAULT 0,
    x_usa_tabela_umidade                   integer DEFAULT 0,
    x_permitir_qtde_entrada_zero           integer DEFAULT 0,
    x_obrigatorio_dados_nfp                integer DEFAULT 0,
    x_calcula_valor_unitario_indice        integer DEFAULT 0,
    x_permite_levar_qtde_maior_que_estoque integer DEFAULT 0,
    x_controlar_contrato                   integer DEFAULT 0,
    x_ticket_devolucao                     integer DEFAULT 0,
    x_obriga_info_reporte                  integer DEFAULT 0,
    x_obriga_safra                         integer DEFAULT 0,
    x_permite_alterar_valor_unitario       integer DEFAULT 1,
    nr_metodo_calcula_desconto_ticket      integer DEFAULT 0,
    nr_tipo_operacao                       integer DEFAULT 0,
    nr_sugestao_valor                      integer DEFAULT 0,
    cd_usuario                             integer,
    cd_usuarioat                           integer,
    dt_cadastro                            timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao                         timestamp(3)
);

CREATE TABLE dbo.tbl_cereais_variedades (
    cd_variedade   serial PRIMARY KEY,
    ds_variedade   varchar(60),
    cd_material    integer,
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao timestamp(3)
);

CREATE TABLE dbo.tbl_materiais_marca (
    cd_marca       serial PRIMARY KEY,
    ds_marca       varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao timestamp(3)
);

CREATE TABLE dbo.tbl_cereais_classes (
    cd_classe      serial PRIMARY KEY,
    ds_classe      varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao timestamp(3)
);

-- Discounts registered by name (the "Descontos" register); the discount table ranges name them.
CREATE TABLE dbo.tbl_cereais_descontos (
    cd_desconto    serial PRIMARY KEY,
    ds_desconto    varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao timestamp(3)
);

-- One grade of a product's discount table in a branch: a single grade with moisture/impurity/drying
-- discounts (x_utiliza_tabela_descontos = 0) or a grade range of a registered discount (= 1).
CREATE TABLE dbo.tbl_cereais_tabelas_descontos (
    cd_tabela                  serial PRIMARY KEY,
    cd_material                integer NOT NULL,
    cd_filial                  integer NOT NULL,
    x_utiliza_tabela_descontos integer DEFAULT 0,
    nr_grau                    numeric(10,2),
    nr_grau_final              numeric(10,2),
    nr_pr_desconto_umidade     numeric(10,2),
    nr_pr_desconto_impureza    numeric(10,2),
    nr_pr_desconto_secagem     numeric(10,2),
    cd_desconto                integer,
    vl_percentual_desconto     numeric(10,2),
    nr_tolerancia              numeric(10,2),
    cd_variedade               integer,
    cd_usuario                 integer,
    cd_usuarioat               integer,
    dt_cadastro                timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao             timestamp(3)
);

CREATE TABLE dbo.tbl_cereais_variacao_precos (
    cd_variacao_preco serial PRIMARY KEY,
    cd_material       integer,
    cd_filial         integer,
    cd_operacao       integer,
    vl_maximo         numeric(15,4),
    dt_inicio         timestamp(3),
    dt_fim            timestamp(3),
    cd_usuario        integer,
    cd_usuarioat      integer,
    dt_cadastro       timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao    timestamp(3)
);

CREATE TABLE dbo.tbl_cereais_ph (
    cd_ph           serial PRIMARY KEY,
    cd_material     integer,
    nr_grau_umidade numeric(10,2),
    cd_usuario      integer,
    cd_usuarioat    integer,
    dt_cadastro     timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao  timestamp(3)
);

CREATE TABLE dbo.tbl_cereais_ph_itens (
    cd_ph           integer NOT NULL,
    cd_item         integer NOT NULL,
    cd_material     integer,
    nr_grau_umidade numeric(10,2),
    nr_ph_inicial   numeric(10,2),
    nr_correcao     numeric(10,2),
    nr_ph_final     numeric(10,2),
    PRIMARY KEY (cd_ph, cd_item)
);

CREATE TABLE dbo.tbl_lotes (
    cd_lote                serial PRIMARY KEY,
    ds_lote                varchar(60),
    nr_lote                integer,
    nr_prazo_validade      integer,
    nr_embalagem           integer,
    nr_numero_boletim      varchar(30),
    nr_peso_embalagem      numeric(15,4),
    nr_outras_especie      numeric(15,4),
    nr_outras_cultivares   numeric(15,4),
    nr_exame_nociva        numeric(15,4),
    nr_pms                 numeric(15,4),
    nr_plantulas           numeric(15,4),
    nr_sementes_dormentes  numeric(15,4),
    nr_sementes_mortas     numeric(15,4),
    pr_vigor               numeric(15,4),
    pr_sementes_pura       numeric(15,4),
    pr_germinacao          numeric(15,4),
    pr_sementes_dura       numeric(15,4),
    cd_variedade           integer,
    cd_classe              integer,
    cd_marca               integer,
    cd_safra               integer,
    dt_fabricacao          timestamp(3),
    dt_vencimento          timestamp(3),
    dt_boletim             timestamp(3),
    dt_validade_germinacao timestamp(3),
    ds_certificado         varchar(60),
    ds_peneira             varchar(60),
    ds_especie             varchar(60),
    ds_obs                 varchar(1000),
    cd_usuario             integer,
    cd_usuarioat           integer,
    dt_cadastro            timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao         timestamp(3)
);

-- Documents imported for a record of a screen (DS_FORM = the screen's Name, CD_REFERENCIA = its code).
CREATE TABLE dbo.tbl_biblioteca_documentos (
    cd_arquivo     serial PRIMARY KEY,
    ds_arquivo     varchar(260),
    ds_form        varchar(100),
    cd_referencia  integer,
    bl_arquivo     bytea,
    cd_usuario     integer,
    dt_cadastro    timestamp(3) DEFAULT LOCALTIMESTAMP(3)
);
