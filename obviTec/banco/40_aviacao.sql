-- Aviação agrícola: aeronaves, relatórios de aplicação e suas horas de voo, e os cadastros que eles citam
-- (culturas, equipes, tipos de serviço). Colunas como o código as escreve.

CREATE TABLE dbo.tbl_aviacao_aeronave (
    cd_aeronave         serial PRIMARY KEY,
    cd_empresa          integer,
    cd_filial           integer,
    cd_fornecedor       integer,
    ds_prefixo          varchar(20),
    ds_modelo           varchar(60),
    hr_totais           varchar(10),
    nr_serie            varchar(30),
    dt_validade_ca      timestamp,
    hr_apos_revisao     varchar(10),
    cd_fabricante_motor integer,
    ds_motor_modelo     varchar(60),
    hr_motor_total      varchar(10),
    nr_motor_serie      varchar(30),
    cd_usuario          integer,
    cd_usuarioat        integer,
    dt_cadastro         timestamp,
    dt_atualizacao      timestamp
);

CREATE TABLE dbo.tbl_aviacao_culturas (
    cd_cultura     serial PRIMARY KEY,
    ds_cultura     varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);

CREATE TABLE dbo.tbl_aviacao_equipes (
    cd_equipe      serial PRIMARY KEY,
    ds_equipe      varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);

CREATE TABLE dbo.tbl_aviacao_tipo_servico (
    cd_tipo        serial PRIMARY KEY,
    ds_tipo        varchar(60),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);

CREATE TABLE dbo.tbl_aviacao_relatorio_aplicacao (
    cd_relatorio                 serial PRIMARY KEY,
    nr_relatorio_aplicacao       integer,
    cd_empresa                   integer,
    cd_filial                    integer,
    cd_status                    integer,
    cd_servico                   integer,
    cd_executor                  integer,
    cd_piloto                    integer,
    cd_cliente                   integer,
    cd_responsavel               integer,
    cd_cultura                   integer,
    cd_aeronave                  integer,
    cd_equipe                    integer,
    cd_tipo                      integer,
    cd_produto                   integer,
    cd_safra                     integer,
    hr_inicial_horimetro         numeric(18,2),
    hr_final_horimetro           numeric(18,2),
    nr_quantidade_hec_veiculante numeric(18,2),
    nr_total_horas               numeric(18,2),
    nr_hectares                  numeric(18,2),
    pr_desconto                  numeric(18,2),
    vl_unitario                  numeric(18,2),
    vl_desconto                  numeric(18,2),
    vl_total                     numeric(18,2),
    dt_lancamento                timestamp,
    ds_pista_uso                 varchar(100),
    ds_veiculante                varchar(100),
    ds_obs                       varchar(1000),
    cd_usuario                   integer,
    cd_usuarioat                 integer,
    dt_cadastro                  timestamp,
    dt_atualizacao               timestamp
);

CREATE TABLE dbo.tbl_aviacao_relatorio_aplicacao_horas_voo (
    cd_item        serial PRIMARY KEY,
    cd_relatorio   integer REFERENCES dbo.tbl_aviacao_relatorio_aplicacao ON DELETE CASCADE,
    hr_decolagem   varchar(5),
    hr_pouso       varchar(5),
    cd_usuario     integer,
    cd_usuarioat   integer,
    dt_cadastro    timestamp,
    dt_atualizacao timestamp
);
