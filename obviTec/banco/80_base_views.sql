-- SEL_ views of the core tables (one FROM table each, so PostgreSQL keeps their base columns updatable).

CREATE VIEW dbo.sel_empresas AS
SELECT e.* FROM dbo.tbl_empresas e;

CREATE VIEW dbo.sel_empresas_filiais AS
SELECT f.*,
       (SELECT e.ds_empresa FROM dbo.tbl_empresas e WHERE e.cd_empresa = f.cd_empresa) AS ds_empresa
FROM dbo.tbl_empresas_filiais f;

-- The maker's branch repository names the branch table TBL_FILIAIS: the same rows under that name.
CREATE VIEW dbo.tbl_filiais AS
SELECT f.* FROM dbo.tbl_empresas_filiais f;
