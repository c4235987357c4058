-- Report part: the status codes the weighing reports filter by (default filter "2;5").
SET ROLE obvitec;

INSERT INTO dbo.tbl_status (cd_status, ds_status) VALUES
    (1, 'PENDENTE'), (2, 'FINALIZADO'), (3, 'CANCELADO'), (4, 'EM ANDAMENTO'), (5, 'TRANSFERIDO');
