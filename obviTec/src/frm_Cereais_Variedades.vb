''' <summary>
''' The varieties registration behind Cadastros > Variedades, each of one product. The product search hands its choice to txt_Produto/lbl_Produto; frm_PesqLog_Alteracoes reads lbl_Cod.
''' </summary>
Public Class frm_Cereais_Variedades
    Inherits frm_Cadastro_Basico

    Friend WithEvents txt_Produto As New TextBox With {.Name = "txt_Produto"}
    Friend WithEvents lbl_Produto As New Label With {.Name = "lbl_Produto"}

    Public Sub New()
        MyBase.New("TBL_CEREAIS_VARIEDADES", "CD_VARIEDADE", "DS_VARIEDADE", "Cadastro de Variedades", Function() frm_PesqCereais_Variedades)
        Me.Name = "frm_Cereais_Variedades"
        Define_Relatorio("rel_Cereais_Variedades.lay", "RELAÇÃO DE VARIEDADES CADASTRADAS.", "Relatório de Variedades Cadastradas")
        Adiciona_Relacionado("Produto:", "CD_MATERIAL", txt_Produto, lbl_Produto, "SELECT DS_MATERIAL FROM DBO.TBL_MATERIAIS WHERE CD_MATERIAL = ?", "Nenhum Produto com este Código.", Function() frm_PesqMateriais)
    End Sub

End Class
