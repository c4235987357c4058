''' <summary>
''' The silos registration behind Cadastros > Silos. frm_PesqLog_Alteracoes reads its code from lbl_Cod.
''' </summary>
Public Class frm_Cereais_Silos
    Inherits frm_Cadastro_Basico

    Public Sub New()
        MyBase.New("TBL_CEREAIS_SILOS", "CD_SILO", "DS_SILO", "Cadastro de Silos", Function() frm_PesqCereais_Silos)
        Me.Name = "frm_Cereais_Silos"
        Define_Relatorio("rel_Cereais_Silos.lay", "RELAÇÃO DE SILOS CADASTRADOS.", "Relatório de Silos Cadastrados")
    End Sub

End Class
