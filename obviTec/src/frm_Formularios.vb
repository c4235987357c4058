''' <summary>
''' The programs registration behind Administração > Programas (TBL_FORMULARIOS): a screen's title, its form name (the
''' permissions and searches go by it) and its module. The module search hands its choice to txt_Modulo/lbl_Modulo;
''' frm_PesqLog_Alteracoes reads lbl_Cod.
''' </summary>
Public Class frm_Formularios
    Inherits frm_Cadastro_Basico

    Friend WithEvents txt_NomeForm As New TextBox With {.Name = "txt_NomeForm", .MaxLength = 100}
    Friend WithEvents txt_Modulo As New TextBox With {.Name = "txt_Modulo"}
    Friend WithEvents lbl_Modulo As New Label With {.Name = "lbl_Modulo"}

    Public Sub New()
        MyBase.New("TBL_FORMULARIOS", "CD_FORMULARIO", "DS_FORMULARIO", "Cadastro de Programas", Function() frm_PesqFormularios)
        Me.Name = "frm_Formularios"
        Define_Relatorio("rel_Formularios.lay", "RELAÇÃO DE PROGRAMAS CADASTRADOS.", "Relatório de Programas Cadastrados")
        Adiciona_Texto("Formulário:", "DS_NOMEFORM", txt_NomeForm, "Nome do Formulário é Obrigatório.", "Formulário já Cadastrado.")
        Adiciona_Relacionado("Módulo:", "CD_MODULO", txt_Modulo, lbl_Modulo, "SELECT DS_MODULO FROM DBO.TBL_FORMULARIOS_MODULOS WHERE CD_MODULO = ?", "Nenhum Módulo com este Código.", Function() frm_PesqFormularios_Modulos)
    End Sub

End Class
