''' <summary>
''' The aviation teams behind Aviação > Cadastros > Equipes. frm_PesqLog_Alteracoes reads its code from lbl_Cod.
''' </summary>
Public Class frm_Aviacao_Equipes
    Inherits frm_Cadastro_Basico

    Public Sub New()
        MyBase.New("TBL_AVIACAO_EQUIPES", "CD_EQUIPE", "DS_EQUIPE", "Cadastro de Equipes", Function() frm_PesqAviacao_Equipes)
        Me.Name = "frm_Aviacao_Equipes"
        Define_Relatorio("rel_Aviacao_Equipes.lay", "RELAÇÃO DE EQUIPES CADASTRADAS.", "Relatório de Equipes Cadastradas")
    End Sub

End Class
