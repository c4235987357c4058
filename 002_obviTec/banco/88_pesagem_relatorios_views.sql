-- The grain reports' sources, over the weighing tickets (SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA): what frm_Rel_Agricola
-- copies into TMP_CEREAIS_EXTRATO_PRODUTOR (weighing diary, producer statement, balances, product movement) and
-- TMP_CEREAIS_CONTRATOS (contract movement), filtered by period, branch, company, product, entity, operation, status,
-- class, harvest (CD_SAFRA), area, carrier, variety, field, silo, vehicle, contract. CD_TIPO is the operation's type.
SET ROLE obvitec;

CREATE VIEW dbo.sre_cereais_extrato_produtor AS
SELECT s.*,
       s.nr_tipo_operacao AS cd_tipo
FROM dbo.sel_cereais_movimento_entrada_saida s;

-- The contract movement: the tickets weighed under a contract.
CREATE VIEW dbo.sre_cereais_contratos AS
SELECT x.*
FROM dbo.sre_cereais_extrato_produtor x
WHERE x.cd_contrato IS NOT NULL;

-- What the contract movement report reads (its formula {SRE_TMP_CEREAIS_CONTRATOS.CD_USUARIO}): the user's copied rows.
CREATE VIEW dbo.sre_tmp_cereais_contratos AS
SELECT t.*
FROM dbo.tmp_cereais_contratos t;
