-- Contracts and clients: entities (clients, producers, carriers) with their producer registrations
-- (productive units), cities and states, activities, grain contracts (RCV) with their instalments,
-- fiscal notes and branch settings, the payable titles an invoiced contract posts, company taxes.
-- Columns as frm_Clientes, frm_Contratos, FrmContratoRcvPendente and the maker's contract classes write them.

CREATE TABLE dbo.tbl_endereco_estados (
    cd_estado  serial PRIMARY KEY,
    ds_estado  varchar(60),
    ds_uf      varchar(2) NOT NULL,
    cd_ibge    integer
);

CREATE TABLE dbo.tbl_endereco_cidades (
    cd_cidade      serial PRIMARY KEY,
    ds_cidade      varchar(60),
    ds_uf          varchar(2),
    cd_estado      integer,
    cd_rais        integer,
    x_estrangeira  integer DEFAULT 0
);

CREATE TABLE dbo.tbl_atividade_federal (
    cd_atividade_federal serial PRIMARY KEY,
    ds_atividade_federal varchar(100)
);

CREATE TABLE dbo.tbl_entidades (
    cd_entidade                     serial PRIMARY KEY,
    cd_filial                       integer,
    ds_filial_entidade              varchar(100),
    ds_entidade                     varchar(100),
    ds_fantasia                     varchar(100),
    nr_cpfcnpj                      varchar(20),
    nr_cpfcnpj_sem_formato          varchar(20),
    nr_ie                           varchar(20),
    nr_ie_produtor_rural            varchar(20),
    nr_ie_substituto                varchar(20),
    nr_ie_suframa                   varchar(20),
    nr_inscmunicipal                varchar(20),
    nr_rg                           varchar(20),
    nr_crea                         varchar(20),
    nr_inss                         varchar(20),
    nr_pis                          varchar(20),
    nr_registro_estadual            varchar(20),
    nr_taf                          varchar(20),
    ds_rntrc                        varchar(20),
    nr_cep                          varchar(10),
    cd_cidade                       integer,
    ds_endereco                     varchar(100),
    nr_numero                       integer,
    ds_letra                        varchar(5),
    nr_caixapostal                  varchar(10),
    ds_complemento                  varchar(60),
    ds_bairro                       varchar(60),
    nr_ddd                          varchar(5),
    nr_telefone                     varchar(15),
    nr_fax                          varchar(15),
    nr_celular                      varchar(15),
    cd_operadora                    integer,
    ds_home_page                    varchar(100),
    ds_email                        varchar(150),
    ds_contato                      varchar(60),
    cd_regiao                       integer,
    cd_origem                       integer,
    cd_atividade_federal            integer,
    cd_tipo                         integer,
    cd_classificacao                integer,
    cd_vendedor                     integer,
    cd_transportador                integer,
    cd_carteira                     integer,
    cd_forma_pagamento              integer,
    cd_tabela_preco                 integer,
    cd_frete                        integer,
    nr_melhor_dia                   integer DEFAULT 0,
    al_funrural                     numeric(9,4) DEFAULT 0,
    al_senar                        numeric(9,4) DEFAULT 0,
    vl_limite_credito_movimentacao  numeric(18,2) DEFAULT 0,
    nr_cep_cobranca                 varchar(10),
    cd_cidade_cobranca              integer,
    ds_endereco_cobranca            varchar(100),
    nr_numero_cobranca              integer,
    ds_letra_cobranca               varchar(5),
    nr_caixapostal_cobranca         varchar(10),
    ds_complemento_cobranca         varchar(60),
    ds_bairro_cobranca              varchar(60),
    ds_pai                          varchar(100),
    ds_mae                          varchar(100),
    ds_conjugue                     varchar(100),
    ds_empresaant                   varchar(100),
    ds_escolaridade                 varchar(60),
    ds_naturalidade                 varchar(60),
    ds_profissao                    varchar(60),
    dt_aniversario                  timestamp,
    ds_obs                          varchar(2000),
    x_cliente                       integer DEFAULT 0,
    x_fornecedor                    integer DEFAULT 0,
    x_transportador                 integer DEFAULT 0,
    x_produtor_rural                integer DEFAULT 0,
    x_faturamento_bloqueado         integer DEFAULT 0,
    x_bloquear_nf_venda             integer DEFAULT 0,
    x_tipo_proprietario             integer DEFAULT 0,
    x_estrangeira                   integer DEFAULT 0,
    x_ativo                         integer DEFAULT 1,
    cd_usuario                      integer,
    cd_usuarioat                    integer,
    dt_cadastro                     timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao                  timestamp(3) DEFAULT LOCALTIMESTAMP(3)
);

