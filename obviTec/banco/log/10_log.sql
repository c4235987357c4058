-- The history database (<database>_Historico_Dados, opened by IntegracaoLogin / Conectar_Log as CnBanco_Log):
-- one row per changed screen field, written by Procedures.Grava_Vetor_Dados_Tela and read by frm_PesqLog_Alteracoes.
-- Loaded by carregar.sh after ../00_base.sql.

CREATE TABLE dbo.tbl_log (
    cd_log              serial PRIMARY KEY,
    cd_usuario          integer,
    cd_chave_tabela     bigint,
    cd_formulario       integer,
    ds_formulario       varchar(200),
    ds_nomeform         varchar(200),
    ds_database_log     varchar(100),
    dt_log              timestamp(3),
    ds_campo            varchar(200),
    ds_dados_atuais     text,
    ds_dados_anteriores text,
    ds_tabela           varchar(200),
    ds_login            varchar(100)
);

-- DS_CAMPO_EXTENSO: the field's name as the grid shows it (the control name without its txt_/cmb_/... prefix).
CREATE VIEW dbo.sel_log AS
SELECT l.*,
       regexp_replace(l.ds_campo, '^(txt|cmb|chk|lbl|dtp|ed|opt|rdb|msk)_?', '', 'i') AS ds_campo_extenso
FROM dbo.tbl_log l;
