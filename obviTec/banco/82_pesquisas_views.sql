-- SEL_ views the search screens (frm_Pesq*) read, with the columns the screens select, filter and show.
-- One FROM table each (descriptions come from scalar subqueries), so PostgreSQL keeps their base columns
-- updatable. Views of the same tables that other parts define (sel_empresas_filiais, sel_aviacao_*,
-- sel_cereais_operacoes, ...) are used as they are.

-- entities (clients, suppliers, carriers): frm_PesqEntidades
CREATE VIEW dbo.sel_entidades AS
SELECT e.* FROM dbo.tbl_entidades e;

-- e-mail addresses of the entities: frm_PesqEmail_Contatos (the contact's name, else the entity's)
CREATE VIEW dbo.sel_email_contatos AS
SELECT e.cd_entidade, COALESCE(NULLIF(e.ds_contato, ''), e.ds_entidade)::varchar(100) AS ds_contato, e.ds_email
FROM dbo.tbl_entidades e
WHERE COALESCE(e.ds_email, '') <> '';

CREATE VIEW dbo.sel_entidades_origens AS
SELECT o.* FROM dbo.tbl_entidades_origens o;

CREATE VIEW dbo.sel_entidades_tipo AS
SELECT t.* FROM dbo.tbl_entidades_tipo t;

CREATE VIEW dbo.sel_entidades_classificacao AS
SELECT c.* FROM dbo.tbl_entidades_classificacao c;

CREATE VIEW dbo.sel_regiao AS
SELECT r.* FROM dbo.tbl_regiao r;

-- cities: frm_PesqCidade (DS_CIDADE/DS_UF, X_ESTRANGEIRA as frm_Clientes reads them)
CREATE VIEW dbo.sel_endereco_cidades AS
SELECT c.* FROM dbo.tbl_endereco_cidades c;

-- accounting: frm_PesqContas_Contabeis_Entidades, frm_PesqTabela_Contabil
CREATE VIEW dbo.sel_contabil_plano_contas AS
SELECT p.*,
       (SELECT e.ds_empresa FROM dbo.tbl_empresas e WHERE e.cd_empresa = p.cd_empresa) AS ds_empresa
FROM dbo.tbl_contabil_plano_contas p;

CREATE VIEW dbo.sel_contabil_tabela_contabil AS
SELECT t.* FROM dbo.tbl_contabil_tabela_contabil t;

CREATE VIEW dbo.sel_contabil_tabela_contabil_configuracao AS
SELECT i.*,
       (SELECT t.ds_tabela_contabil FROM dbo.tbl_contabil_tabela_contabil t WHERE t.cd_tabela_contabil = i.cd_tabela_contabil) AS ds_tabela_contabil,
       (SELECT p.ds_conta FROM dbo.tbl_contabil_plano_contas p WHERE p.cd_conta = i.cd_conta_credito) AS ds_conta_credito,
       (SELECT p.ds_conta FROM dbo.tbl_contabil_plano_contas p WHERE p.cd_conta = i.cd_conta_debito)  AS ds_conta_debito
FROM dbo.tbl_contabil_tabela_contabil_configuracao i;

CREATE VIEW dbo.sel_contabil_tabela_contabil_configuracao_multipla AS
SELECT c.* FROM dbo.sel_contabil_tabela_contabil_configuracao c;

-- finance: frm_PesqCarteira, frm_PesqForma_Pagamento
CREATE VIEW dbo.sel_financeiro_carteira AS
SELECT c.* FROM dbo.tbl_financeiro_carteira c;

CREATE VIEW dbo.sel_financeiro_formas_pagamento AS
SELECT f.* FROM dbo.tbl_financeiro_formas_pagamento f;

-- branch invoice series: frm_PesqFilial_Serie_NF
ALTER TABLE dbo.tbl_empresas_filiais_serie_notas ADD COLUMN IF NOT EXISTS ds_especie_nf varchar(20);
ALTER TABLE dbo.tbl_empresas_filiais_serie_notas ADD COLUMN IF NOT EXISTS nr_ultima_nota integer;
ALTER TABLE dbo.tbl_empresas_filiais_serie_notas ADD COLUMN IF NOT EXISTS cd_sintegra integer;

