-- Base of the PostgreSQL stand-in for obviTec's SQL Server database: schema dbo, the T-SQL built-ins that
-- PostgreSQL can hold as its own objects, and the core tables (companies and their branches).
-- Loaded first by carregar.sh, as role obvitec (the owner), into the databases obvitec and obvitec_Historico_Dados.
-- Conventions for every file here: names as the code writes them (unquoted, so PostgreSQL folds them); integer codes,
-- numeric values, varchar text, timestamp dates; a column that SQL Server keeps as bit (a flag the code compares
-- with True/False, e.g. X_ATIVO, X_INCLUIR) is smallint: the ADODB stand-in hands smallint over as Boolean, as ADO
-- does with bit. T-SQL forms no object can take (CONVERT with a style, [brackets], LIKE's case-insensitivity) are
-- rewritten by ADODB.PostgreSql.Sql in stubs/ADODB.

CREATE SCHEMA IF NOT EXISTS dbo;
SET search_path = dbo, public;

-- SQL Server's datetime / smalldatetime (milliseconds, as GETDATE() gives them).
CREATE DOMAIN dbo.datetime AS timestamp(3);
CREATE DOMAIN dbo.smalldatetime AS timestamp(0);

-- GETDATE(): the server's local date and time, in milliseconds.
CREATE FUNCTION dbo.getdate() RETURNS timestamp(3) LANGUAGE sql STABLE AS $$ SELECT LOCALTIMESTAMP(3) $$;

-- LEN(): length without trailing blanks.
CREATE FUNCTION dbo.len(text) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT length(rtrim($1)) $$;
CREATE FUNCTION dbo.len(numeric) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT length($1::text) $$;

-- ISNULL(x, substitute).
CREATE FUNCTION dbo.isnull(anycompatible, anycompatible) RETURNS anycompatible LANGUAGE sql IMMUTABLE AS $$ SELECT COALESCE($1, $2) $$;

-- YEAR() / MONTH() / DAY() / SPACE().
CREATE FUNCTION dbo.year(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT extract(year FROM $1)::integer $$;
CREATE FUNCTION dbo.month(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT extract(month FROM $1)::integer $$;
CREATE FUNCTION dbo.day(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT extract(day FROM $1)::integer $$;
CREATE FUNCTION dbo.space(integer) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT repeat(' ', $1) $$;

-- IDENT_CURRENT('TBL_X'): the last identity value generated for the table, by any session (NULL before the first).
CREATE FUNCTION dbo.ident_current(tabela text) RETURNS numeric LANGUAGE plpgsql STABLE AS $$
DECLARE
    nome text := lower(replace(replace(tabela, '[', ''), ']', ''));
    seq text;
    valor bigint;
BEGIN
    IF position('.' IN nome) = 0 THEN nome := 'dbo.' || nome; END IF;
    SELECT pg_get_serial_sequence(nome, a.attname) INTO seq
      FROM pg_attribute a
     WHERE a.attrelid = nome::regclass AND a.attnum > 0 AND NOT a.attisdropped
       AND pg_get_serial_sequence(nome, a.attname) IS NOT NULL
     ORDER BY a.attnum LIMIT 1;
    IF seq IS NULL THEN RETURN NULL; END IF;
    SELECT s.last_value INTO valor FROM pg_sequences s WHERE (s.schemaname || '.' || s.sequencename)::regclass = seq::regclass;
    RETURN valor;
END $$;

-- String concatenation with + ('a' + b).
CREATE FUNCTION dbo.concatena(text, text) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT $1 || $2 $$;
CREATE OPERATOR dbo.+ (LEFTARG = text, RIGHTARG = text, FUNCTION = dbo.concatena);

-- LIKE on a number (SQL Server compares it as text; the ADODB stand-in writes LIKE as ILIKE).
CREATE FUNCTION dbo.ilike_numero(numeric, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT $1::text ILIKE $2 $$;
CREATE FUNCTION dbo.not_ilike_numero(numeric, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT $1::text NOT ILIKE $2 $$;
CREATE OPERATOR dbo.~~* (LEFTARG = numeric, RIGHTARG = text, FUNCTION = dbo.ilike_numero);
CREATE OPERATOR dbo.!~~* (LEFTARG = numeric, RIGHTARG = text, FUNCTION = dbo.not_ilike_numero);

-- SQL Server turns text into a date where a date column takes it (e.g. SET DT_X = CONVERT(CHAR(24), GETDATE(), 13)).
-- Creating casts needs a superuser: carregar.sh runs this file as postgres with SET ROLE obvitec around it.
RESET ROLE;
CREATE CAST (text AS timestamp) WITH INOUT AS ASSIGNMENT;
CREATE CAST (varchar AS timestamp) WITH INOUT AS ASSIGNMENT;
SET ROLE obvitec;

-- Companies.
CREATE TABLE dbo.tbl_empresas (
    cd_empresa          serial PRIMARY KEY,
    ds_empresa          varchar(100),
    ds_fantasia         varchar(100),
    nr_cnpj             varchar(20),
    nr_ie               varchar(20),
    nr_tipo_empresa     integer DEFAULT 0,
    ds_endereco         varchar(100),
    ds_cidade           varchar(60),
    ds_uf               varchar(2),
    x_ativa             smallint DEFAULT 1,
    cd_usuario          integer,
    cd_usuarioat        integer,
    dt_cadastro         timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao      timestamp(3) DEFAULT LOCALTIMESTAMP(3)
);

-- Branches of a company (the code's TBL_EMPRESAS_FILIAIS; the branch code is unique on its own).
CREATE TABLE dbo.tbl_empresas_filiais (
    cd_filial                        serial PRIMARY KEY,
    cd_empresa                       integer NOT NULL REFERENCES dbo.tbl_empresas (cd_empresa),
    ds_filial                        varchar(100),
    ds_fantasia                      varchar(100),
    nr_cnpj                          varchar(20),
    nr_ie                            varchar(20),
    ds_endereco                      varchar(100),
    ds_cidade                        varchar(60),
    ds_uf                            varchar(2),
    nr_casas_decimais_valor_unitario integer DEFAULT 2,
    x_ativa                          smallint DEFAULT 1,
    cd_usuario                       integer,
    cd_usuarioat                     integer,
    dt_cadastro                      timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao                   timestamp(3) DEFAULT LOCALTIMESTAMP(3)
);
