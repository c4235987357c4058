-- Registers the grain screens look up: a CFOP and CMEs (entry/exit), document types, the default NF series of
-- the branch, a harvest, a variety, a class, a brand and a registered discount.
INSERT INTO dbo.tbl_cfop (cd_cfop, ds_cfop_dentro, ds_cfop_fora, ds_natureza_resumida) VALUES
    (1905, '1.905', '2.905', 'ENTRADA PARA DEPÓSITO'),
    (5905, '5.905', '6.905', 'REMESSA PARA DEPÓSITO');

INSERT INTO dbo.tbl_cme (cd_cme, ds_cme, cd_transacao, cd_cfop_contribuinte) VALUES
    (1, 'ENTRADA PARA DEPÓSITO', 1, 1905),
    (2, 'REMESSA PARA DEPÓSITO', 2, 5905);
SELECT setval(pg_get_serial_sequence('dbo.tbl_cme', 'cd_cme'), (SELECT max(cd_cme) FROM dbo.tbl_cme));

INSERT INTO dbo.tbl_tipo_documentos (cd_tipodocumento, ds_tipodocumento, cd_operacao, x_ativo) VALUES
    (1, 'NOTA FISCAL DE ENTRADA', 1, 1),
    (2, 'NOTA FISCAL DE SAÍDA', 2, 1);
SELECT setval(pg_get_serial_sequence('dbo.tbl_tipo_documentos', 'cd_tipodocumento'), (SELECT max(cd_tipodocumento) FROM dbo.tbl_tipo_documentos));

INSERT INTO dbo.tbl_empresas_filiais_serie_notas (cd_serie, cd_filial, cd_empresa, ds_serie, x_ativo) VALUES (1, 1, 1, '1', 1);

INSERT INTO dbo.tbl_cereais_safras (cd_safra, ds_safra, cd_usuario, cd_usuarioat) VALUES (1, 'SAFRA 2025/2026', 1, 1);
SELECT setval(pg_get_serial_sequence('dbo.tbl_cereais_safras', 'cd_safra'), (SELECT max(cd_safra) FROM dbo.tbl_cereais_safras));

INSERT INTO dbo.tbl_cereais_variedades (cd_variedade, ds_variedade, cd_usuario, cd_usuarioat) VALUES (1, 'BMX ZEUS', 1, 1);
SELECT setval(pg_get_serial_sequence('dbo.tbl_cereais_variedades', 'cd_variedade'), (SELECT max(cd_variedade) FROM dbo.tbl_cereais_variedades));

INSERT INTO dbo.tbl_cereais_classes (cd_classe, ds_classe, cd_usuario, cd_usuarioat) VALUES (1, 'CERTIFICADA C1', 1, 1);
SELECT setval(pg_get_serial_sequence('dbo.tbl_cereais_classes', 'cd_classe'), (SELECT max(cd_classe) FROM dbo.tbl_cereais_classes));

INSERT INTO dbo.tbl_materiais_marca (cd_marca, ds_marca, cd_usuario, cd_usuarioat) VALUES (1, 'SEMENTES EXEMPLO', 1, 1);
SELECT setval(pg_get_serial_sequence('dbo.tbl_materiais_marca', 'cd_marca'), (SELECT max(cd_marca) FROM dbo.tbl_materiais_marca));

INSERT INTO dbo.tbl_cereais_descontos (cd_desconto, ds_desconto, cd_usuario, cd_usuarioat) VALUES (1, 'UMIDADE', 1, 1), (2, 'IMPUREZA', 1, 1);
SELECT setval(pg_get_serial_sequence('dbo.tbl_cereais_descontos', 'cd_desconto'), (SELECT max(cd_desconto) FROM dbo.tbl_cereais_descontos));

INSERT INTO dbo.tbl_cereais_operacoes (cd_operacao, ds_operacao, ds_operacao_relatorios, cd_cme, cd_estoque, cd_geracao_nf, cd_usuario, cd_usuarioat)
VALUES (1, 'ENTRADA PARA DEPÓSITO', 'ENTRADA PARA DEPÓSITO', 1, 1, 3, 1, 1);
SELECT setval(pg_get_serial_sequence('dbo.tbl_cereais_operacoes', 'cd_operacao'), (SELECT max(cd_operacao) FROM dbo.tbl_cereais_operacoes));