CREATE VIEW dbo.sel_empresas_filiais_serie_notas AS
SELECT s.*,
       (SELECT f.ds_filial FROM dbo.tbl_empresas_filiais f WHERE f.cd_filial = s.cd_filial) AS ds_filial,
       CASE s.x_ativo WHEN 1 THEN 'SIM' ELSE 'NÃO' END::varchar(3)                      AS x_ativo_extenso
FROM dbo.tbl_empresas_filiais_serie_notas s;

-- NF-e voidings: frm_PesqNFE_Inutilizacoes
CREATE VIEW dbo.sel_nfe_inutilizadas AS
SELECT n.* FROM dbo.tbl_nfe_inutilizadas n;

-- materials: frm_PesqMateriais_Grupo, frm_PesqMateriais_SubGrupo, frm_PesqMateriais_Marca
CREATE VIEW dbo.sel_materiais_grupo AS
SELECT g.* FROM dbo.tbl_materiais_grupo g;

CREATE VIEW dbo.sel_materiais_subgrupo AS
SELECT s.*,
       (SELECT g.ds_grupo FROM dbo.tbl_materiais_grupo g WHERE g.cd_grupo = s.cd_grupo) AS ds_grupo
FROM dbo.tbl_materiais_subgrupo s;

CREATE VIEW dbo.sel_materiais_marca AS
SELECT m.* FROM dbo.tbl_materiais_marca m;

-- grain registrations: frm_PesqCereais_Classes, _Variedades, _Culturas, _Silos, _Lavouras, _Areas
CREATE VIEW dbo.sel_cereais_classes AS
SELECT c.* FROM dbo.tbl_cereais_classes c;

CREATE VIEW dbo.sel_cereais_variedades AS
SELECT v.*,
       (SELECT m.ds_material FROM dbo.tbl_materiais m WHERE m.cd_material = v.cd_material) AS ds_material
FROM dbo.tbl_cereais_variedades v;

CREATE VIEW dbo.sel_cereais_culturas AS
SELECT c.* FROM dbo.tbl_cereais_culturas c;

CREATE VIEW dbo.sel_cereais_silos AS
SELECT s.* FROM dbo.tbl_cereais_silos s;

CREATE VIEW dbo.sel_cereais_lavouras AS
SELECT l.*,
       (SELECT c.ds_cultura FROM dbo.tbl_cereais_culturas c WHERE c.cd_cultura = l.cd_cultura) AS ds_cultura
FROM dbo.tbl_cereais_lavouras l;

CREATE VIEW dbo.sel_cereais_areas AS
SELECT a.* FROM dbo.tbl_cereais_areas a;

-- materials as frm_PesqMateriais and frm_PesqServico list them: one row per material and branch (the service
-- search keeps the signed-in branch's rows), with the brand's name
CREATE VIEW dbo.sel_materiais_pesquisa AS
SELECT m.*, f.cd_filial,
       (SELECT k.ds_marca FROM dbo.tbl_materiais_marca k WHERE k.cd_marca = m.cd_marca) AS ds_marca
FROM dbo.tbl_materiais m CROSS JOIN dbo.tbl_empresas_filiais f;

-- programs: frm_PesqFormularios
CREATE VIEW dbo.sel_formularios AS
SELECT f.*,
       (SELECT m.ds_modulo FROM dbo.tbl_formularios_modulos m WHERE m.cd_modulo = f.cd_modulo) AS ds_modulo
FROM dbo.tbl_formularios f;

-- aviation: frm_PesqAviacao_Equipes, frm_PesqAviacao_Tipo_Servico
CREATE VIEW dbo.sel_aviacao_equipes AS
SELECT q.* FROM dbo.tbl_aviacao_equipes q;

CREATE VIEW dbo.sel_aviacao_tipo_servico AS
SELECT t.* FROM dbo.tbl_aviacao_tipo_servico t;
