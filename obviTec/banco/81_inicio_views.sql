-- Start: the users' view (no password).
CREATE VIEW dbo.sel_usuarios AS
SELECT u.cd_codusuario, u.ds_login, u.ds_nome, u.ds_email, u.x_ativo, u.x_administrador,
       u.x_configurar_impressao, u.nr_estilo_impressao, u.nr_destino_impressao,
       u.ds_smtp, u.x_ssl, u.nr_porta, u.x_fechar_email,
       u.cd_usuario, u.cd_usuarioat, u.dt_cadastro, u.dt_atualizacao
FROM dbo.tbl_usuarios u;

-- The users' rights per screen name; the flags read as the code compares them (True/False).
CREATE VIEW dbo.sel_pesquisa_permissoes_usuarios AS
SELECT p.cd_codusuario, u.ds_login, f.cd_formulario, f.ds_nomeform, f.ds_formulario, f.cd_modulo,
       (p.x_incluir <> 0) AS x_incluir, (p.x_alterar <> 0) AS x_alterar, (p.x_excluir <> 0) AS x_excluir
FROM dbo.tbl_usuarios_permissoes p
JOIN dbo.tbl_usuarios u ON u.cd_codusuario = p.cd_codusuario
JOIN dbo.tbl_formularios f ON f.cd_formulario = p.cd_formulario;
