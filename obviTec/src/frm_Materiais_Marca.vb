''' <summary>
''' The brands registration behind Cadastros > Marcas. frm_PesqLog_Alteracoes reads its code from lbl_Cod.
''' </summary>
Public Class frm_Materiais_Marca
    Inherits frm_Cadastro_Basico

    Public Sub New()
        MyBase.New("TBL_MATERIAIS_MARCA", "CD_MARCA", "DS_MARCA", "Cadastro de Marcas", Function() frm_PesqMateriais_Marca)
        Me.Name = "frm_Materiais_Marca"
        Define_Relatorio("rel_Materiais_Marca.lay", "RELAÇÃO DE MARCAS CADASTRADAS.", "Relatório de Marcas Cadastradas")
    End Sub

End Class
