''' <summary>
''' The aviation crops behind Aviação > Cadastros > Culturas. frm_PesqLog_Alteracoes reads its code from lbl_Cod.
''' </summary>
Public Class frm_Aviacao_Cultura
    Inherits frm_Cadastro_Basico

    Public Sub New()
        MyBase.New("TBL_AVIACAO_CULTURAS", "CD_CULTURA", "DS_CULTURA", "Cadastro de Culturas - Aviação", Function() frm_PesqAviacao_Culturas)
        Me.Name = "frm_Aviacao_Cultura"
        Define_Relatorio("rel_Aviacao_Culturas.lay", "RELAÇÃO DE CULTURAS CADASTRADAS.", "Relatório de Culturas Cadastradas - Aviação")
    End Sub

End Class
