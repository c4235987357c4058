''' <summary>
''' The areas registration behind Cadastros > Areas. frm_PesqLog_Alteracoes reads its code from lbl_Cod.
''' </summary>
Public Class frm_Cereais_Areas
    Inherits frm_Cadastro_Basico

    Public Sub New()
        MyBase.New("TBL_CEREAIS_AREAS", "CD_AREA", "DS_AREA", "Cadastro de Áreas", Function() frm_PesqCereais_Areas)
        Me.Name = "frm_Cereais_Areas"
        Define_Relatorio("rel_Cereais_Area.lay", "RELAÇÃO DE AREAS CADASTRADAS.", "Relatório de Areas Cadastradas")
    End Sub

End Class