-- The CNPJ/CPF digits alone, kept beside the formatted number the screens write.
CREATE FUNCTION dbo.trg_tbl_entidades_cpfcnpj() RETURNS trigger LANGUAGE plpgsql AS $$
BEGIN
    NEW.nr_cpfcnpj_sem_formato := regexp_replace(COALESCE(NEW.nr_cpfcnpj, ''), '[^0-9]', '', 'g');
    RETURN NEW;
END $$;
CREATE TRIGGER trg_tbl_entidades_cpfcnpj BEFORE INSERT OR UPDATE ON dbo.tbl_entidades
    FOR EACH ROW EXECUTE FUNCTION dbo.trg_tbl_entidades_cpfcnpj();

-- Materials (products, services) that contracts, transfers, weighing tickets and reports name.
CREATE TABLE dbo.tbl_materiais (
    cd_material             serial PRIMARY KEY,
    ds_material             varchar(100),
    ds_abreviatura          varchar(30),
    cd_grupo                integer,
    cd_subgrupo             integer,
    cd_marca                integer,
    cd_unidade              integer,
    ds_unidade              varchar(6),
    vl_venda                numeric(18,6) DEFAULT 0,
    nr_percentual_red_icms  numeric(9,4) DEFAULT 0,
    al_ipi                  numeric(9,4) DEFAULT 0,
    nr_estoque_disponivel   numeric(18,4) DEFAULT 0,
    x_servico               integer DEFAULT 0,
    x_ativo                 integer DEFAULT 1,
    cd_usuario              integer,
    cd_usuarioat            integer,
    dt_cadastro             timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao          timestamp(3) DEFAULT LOCALTIMESTAMP(3)
);

-- Producer registrations (productive units) of an entity.
CREATE TABLE dbo.tbl_clientes_inscricoes_produtor (
    cd_id                 serial PRIMARY KEY,
    cd_entidade           integer NOT NULL,
    cd_item               integer NOT NULL,
    ds_descricao          varchar(100),
    ds_inscricaoprodutor  varchar(20),
    ds_cep                varchar(10),
    cd_cidade             integer,
    ds_endereco           varchar(100),
    ds_bairro             varchar(60),
    nr_numero             integer,
    cd_usuario            integer,
    cd_usuarioat          integer,
    dt_cadastro           timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao        timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    UNIQUE (cd_entidade, cd_item)
);

