Partial Class frm_Lotes
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_NrExame_Nocivas As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents txt_NrOutras_Cultivares As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txt_NrOutras_Especies As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents txt_NrSementes_Domentes As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents txt_NrPlantulas As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents txt_NrPMS As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents txt_DtValidade_Gereminacao As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents txt_PrVigor As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents txt_NrSementes_Mortas As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btn_Importar_Doc As ToolStripButton
    Friend WithEvents pnl_Principal As Panel
    Friend WithEvents txt_Variedade As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents btn_Variedade As Button
    Friend WithEvents lbl_Variedade As Label
    Friend WithEvents txt_Marca As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents btn_Marca As Button
    Friend WithEvents lbl_Marca As Label
    Friend WithEvents lbl_Classe As Label
    Friend WithEvents btn_Classe As Button
    Friend WithEvents Label60 As Label
    Friend WithEvents txt_Classe As TextBox
    Friend WithEvents txt_Especie As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents txt_NrCertificado As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents txt_Peneira As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents txt_Safra As TextBox
End Class
