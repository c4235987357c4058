-- Report part: the source of the aviation application report, over the application reports and the
-- aviation part's view (columns as frm_Rel_Aplicacao_Aerea copies them into TMP_AVIACAO_RELATORIO_APLICACAO).
SET ROLE obvitec;

CREATE VIEW dbo.sre_aviacao_relatorio_aplicacao AS
SELECT r.cd_relatorio, r.cd_empresa,
       (SELECT e.ds_empresa FROM dbo.tbl_empresas e WHERE e.cd_empresa = r.cd_empresa) AS ds_empresa,
       r.cd_filial, r.ds_filial, r.cd_status, r.cd_executor, r.ds_executor, r.cd_piloto, r.ds_piloto,
       r.cd_cliente, r.ds_cliente, r.cd_responsavel, r.ds_responsavel, r.cd_cultura, r.ds_cultura,
       r.cd_aeronave, r.ds_prefixo, r.cd_tipo AS cd_tipo_servico, r.ds_tipo AS ds_tipo_servico, r.cd_produto,
       r.ds_pista_uso, r.ds_veiculante, r.dt_lancamento, r.dt_cadastro, r.dt_atualizacao,
       r.hr_inicial_horimetro, r.hr_final_horimetro, r.nr_relatorio_aplicacao, r.nr_quantidade_hec_veiculante,
       r.nr_total_horas, NULL::bytea AS ig_croqui, r.cd_safra, r.ds_safra, r.ds_obs AS ds_observacoes, r.vl_unitario,
       r.cd_servico, r.ds_servico, r.nr_hectares, r.pr_desconto, r.vl_total, r.vl_desconto,
       NULL::varchar(100) AS nr_inscricao, NULL::integer AS cd_cidade_cliente, NULL::varchar(100) AS ds_cidade_cliente,
       NULL::varchar(2) AS ds_uf_cliente, NULL::numeric(18,4) AS vl_base_venda, NULL::numeric(18,4) AS vl_minimo_venda,
       r.cd_equipe, r.ds_equipe
FROM dbo.sel_aviacao_relatorio_aplicacao r;
