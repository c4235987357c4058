-- SEL_ views of the aviation screens. One FROM table each (descriptions come from scalar subqueries), so
-- PostgreSQL keeps the base columns of each view updatable.

CREATE VIEW dbo.sel_aviacao_aeronave AS
SELECT a.*,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = a.cd_usuario)          AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = a.cd_usuarioat)        AS ds_loginat,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = a.cd_fornecedor)     AS ds_fornecedor,
       (SELECT f.ds_filial FROM dbo.tbl_empresas_filiais f WHERE f.cd_filial = a.cd_filial)      AS ds_filial,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = a.cd_fabricante_motor) AS ds_fabricante_motor
FROM dbo.tbl_aviacao_aeronave a;

CREATE VIEW dbo.sel_aviacao_culturas AS
SELECT c.*,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = c.cd_usuario)   AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = c.cd_usuarioat) AS ds_loginat
FROM dbo.tbl_aviacao_culturas c;

CREATE VIEW dbo.sel_aviacao_relatorio_aplicacao AS
SELECT r.*,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = r.cd_usuario)         AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = r.cd_usuarioat)       AS ds_loginat,
       (SELECT m.ds_material FROM dbo.tbl_materiais m WHERE m.cd_material = r.cd_servico)       AS ds_servico,
       (SELECT f.ds_filial FROM dbo.tbl_empresas_filiais f WHERE f.cd_filial = r.cd_filial)     AS ds_filial,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = r.cd_executor)      AS ds_executor,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = r.cd_piloto)        AS ds_piloto,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = r.cd_cliente)       AS ds_cliente,
       (SELECT e.ds_entidade FROM dbo.tbl_entidades e WHERE e.cd_entidade = r.cd_responsavel)   AS ds_responsavel,
       (SELECT c.ds_cultura FROM dbo.tbl_aviacao_culturas c WHERE c.cd_cultura = r.cd_cultura)  AS ds_cultura,
       (SELECT a.ds_modelo FROM dbo.tbl_aviacao_aeronave a WHERE a.cd_aeronave = r.cd_aeronave) AS ds_modelo,
       (SELECT a.ds_prefixo FROM dbo.tbl_aviacao_aeronave a WHERE a.cd_aeronave = r.cd_aeronave) AS ds_prefixo,
       (SELECT q.ds_equipe FROM dbo.tbl_aviacao_equipes q WHERE q.cd_equipe = r.cd_equipe)      AS ds_equipe,
       (SELECT t.ds_tipo FROM dbo.tbl_aviacao_tipo_servico t WHERE t.cd_tipo = r.cd_tipo)       AS ds_tipo,
       (SELECT m.ds_material FROM dbo.tbl_materiais m WHERE m.cd_material = r.cd_produto)       AS ds_produto,
       (SELECT s.ds_safra FROM dbo.tbl_cereais_safras s WHERE s.cd_safra = r.cd_safra)          AS ds_safra
FROM dbo.tbl_aviacao_relatorio_aplicacao r;

CREATE VIEW dbo.sel_aviacao_relatorio_aplicacao_horas_voo AS
SELECT h.*,
       (SELECT r.nr_relatorio_aplicacao FROM dbo.tbl_aviacao_relatorio_aplicacao r WHERE r.cd_relatorio = h.cd_relatorio) AS nr_relatorio_aplicacao,
       (SELECT a.ds_modelo FROM dbo.tbl_aviacao_relatorio_aplicacao r JOIN dbo.tbl_aviacao_aeronave a ON a.cd_aeronave = r.cd_aeronave
         WHERE r.cd_relatorio = h.cd_relatorio) AS ds_modelo,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = h.cd_usuario)   AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = h.cd_usuarioat) AS ds_loginat
FROM dbo.tbl_aviacao_relatorio_aplicacao_horas_voo h;
