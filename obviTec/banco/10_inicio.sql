-- Start (login and main window): users, their shortcut keys and their sessions, the system defaults and the
-- licence row of the installation. Columns as the code writes them.

-- Users. DS_SENHA holds the program's Cryptografia.clsCryptHash of the password.
CREATE TABLE dbo.tbl_usuarios (
    cd_codusuario                     serial PRIMARY KEY,
    ds_login                          varchar(30) NOT NULL UNIQUE,
    ds_nome                           varchar(100),
    ds_senha                          varchar(64),
    ds_email                          varchar(150),
    x_ativo                           integer DEFAULT 1,
    x_administrador                   integer DEFAULT 0,
    x_configurar_impressao            integer DEFAULT 0,
    nr_estilo_impressao               integer DEFAULT 1,
    nr_destino_impressao              integer DEFAULT 0,
    x_permitir_gerar_nota             integer DEFAULT 0,
    x_permitir_gerar_nota_sem_pratico integer DEFAULT 0,
    cd_configuracao_email             integer,
    ds_email_nome_conta               varchar(100),
    ds_email_senha                    varchar(100),
    ds_cabecalho_email                varchar(1000),
    ds_rodape_email                   varchar(1000),
    x_fechar_email                    integer DEFAULT 0,
    ds_smtp                           varchar(100),
    x_ssl                             integer DEFAULT 0,
    nr_porta                          integer,
    cd_usuario                        integer,
    cd_usuarioat                      integer,
    dt_cadastro                       timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao                    timestamp(3)
);

-- The user's shortcut keys (System.Windows.Forms.Keys codes).
CREATE TABLE dbo.tbl_usuarios_teclas (
    cd_codusuario integer PRIMARY KEY REFERENCES dbo.tbl_usuarios (cd_codusuario),
    cd_novo       integer,
    cd_editar     integer,
    cd_excluir    integer,
    cd_pesquisar  integer,
    cd_imprimir   integer,
    cd_salvar     integer,
    cd_cancelar   integer,
    cd_ajuda      integer,
    cd_infotab    integer,
    cd_sair       integer,
    cd_campo_pesq integer
);

-- Sessions: one row per login, matched at logout on user, server session id and application. Whole seconds,
-- because the closing matches DT_LOGIN against its text.
CREATE TABLE dbo.tbl_usuarios_login (
    cd_login      serial PRIMARY KEY,
    cd_usuario    integer NOT NULL,
    cd_spid       integer NOT NULL,
    ds_aplicativo varchar(100),
    dt_login      timestamp(0) NOT NULL,
    dt_logout     timestamp(0)
);

-- System defaults, per user (the first row is the installation's).
CREATE TABLE dbo.tbl_configuracoes_padrao_sistema (
    cd_usuario                        integer PRIMARY KEY,
    x_validar_clientes_filial         integer DEFAULT 0,
    nr_configuracao_colunas_pesquisas integer DEFAULT 0,
    x_unidade_produtiva_obrigatoria   integer DEFAULT 0
);

-- The licence row: Mivorio id and reseller code, ciphered. Empty here: no licence key of any kind.
CREATE TABLE dbo.tbl_configuracoes_personalizacao (
    cd_id              serial PRIMARY KEY,
    cd_id_mivorio      varchar(200),
    cd_revenda_mivorio varchar(200)
);

-- The program's screens (Administração > Programas): the permissions and the searches go by DS_NOMEFORM.
CREATE TABLE dbo.tbl_formularios (
    cd_formulario              serial PRIMARY KEY,
    cd_modulo                  integer DEFAULT 0,
    ds_formulario              varchar(100),
    ds_nomeform                varchar(100) NOT NULL UNIQUE,
    x_status                   integer DEFAULT 1,
    x_campo_pesquisa           integer DEFAULT 0,
    x_utiliza_dados_adicionais integer DEFAULT 0,
    x_exibir_grupo_relatorios  integer DEFAULT 0,
    cd_origem_formulario       integer DEFAULT 0,
    cd_usuario                 integer,
    cd_usuarioat               integer,
    dt_cadastro                timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao             timestamp(3)
);

-- What each user may do on each screen.
CREATE TABLE dbo.tbl_usuarios_permissoes (
    cd_codusuario integer NOT NULL REFERENCES dbo.tbl_usuarios (cd_codusuario),
    cd_formulario integer NOT NULL REFERENCES dbo.tbl_formularios (cd_formulario),
    x_incluir     integer DEFAULT 0,
    x_alterar     integer DEFAULT 0,
    x_excluir     integer DEFAULT 0,
    PRIMARY KEY (cd_codusuario, cd_formulario)
);

-- The e-mails sent from frm_Email (one row for the whole recipient text) and their attached files.
CREATE TABLE dbo.tbl_email_enviado (
    cd_email              serial PRIMARY KEY,
    ds_assunto            varchar(200),
    ds_email_destinatario varchar(1000),
    ds_email_remetente    varchar(150),
    ds_mensagem           text,
    x_enviado_sucesso     integer DEFAULT 0,
    cd_usuario            integer,
    cd_usuarioat          integer,
    dt_cadastro           timestamp(3) DEFAULT LOCALTIMESTAMP(3)
);

CREATE TABLE dbo.tbl_email_enviado_anexo (
    cd_email        integer NOT NULL REFERENCES dbo.tbl_email_enviado (cd_email),
    cd_item         integer NOT NULL,
    ds_nome_arquivo varchar(100),
    im_anexo        bytea,
    PRIMARY KEY (cd_email, cd_item)
);
