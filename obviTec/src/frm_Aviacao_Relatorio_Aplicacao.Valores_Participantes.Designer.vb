Partial Class frm_Aviacao_Relatorio_Aplicacao
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_Valor_Unitario As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txt_Valor_Desconto As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txt_Servico As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt_Numero_Relatorio As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Status As System.Windows.Forms.Label
    Friend WithEvents lbl_Servico As System.Windows.Forms.Label
    Friend WithEvents lbl_Cliente As System.Windows.Forms.Label
    Friend WithEvents btn_Cliente As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txt_Cliente As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Executor As System.Windows.Forms.Label
    Friend WithEvents btn_Executor As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txt_Executor As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Piloto As System.Windows.Forms.Label
    Friend WithEvents btn_Piloto As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txt_Piloto As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Responsavel As System.Windows.Forms.Label
    Friend WithEvents btn_Responsavel As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txt_Responsavel As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Cultura As System.Windows.Forms.Label
    Friend WithEvents btn_Cultura As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txt_Cultura As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Aeronave As System.Windows.Forms.Label
    Friend WithEvents btn_Aeronave As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txt_Aeronave As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Equipe As System.Windows.Forms.Label
    Friend WithEvents btn_Equipe As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txt_Equipe As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Tipo_Servico As System.Windows.Forms.Label
    Friend WithEvents btn_Tipo_Servico As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
End Class
