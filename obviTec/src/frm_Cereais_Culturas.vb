''' <summary>
''' The crops registration behind Cadastros > Culturas. frm_PesqLog_Alteracoes reads its code from lbl_Cod.
''' </summary>
Public Class frm_Cereais_Culturas
    Inherits frm_Cadastro_Basico

    Public Sub New()
        MyBase.New("TBL_CEREAIS_CULTURAS", "CD_CULTURA", "DS_CULTURA", "Cadastro de Culturas", Function() frm_PesqCereais_Culturas)
        Me.Name = "frm_Cereais_Culturas"
        Define_Relatorio("rel_Cereais_Culturas.lay", "RELAÇÃO DE CULTURAS CADASTRADAS.", "Relatório de Culturas Cadastradas")
    End Sub

End Class
