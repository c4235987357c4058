Partial Class frm_Clientes
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_Celular As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txt_Fax As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txt_Telefone As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txt_DDD As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txt_InscMunicipal As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Origem As System.Windows.Forms.Label
    Friend WithEvents btn_Origem As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txt_Origem As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Regiao As System.Windows.Forms.Label
    Friend WithEvents btn_Regiao As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txt_Regiao As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Cidade As System.Windows.Forms.Label
    Friend WithEvents btn_Cidade As System.Windows.Forms.Button
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txt_Cidade As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Atividade As System.Windows.Forms.Label
    Friend WithEvents btn_Atividade As System.Windows.Forms.Button
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txt_Atividade As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_Validar As System.Windows.Forms.Button
    Friend WithEvents btn_Contas As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txt_IE_Subs_Tributario As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txt_Suframa As System.Windows.Forms.TextBox
    Friend WithEvents btn_Gerar_Contas_Clientes As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_Mascara_IE As System.Windows.Forms.ToolStripButton
    Friend WithEvents gb_EnderecoCobranca As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_Cidade_Cobranca As System.Windows.Forms.Label
    Friend WithEvents btn_Cidade_Cobranca As System.Windows.Forms.Button
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txt_Cidade_Cobranca As System.Windows.Forms.TextBox
    Friend WithEvents txt_CEP_Cobranca As System.Windows.Forms.TextBox
End Class
