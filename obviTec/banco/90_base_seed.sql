-- A company and its branch for a first login (no licence key of any kind).
-- Its clients' ledger accounts go under the group CLIENTES (92_pesquisas_seed.sql's chart of accounts).
INSERT INTO dbo.tbl_empresas (cd_empresa, ds_empresa, ds_fantasia, nr_cnpj, nr_tipo_empresa, ds_cidade, ds_uf, x_ativa, cd_usuario, cd_usuarioat, ds_classificacao_conta_clientes)
VALUES (1, 'ARMAZÉNS GERAIS EXEMPLO LTDA', 'ARMAZÉNS EXEMPLO', '11222333000181', 0, 'PASSO FUNDO', 'RS', 1, 1, 1, '1.1.2');
DO $$ BEGIN PERFORM setval(pg_get_serial_sequence('dbo.tbl_empresas', 'cd_empresa'), (SELECT max(cd_empresa) FROM dbo.tbl_empresas)); END $$;

INSERT INTO dbo.tbl_empresas_filiais (cd_filial, cd_empresa, ds_filial, ds_fantasia, nr_cnpj, ds_cidade, ds_uf, nr_casas_decimais_valor_unitario, x_ativa, cd_usuario, cd_usuarioat)
VALUES (1, 1, 'MATRIZ', 'ARMAZÉNS EXEMPLO - MATRIZ', '11222333000181', 'PASSO FUNDO', 'RS', 2, 1, 1, 1);
DO $$ BEGIN PERFORM setval(pg_get_serial_sequence('dbo.tbl_empresas_filiais', 'cd_filial'), (SELECT max(cd_filial) FROM dbo.tbl_empresas_filiais)); END $$;
