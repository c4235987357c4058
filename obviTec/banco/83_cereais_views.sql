-- SEL_ views of the grain registration screens. One FROM table each (descriptions come from scalar subqueries),
-- so PostgreSQL keeps the base columns of each view updatable.

CREATE VIEW dbo.sel_cereais_safras AS
SELECT s.*,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = s.cd_usuario)   AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = s.cd_usuarioat) AS ds_loginat
FROM dbo.tbl_cereais_safras s;

CREATE VIEW dbo.sel_cme AS
SELECT c.* FROM dbo.tbl_cme c;

CREATE VIEW dbo.sel_tipo_documentos AS
SELECT t.* FROM dbo.tbl_tipo_documentos t;

CREATE VIEW dbo.sel_cereais_operacoes AS
SELECT o.*,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = o.cd_usuario)   AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = o.cd_usuarioat) AS ds_loginat,
       (SELECT c.ds_cme FROM dbo.tbl_cme c WHERE c.cd_cme = o.cd_cme)                      AS ds_cme,
       (SELECT t.ds_tipodocumento FROM dbo.tbl_tipo_documentos t WHERE t.cd_tipodocumento = o.cd_tipo_documento) AS ds_tipodocumento,
       (SELECT n.ds_serie FROM dbo.tbl_empresas_filiais_serie_notas n WHERE n.cd_serie = o.cd_serie_padrao_nf LIMIT 1) AS ds_serie_padrao_nf
FROM dbo.tbl_cereais_operacoes o;

CREATE VIEW dbo.sel_cereais_tabelas_descontos AS
SELECT t.*,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = t.cd_usuario)       AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = t.cd_usuarioat)     AS ds_loginat,
       (SELECT m.ds_material FROM dbo.tbl_materiais m WHERE m.cd_material = t.cd_material)    AS ds_material,
       (SELECT f.ds_filial FROM dbo.tbl_empresas_filiais f WHERE f.cd_filial = t.cd_filial)   AS ds_filial,
       (SELECT v.ds_variedade FROM dbo.tbl_cereais_variedades v WHERE v.cd_variedade = t.cd_variedade) AS ds_variedade,
       (SELECT d.ds_desconto FROM dbo.tbl_cereais_descontos d WHERE d.cd_desconto = t.cd_desconto)     AS ds_desconto
FROM dbo.tbl_cereais_tabelas_descontos t;

CREATE VIEW dbo.sel_cereais_variacao_precos AS
SELECT v.*,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = v.cd_usuario)     AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = v.cd_usuarioat)   AS ds_loginat,
       (SELECT m.ds_material FROM dbo.tbl_materiais m WHERE m.cd_material = v.cd_material)  AS ds_material,
       (SELECT f.ds_filial FROM dbo.tbl_empresas_filiais f WHERE f.cd_filial = v.cd_filial) AS ds_filial
FROM dbo.tbl_cereais_variacao_precos v;

CREATE VIEW dbo.sel_cereais_ph AS
SELECT p.*,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = p.cd_usuario)    AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = p.cd_usuarioat)  AS ds_loginat,
       (SELECT m.ds_material FROM dbo.tbl_materiais m WHERE m.cd_material = p.cd_material) AS ds_material
FROM dbo.tbl_cereais_ph p;

CREATE VIEW dbo.sel_lotes AS
SELECT l.*,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = l.cd_usuario)   AS ds_login,
       (SELECT u.ds_login FROM dbo.tbl_usuarios u WHERE u.cd_codusuario = l.cd_usuarioat) AS ds_loginat,
       (SELECT v.ds_variedade FROM dbo.tbl_cereais_variedades v WHERE v.cd_variedade = l.cd_variedade) AS ds_variedade,
       (SELECT c.ds_classe FROM dbo.tbl_cereais_classes c WHERE c.cd_classe = l.cd_classe) AS ds_classe,
       (SELECT m.ds_marca FROM dbo.tbl_materiais_marca m WHERE m.cd_marca = l.cd_marca)    AS ds_marca,
       (SELECT s.ds_safra FROM dbo.tbl_cereais_safras s WHERE s.cd_safra = l.cd_safra)     AS ds_safra
FROM dbo.tbl_lotes l;

CREATE VIEW dbo.sel_biblioteca_documentos AS
SELECT d.cd_arquivo, d.ds_arquivo, d.ds_form, d.cd_referencia, d.cd_usuario, d.dt_cadastro
FROM dbo.tbl_biblioteca_documentos d;
