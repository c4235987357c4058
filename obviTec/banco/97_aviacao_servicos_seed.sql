-- The aviation service the application report's Serviço search (frm_PesqServico: materials with X_SERVICO = 1) lists.
-- Loaded after 96_contratos_seed.sql, so the grains seeded there keep the first material codes.
INSERT INTO dbo.tbl_materiais (ds_material, ds_abreviatura, ds_unidade, vl_venda, x_servico, x_ativo, cd_usuario, cd_usuarioat) VALUES
    ('APLICACAO AEREA', 'APLIC. AEREA', 'HA', 35, 1, 1, 1, 1);
-- The manufacturer the aircraft screen's Fabricante and Fabricante do Motor ask for (frm_PesqEntidades' suppliers:
-- X_FORNECEDOR = 1). Loaded after 96_contratos_seed.sql, so the producers seeded there keep the first entity codes.
INSERT INTO dbo.tbl_entidades (ds_entidade, x_fornecedor) VALUES ('EMBRAER S.A.', 1);
