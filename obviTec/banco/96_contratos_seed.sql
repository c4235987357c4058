-- Registrations the client and contract screens need for a first use: states and cities (with their IBGE codes,
-- which the CEP lookup matches), an economic activity, grain products, a producer with a productive unit, the
-- company's royalty rate, the branch's contract operations and the payment methods' instalment plans.
-- Codes come from the sequences, so rows other parts' seeds put in the same tables keep theirs.

INSERT INTO dbo.tbl_endereco_estados (ds_estado, ds_uf, cd_ibge) VALUES
    ('RIO GRANDE DO SUL', 'RS', 43), ('SANTA CATARINA', 'SC', 42), ('PARANA', 'PR', 41), ('SAO PAULO', 'SP', 35);

INSERT INTO dbo.tbl_endereco_cidades (ds_cidade, ds_uf, cd_estado, cd_rais, x_estrangeira)
SELECT c.ds_cidade, c.ds_uf, (SELECT s.cd_estado FROM dbo.tbl_endereco_estados s WHERE s.ds_uf = c.ds_uf), c.cd_rais, 0
FROM (VALUES ('PASSO FUNDO', 'RS', 4314100), ('CARAZINHO', 'RS', 4304705), ('CRUZ ALTA', 'RS', 4306106), ('PORTO ALEGRE', 'RS', 4314902),
             ('CHAPECO', 'SC', 4204202), ('CASCAVEL', 'PR', 4104808), ('SAO PAULO', 'SP', 3550308)) AS c (ds_cidade, ds_uf, cd_rais);

INSERT INTO dbo.tbl_atividade_federal (ds_atividade_federal) VALUES
    ('CULTIVO DE SOJA'), ('CULTIVO DE MILHO'), ('ARMAZENAMENTO');

INSERT INTO dbo.tbl_materiais (ds_material, ds_abreviatura, ds_unidade, x_servico, x_ativo, cd_usuario, cd_usuarioat) VALUES
    ('SOJA EM GRAOS', 'SOJA', 'KG', 0, 1, 1, 1),
    ('MILHO EM GRAOS', 'MILHO', 'KG', 0, 1, 1, 1),
    ('TRIGO EM GRAOS', 'TRIGO', 'KG', 0, 1, 1, 1);

-- A rural producer (valid CPF 529.982.247-25) with one productive unit.
INSERT INTO dbo.tbl_entidades (cd_filial, ds_entidade, ds_fantasia, nr_cpfcnpj, nr_ie, nr_cep, cd_cidade, ds_endereco, nr_numero, ds_bairro,
                               al_funrural, al_senar, x_cliente, x_produtor_rural, x_ativo, cd_usuario, cd_usuarioat)
SELECT 1, 'JOAO DA SILVA', 'JOAO DA SILVA', '529.982.247-25', 'ISENTO', '99010-000', c.cd_cidade, 'ESTRADA GERAL', 100, 'INTERIOR',
       1.2000, 0.2000, 1, 1, 1, 1, 1
FROM dbo.tbl_endereco_cidades c WHERE c.ds_cidade = 'PASSO FUNDO';

-- A second producer, to receive transfers.
INSERT INTO dbo.tbl_entidades (cd_filial, ds_entidade, ds_fantasia, nr_cpfcnpj, nr_ie, nr_cep, cd_cidade, ds_endereco, nr_numero, ds_bairro,
                               al_funrural, al_senar, x_cliente, x_produtor_rural, x_ativo, cd_usuario, cd_usuarioat)
SELECT 1, 'MARIA PRODUTORA', 'MARIA PRODUTORA', '123.456.789-09', 'ISENTO', '99500-000', c.cd_cidade, 'LINHA DOIS', 20, 'INTERIOR',
       1.2000, 0.2000, 1, 1, 1, 1, 1
FROM dbo.tbl_endereco_cidades c WHERE c.ds_cidade = 'CARAZINHO';

INSERT INTO dbo.tbl_clientes_inscricoes_produtor (cd_entidade, cd_item, ds_descricao, ds_inscricaoprodutor, ds_cep, cd_cidade, ds_endereco, ds_bairro, nr_numero, cd_usuario, cd_usuarioat)
SELECT e.cd_entidade, 1, 'FAZENDA SAO JOAO', '0123456789', e.nr_cep, e.cd_cidade, e.ds_endereco, e.ds_bairro, e.nr_numero, 1, 1
FROM dbo.tbl_entidades e WHERE e.nr_cpfcnpj = '529.982.247-25';

INSERT INTO dbo.tbl_empresas_impostos (cd_empresa, al_royaltie) VALUES (1, 2.0000);

-- A return operation (stock exit) beside the grain part's entry operation, proposed with it for new contracts.
INSERT INTO dbo.tbl_cereais_operacoes (ds_operacao, ds_operacao_relatorios, cd_estoque, cd_usuario, cd_usuarioat)
VALUES ('DEVOLUCAO DE DEPOSITO', 'DEVOLUCAO DE DEPOSITO', 2, 1, 1);
-- The transfer between producers (NR_TIPO_OPERACAO 4, the kind frm_Cereais_Transferencia_Produtor looks up).
INSERT INTO dbo.tbl_cereais_operacoes (ds_operacao, ds_operacao_relatorios, cd_estoque, nr_tipo_operacao, cd_usuario, cd_usuarioat)
VALUES ('TRANSFERENCIA ENTRE PRODUTORES', 'TRANSFERENCIA ENTRE PRODUTORES', 3, 4, 1, 1);
INSERT INTO dbo.tbl_cereais_contratos_configuracoes (cd_empresa, cd_filial, cd_operacao_devolucao, cd_operacao_contra_nota)
SELECT 1, 1, (SELECT max(cd_operacao) FROM dbo.tbl_cereais_operacoes WHERE cd_estoque = 2),
             (SELECT min(cd_operacao) FROM dbo.tbl_cereais_operacoes WHERE cd_estoque = 1);

-- Instalment plans of the payment methods: A VISTA cash; 30 DIAS one instalment; 30/60 DIAS two, 30 days apart.
UPDATE dbo.tbl_financeiro_formas_pagamento SET cd_tipo_pagamento = 0, nr_parcelas = 1, nr_dias_primeira_parcela = 0,  nr_dias_entre_parcelas = 30 WHERE ds_forma_pagamento = 'A VISTA';
UPDATE dbo.tbl_financeiro_formas_pagamento SET cd_tipo_pagamento = 1, nr_parcelas = 1, nr_dias_primeira_parcela = 30, nr_dias_entre_parcelas = 30 WHERE ds_forma_pagamento = '30 DIAS';
UPDATE dbo.tbl_financeiro_formas_pagamento SET cd_tipo_pagamento = 1, nr_parcelas = 2, nr_dias_primeira_parcela = 30, nr_dias_entre_parcelas = 30 WHERE ds_forma_pagamento = '30/60 DIAS';
-- An active payment method in three instalments, whose contracts reach the instalment screen.
INSERT INTO dbo.tbl_financeiro_formas_pagamento (ds_forma_pagamento, x_ativo, dt_cadastro, cd_tipo_pagamento, nr_parcelas, nr_dias_primeira_parcela, nr_dias_entre_parcelas)
VALUES ('30/60/90 DIAS', 1, LOCALTIMESTAMP, 1, 3, 30, 30);

-- The first user may authorize credit beyond a producer's balance.
UPDATE dbo.tbl_usuarios SET x_autoriza_credito = 1 WHERE cd_codusuario = 1;
