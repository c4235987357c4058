''' <summary>
''' The aviation teams behind Aviação > Cadastros > Equipes. frm_PesqLog_Alteracoes reads its code from lbl_Cod.
''' </summary>
Public Class frm_Aviacao_Equipes
    Inherits frm_Cadastro_Basico

    Public Sub New()
        MyBase.New("TBL_AVIACAO_EQUIPES", "CD_EQUIPE", "DS_EQUIPE", "Cadastro de Equipes", Function() frm_PesqAviacao_Equipes)
        Me.Name = "frm_Aviacao_Equipes"
    End Sub

End Class
