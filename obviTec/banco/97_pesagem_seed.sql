-- Weighing part: what a first ticket needs beyond the other seeds. The entry operation (1) weighs with the moisture
-- and impurity tables. Discount tables of the branch: grade
-- ranges of the registered discounts UMIDADE/IMPUREZA for SOJA, single grades (moisture, impurity, drying) for MILHO.
SET ROLE obvitec;

UPDATE dbo.tbl_cereais_operacoes SET x_usa_tabela_umidade = 1, x_usa_tabela_impureza = 1 WHERE cd_operacao = 1;

INSERT INTO dbo.tbl_cereais_tabelas_descontos (cd_material, cd_filial, x_utiliza_tabela_descontos, cd_desconto, nr_grau, nr_grau_final,
                                               vl_percentual_desconto, nr_tolerancia, cd_usuario, cd_usuarioat)
SELECT m.cd_material, 1, 1, d.cd_desconto, f.grau, f.grau_final, f.percentual, 0, 1, 1
FROM dbo.tbl_materiais m,
     (VALUES ('UMIDADE', 14.01, 18.00, 3.00), ('UMIDADE', 18.01, 25.00, 8.00),
             ('IMPUREZA', 1.01, 3.00, 1.50), ('IMPUREZA', 3.01, 10.00, 4.00)) AS f(desconto, grau, grau_final, percentual)
     JOIN dbo.tbl_cereais_descontos d ON d.ds_desconto = f.desconto
WHERE m.ds_material = 'SOJA EM GRAOS';

INSERT INTO dbo.tbl_cereais_tabelas_descontos (cd_material, cd_filial, x_utiliza_tabela_descontos, nr_grau, nr_pr_desconto_umidade,
                                               nr_pr_desconto_impureza, nr_pr_desconto_secagem, cd_usuario, cd_usuarioat)
SELECT m.cd_material, 1, 0, g.grau, g.umidade, g.impureza, g.secagem, 1, 1
FROM dbo.tbl_materiais m,
     (VALUES (14.00, 0.00, 0.00, 0.00), (15.00, 1.50, 1.00, 0.50), (16.00, 3.00, 2.00, 1.00)) AS g(grau, umidade, impureza, secagem)
WHERE m.ds_material = 'MILHO EM GRAOS';
