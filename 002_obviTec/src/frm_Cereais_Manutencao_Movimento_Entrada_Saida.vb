''' <summary>
''' Maintenance of weighing tickets. Only what the screens that fill it use: the company field the company search
''' writes into and the record code the change log reads.
''' </summary>
Public Class frm_Cereais_Manutencao_Movimento_Entrada_Saida
End Class
