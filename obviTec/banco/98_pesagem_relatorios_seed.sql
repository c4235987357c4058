-- The weighing diaries (frmRelatoriosDiarioPesagem, Depósito and Devolução) select the tickets by their operation's
-- type (NR_TIPO_OPERACAO, frm_Cereais_Operacoes): the seed's entry operation is a direct deposit, its return of
-- deposit a return.
SET ROLE obvitec;

UPDATE dbo.tbl_cereais_operacoes SET nr_tipo_operacao = 1 WHERE ds_operacao = 'ENTRADA PARA DEPÓSITO';
UPDATE dbo.tbl_cereais_operacoes SET nr_tipo_operacao = 2 WHERE ds_operacao = 'DEVOLUCAO DE DEPOSITO';