-- Grain contracts (RCV).
CREATE TABLE dbo.tbl_cereais_contratos (
    cd_contrato                     serial PRIMARY KEY,
    cd_empresa                      integer NOT NULL,
    cd_filial                       integer NOT NULL,
    cd_entidade                     integer NOT NULL,
    cd_material                     integer NOT NULL,
    cd_unidade_produtiva            integer,
    nr_tipo_contrato                integer DEFAULT 2,
    cd_status                       integer DEFAULT 1,
    dt_emissao                      timestamp,
    nr_quantidade                   numeric(18,4) DEFAULT 0,
    vl_unitario                     numeric(18,6) DEFAULT 0,
    vl_total                        numeric(18,2) DEFAULT 0,
    al_funrural                     numeric(9,4) DEFAULT 0,
    vl_funrural                     numeric(18,2) DEFAULT 0,
    x_desconto_funrural             integer DEFAULT 0,
    al_senar                        numeric(9,4) DEFAULT 0,
    vl_senar                        numeric(18,2) DEFAULT 0,
    x_desconto_senar                integer DEFAULT 0,
    al_royalties                    numeric(9,4) DEFAULT 0,
    vl_royalties                    numeric(18,2) DEFAULT 0,
    vl_total_rcv                    numeric(18,2) DEFAULT 0,
    vl_unitario_devolucao           numeric(18,6) DEFAULT 0,
    cd_frete                        integer,
    vl_frete                        numeric(18,2) DEFAULT 0,
    cd_forma_pagamento              integer,
    cd_carteira                     integer,
    cd_safra                        integer,
    cd_lavoura                      integer,
    cd_operacao_compra              integer,
    cd_operacao_devolucao           integer,
    cd_usuario_autorizou_credito    integer,
    nr_monsanto_soja                integer,
    nr_monsanto_resultado_teste     integer,
    cd_monsanto_outro_recebedor     integer,
    dt_bloqueio_saldo               timestamp,
    dt_faturamento                  timestamp,
    ds_obs                          varchar(2000),
    cd_usuario_motivo_cancelamento  integer,
    dt_motivo_cancelamento          timestamp,
    cd_usuario                      integer,
    cd_usuarioat                    integer,
    dt_cadastro                     timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao                  timestamp(3) DEFAULT LOCALTIMESTAMP(3)
);

CREATE TABLE dbo.tbl_cereais_contratos_parcelas (
    cd_contrato      integer NOT NULL REFERENCES dbo.tbl_cereais_contratos (cd_contrato) ON DELETE CASCADE,
    nr_parcela       integer NOT NULL,
    cd_carteira      integer,
    vl_parcela       numeric(18,2) DEFAULT 0,
    dt_vencimento    timestamp,
    ds_observacoes   varchar(200),
    cd_contacorrente integer,
    cd_usuario       integer,
    cd_usuarioat     integer,
    dt_cadastro      timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao   timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    PRIMARY KEY (cd_contrato, nr_parcela)
);

-- Fiscal notes tied to a contract: 1 the producer's note, 2 the return note, 3 the counter-note.
CREATE TABLE dbo.tbl_cereais_contratos_notas (
    cd_id           serial PRIMARY KEY,
    cd_contrato     integer NOT NULL REFERENCES dbo.tbl_cereais_contratos (cd_contrato) ON DELETE CASCADE,
    nr_tipo_nota    integer NOT NULL,
    nr_nota         integer,
    ds_serie        varchar(5),
    dt_emissao      timestamp,
    ds_chave_acesso varchar(44),
    vl_nota         numeric(18,2) DEFAULT 0,
    cd_usuario      integer,
    dt_cadastro     timestamp(3) DEFAULT LOCALTIMESTAMP(3)
);

-- Operations a branch proposes for new contracts.
CREATE TABLE dbo.tbl_cereais_contratos_configuracoes (
    cd_empresa              integer NOT NULL,
    cd_filial               integer NOT NULL,
    cd_operacao_devolucao   integer,
    cd_operacao_contra_nota integer,
    PRIMARY KEY (cd_empresa, cd_filial)
);

