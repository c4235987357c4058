-- Cadastros de apoio da aviação agrícola que o relatório de aplicação pede.
INSERT INTO dbo.tbl_aviacao_culturas (ds_cultura, cd_usuario, dt_cadastro) VALUES ('SOJA', 1, now()), ('MILHO', 1, now()), ('ARROZ', 1, now());
INSERT INTO dbo.tbl_aviacao_equipes (ds_equipe, cd_usuario, dt_cadastro) VALUES ('EQUIPE 1', 1, now());
INSERT INTO dbo.tbl_aviacao_tipo_servico (ds_tipo, cd_usuario, dt_cadastro) VALUES ('PULVERIZAÇÃO', 1, now()), ('SEMEADURA', 1, now());
