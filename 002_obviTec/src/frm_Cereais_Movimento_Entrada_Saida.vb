''' <summary>
''' The weighing ticket (entrada/saída de cereais). Only what the screens that fill it use: the fields the search
''' screens and the carrier/vehicle screens write into.
''' </summary>
Public Class frm_Cereais_Movimento_Entrada_Saida
End Class
