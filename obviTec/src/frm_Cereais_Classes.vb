''' <summary>
''' The classes registration behind Cadastros > Classes. frm_PesqLog_Alteracoes reads its code from lbl_Cod.
''' </summary>
Public Class frm_Cereais_Classes
    Inherits frm_Cadastro_Basico

    Public Sub New()
        MyBase.New("TBL_CEREAIS_CLASSES", "CD_CLASSE", "DS_CLASSE", "Cadastro de Classes", Function() frm_PesqCereais_Classes)
        Me.Name = "frm_Cereais_Classes"
        Define_Relatorio("rel_Cereais_Classes.lay", "RELAÇÃO DE CLASSES CADASTRADAS.", "Relatório de Classes Cadastradas")
    End Sub

End Class
