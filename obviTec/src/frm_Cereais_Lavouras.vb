''' <summary>
''' The fields (lavouras) registration behind Cadastros > Lavouras, each of one crop. The crop search hands its choice to txt_Cultura/lbl_Cultura; frm_PesqLog_Alteracoes reads lbl_Cod.
''' </summary>
Public Class frm_Cereais_Lavouras
    Inherits frm_Cadastro_Basico

    Friend WithEvents txt_Cultura As New TextBox With {.Name = "txt_Cultura"}
    Friend WithEvents lbl_Cultura As New Label With {.Name = "lbl_Cultura"}

    Public Sub New()
        MyBase.New("TBL_CEREAIS_LAVOURAS", "CD_LAVOURA", "DS_LAVOURA", "Cadastro de Lavouras", Function() frm_PesqCereais_Lavouras)
        Me.Name = "frm_Cereais_Lavouras"
        Define_Relatorio("rel_Cereais_Lavouras.lay", "RELAÇÃO DE LAVOURAS CADASTRADAS.", "Relatório de Lavouras Cadastradas")
        Adiciona_Relacionado("Cultura:", "CD_CULTURA", txt_Cultura, lbl_Cultura, "SELECT DS_CULTURA FROM DBO.TBL_CEREAIS_CULTURAS WHERE CD_CULTURA = ?", "Nenhuma Cultura com este Código.", Function() frm_PesqCereais_Culturas)
    End Sub

End Class