-- Payable titles (an invoiced contract posts one, with the contract's instalments).
CREATE TABLE dbo.tbl_financeiro_titulos_apagar (
    cd_lancamento      serial PRIMARY KEY,
    cd_empresa         integer,
    cd_filial          integer,
    cd_fornecedor      integer,
    cd_carteira        integer,
    cd_forma_pagamento integer,
    nr_documento       integer,
    nr_parcelas        integer DEFAULT 0,
    vl_titulo          numeric(18,2) DEFAULT 0,
    cd_rcv             integer,
    ds_especie         varchar(10),
    ds_obs             varchar(2000),
    dt_emissao         timestamp,
    dt_lancamento      timestamp,
    cd_usuario         integer,
    cd_usuarioat       integer,
    dt_cadastro        timestamp(3),
    dt_atualizacao     timestamp(3)
);

CREATE TABLE dbo.tbl_financeiro_titulos_apagar_parcelas (
    cd_lancamento                   integer NOT NULL REFERENCES dbo.tbl_financeiro_titulos_apagar (cd_lancamento) ON DELETE CASCADE,
    nr_parcela                      integer NOT NULL,
    cd_carteira                     integer,
    vl_parcela                      numeric(18,2) DEFAULT 0,
    vl_saldo                        numeric(18,2) DEFAULT 0,
    dt_vencimento                   timestamp,
    ds_obs                          varchar(200),
    cd_id_conta_analise_credito_dda integer,
    cd_usuario                      integer,
    cd_usuarioat                    integer,
    dt_cadastro                     timestamp(3),
    dt_atualizacao                  timestamp(3),
    PRIMARY KEY (cd_lancamento, nr_parcela)
);

-- A title's instalment count follows the instalments registered one by one; the contract screen switches
-- this trigger off while it copies a contract's instalments, so such a title keeps the count it was posted with.
CREATE FUNCTION dbo.trg_tbl_financeiro_titulos_apagar_parcelas_reginserir() RETURNS trigger LANGUAGE plpgsql AS $$
BEGIN
    UPDATE dbo.tbl_financeiro_titulos_apagar SET nr_parcelas = nr_parcelas + 1 WHERE cd_lancamento = NEW.cd_lancamento;
    RETURN NEW;
END $$;
CREATE TRIGGER trg_tbl_financeiro_titulos_apagar_parcelas_reginserir AFTER INSERT ON dbo.tbl_financeiro_titulos_apagar_parcelas
    FOR EACH ROW EXECUTE FUNCTION dbo.trg_tbl_financeiro_titulos_apagar_parcelas_reginserir();

-- A company's tax rates.
CREATE TABLE dbo.tbl_empresas_impostos (
    cd_empresa  integer PRIMARY KEY,
    al_royaltie numeric(9,4) DEFAULT 0
);

-- Columns other parts' tables need for these screens.
ALTER TABLE dbo.tbl_financeiro_formas_pagamento ADD COLUMN IF NOT EXISTS cd_tipo_pagamento integer DEFAULT 0;
ALTER TABLE dbo.tbl_financeiro_formas_pagamento ADD COLUMN IF NOT EXISTS nr_parcelas integer DEFAULT 1;
ALTER TABLE dbo.tbl_financeiro_formas_pagamento ADD COLUMN IF NOT EXISTS nr_dias_primeira_parcela integer DEFAULT 0;
ALTER TABLE dbo.tbl_financeiro_formas_pagamento ADD COLUMN IF NOT EXISTS nr_dias_entre_parcelas integer DEFAULT 30;
ALTER TABLE dbo.tbl_fretes ADD COLUMN IF NOT EXISTS nr_modalidade_frete_sped integer;
ALTER TABLE dbo.tbl_fretes ADD COLUMN IF NOT EXISTS nr_modalidade_nfe integer;
ALTER TABLE dbo.tbl_usuarios ADD COLUMN IF NOT EXISTS x_autoriza_credito integer DEFAULT 0;
ALTER TABLE dbo.tbl_empresas ADD COLUMN IF NOT EXISTS x_gera_conta_ctb_automatica integer DEFAULT 0;
ALTER TABLE dbo.tbl_empresas ADD COLUMN IF NOT EXISTS ds_classificacao_conta_clientes varchar(30);

-- CNPJ/CPF comparisons of the carrier screen: the text without punctuation, and only its digits.
CREATE FUNCTION dbo.limpar_cnpj_alfanumerico(text) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT regexp_replace(COALESCE($1, ''), '[^0-9A-Za-z]', '', 'g') $$;
CREATE FUNCTION dbo.numeros_string(text) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT regexp_replace(COALESCE($1, ''), '[^0-9]', '', 'g') $$;

-- Contacts of an entity (nMivorioEmpresarial.frm_Contatos).
CREATE TABLE dbo.tbl_entidades_contatos (
    cd_entidade integer NOT NULL,
    cd_item     integer NOT NULL,
    ds_contato  varchar(100),
    ds_cargo    varchar(60),
    nr_telefone varchar(20),
    ds_email    varchar(150),
    PRIMARY KEY (cd_entidade, cd_item)
);

-- Vehicles of carriers (frmTransportadorVeiculos) and their models.
CREATE TABLE dbo.tbl_entidades_veiculos_modelos (
    cd_modelo_veiculo serial PRIMARY KEY,
    ds_modelo_veiculo varchar(60),
    ds_marca_veiculo  varchar(60)
);

CREATE TABLE dbo.tbl_entidades_veiculos (
    cd_veiculo                   serial PRIMARY KEY,
    cd_transportador             integer,
    cd_proprietario              integer,
    ds_veiculo                   varchar(100),
    nr_placa                     varchar(10),
    cd_uf_placa                  integer,
    nr_placa_reboque             varchar(10),
    cd_uf_placa_reboque          integer,
    nr_placa_reboque_extra       varchar(10),
    cd_uf_placa_reboque_extra    integer,
    nr_antt                      varchar(20),
    nr_antt_reboque              varchar(20),
    nr_antt_reboque_extra        varchar(20),
    cd_modelo_veiculo            integer,
    ds_marca_veiculo             varchar(60),
    cd_cidade                    integer,
    cd_cidade_emplacamento       integer,
    ds_motorista                 varchar(100),
    nr_cpf                       varchar(20),
    nr_rg                        varchar(20),
    nr_ano_fabricacao            integer,
    nr_ano_modelo                integer,
    nr_chassi                    varchar(30),
    nr_motor                     varchar(30),
    nr_renavam                   varchar(20),
    nr_serie                     varchar(20),
    ds_cambio                    varchar(30),
    ds_combustivel               varchar(30),
    ds_potencia                  varchar(30),
    nr_peso_bruto                numeric(18,2),
    vl_tara_veiculo              numeric(18,2),
    vl_aquisicao_veiculo         numeric(18,2),
    nr_quilometragem             numeric(18,2),
    nr_tipo_horimetro            integer,
    cd_centro_custo_saida        integer,
    cd_conta_gerencial_saida     integer,
    x_sugerir_peso_tara_veiculo  integer DEFAULT 0,
    x_ativo                      integer DEFAULT 1,
    ds_obs                       varchar(2000),
    cd_usuario                   integer,
    cd_usuarioat                 integer,
    dt_cadastro                  timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao               timestamp(3) DEFAULT LOCALTIMESTAMP(3)
);

-- Per-field settings of a form (Procedures.Configura_Campos): a field set as not editable is disabled.
CREATE TABLE dbo.tbl_formularios_campos (
    ds_nomeform  varchar(100) NOT NULL,
    ds_campo     varchar(100) NOT NULL,
    x_habilitado integer DEFAULT 1,
    PRIMARY KEY (ds_nomeform, ds_campo)
);

-- Transfers of grain between producers (frm_Cereais_Transferencia_Produtor).
CREATE TABLE dbo.tbl_cereais_transferencia_produtores (
    cd_transferencia              serial PRIMARY KEY,
    cd_empresa                    integer NOT NULL,
    cd_filial                     integer NOT NULL,
    dt_lancamento                 timestamp,
    cd_operacao                   integer,
    cd_material                   integer,
    cd_produtor_saida             integer,
    cd_produtor_entrada           integer,
    cd_unidade_produtiva_saida    integer,
    cd_unidade_produtiva_entrada  integer,
    cd_variedade                  integer,
    cd_safra                      integer,
    nr_peso                       integer DEFAULT 0,
    al_desconto                   numeric(9,4) DEFAULT 0,
    vl_desconto                   numeric(18,2) DEFAULT 0,
    vl_unitario                   numeric(18,6) DEFAULT 0,
    vl_rendimento_inteiro         integer,
    vl_rendimento_quebrado        integer,
    ds_rendimento                 varchar(30),
    nr_monsanto_soja              integer,
    nr_monsanto_resultado_teste   integer,
    cd_monsanto_outro_recebedor   integer,
    ds_obs                        varchar(2000),
    cd_usuario                    integer,
    cd_usuarioat                  integer,
    dt_cadastro                   timestamp(3) DEFAULT LOCALTIMESTAMP(3),
    dt_atualizacao                timestamp(3) DEFAULT LOCALTIMESTAMP(3)
);

-- "Other notes" postings (the notes a transfer between producers generates) and their items.
CREATE TABLE dbo.tbl_outras_notas (
    cd_lancamento              serial PRIMARY KEY,
    cd_tipo_documento          integer,
    cd_transferencia_produtor  integer,
    cd_empresa                 integer,
    cd_filial                  integer,
    cd_entidade                integer,
    cd_transportador           integer,
    cd_status                  integer DEFAULT 0,
    cd_status_nfe              integer DEFAULT 0,
    cd_serie                   integer,
    cd_carteira                integer,
    cd_forma_pagamento         integer,
    cd_frete                   integer,
    cd_cereal                  integer,
    cd_veiculo                 integer,
    cd_tabela_contabil         integer,
    cd_unidade_produtiva       integer,
    vl_royaltie                numeric(18,2) DEFAULT 0,
    vl_senar                   numeric(18,2) DEFAULT 0,
    vl_total                   numeric(18,2) DEFAULT 0,
    ds_obs                     varchar(2000),
    dt_emissao                 timestamp,
    dt_lancamento              timestamp,
    cd_usuario                 integer,
    cd_usuarioat               integer,
    dt_cadastro                timestamp(3),
    dt_atualizacao             timestamp(3)
);

CREATE TABLE dbo.tbl_outras_notas_itens (
    cd_lancamento               integer NOT NULL REFERENCES dbo.tbl_outras_notas (cd_lancamento) ON DELETE CASCADE,
    cd_item                     integer NOT NULL,
    cd_vendedor                 integer,
    cd_material                 integer,
    cd_cme                      integer,
    cd_lote                     integer,
    ds_material                 varchar(100),
    ds_unidade                  varchar(6),
    ds_cme                      varchar(100),
    ds_informacao_adicional_nfe varchar(500),
    al_funrural                 numeric(9,4) DEFAULT 0,
    al_senar                    numeric(9,4) DEFAULT 0,
    nr_quantidade               numeric(18,4) DEFAULT 0,
    vl_unitario                 numeric(18,6) DEFAULT 0,
    vl_total                    numeric(18,2) DEFAULT 0,
    vl_royaltie                 numeric(18,2) DEFAULT 0,
    vl_senar                    numeric(18,2) DEFAULT 0,
    cd_usuario                  integer,
    cd_usuarioat                integer,
    dt_cadastro                 timestamp(3),
    dt_atualizacao              timestamp(3),
    PRIMARY KEY (cd_lancamento, cd_item)
);

-- Units of measure of materials, and a material's accounting table per document type.
CREATE TABLE dbo.tbl_materiais_unidades (
    cd_unidade     serial PRIMARY KEY,
    ds_unidade     varchar(60),
    ds_abreviatura varchar(6)
);

CREATE TABLE dbo.tbl_materiais_tabela_contabil (
    cd_material        integer NOT NULL,
    cd_tipodocumento   integer NOT NULL,
    cd_tabela_contabil integer,
    PRIMARY KEY (cd_material, cd_tipodocumento)
);

-- A document type's stock nature and direction (1 entry, 2 exit), as the transfer notes read them.
ALTER TABLE dbo.tbl_tipo_documentos ADD COLUMN IF NOT EXISTS cd_cme integer;
ALTER TABLE dbo.tbl_tipo_documentos ADD COLUMN IF NOT EXISTS nr_entrada_saida integer DEFAULT 0;
