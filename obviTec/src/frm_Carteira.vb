''' <summary>
''' The wallets (carteiras) registration. Only what the screens that read it use: the record code the change log
''' reads.
''' </summary>
Public Class frm_Carteira
End Class
