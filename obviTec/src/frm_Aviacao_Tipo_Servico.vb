''' <summary>
''' The aviation service types behind Aviação > Cadastros > Tipos de Serviço. frm_PesqLog_Alteracoes reads its code from lbl_Cod.
''' </summary>
Public Class frm_Aviacao_Tipo_Servico
    Inherits frm_Cadastro_Basico

    Public Sub New()
        MyBase.New("TBL_AVIACAO_TIPO_SERVICO", "CD_TIPO", "DS_TIPO", "Cadastro de Tipos de Serviço", Function() frm_PesqAviacao_Tipo_Servico)
        Me.Name = "frm_Aviacao_Tipo_Servico"
        Define_Relatorio("rel_Aviacao_Tipo_Servico.lay", "RELAÇÃO DE TIPOS DE SERVIÇO CADASTRADOS.", "Relatório de Tipos de Serviço Cadastrados")
    End Sub

End Class
