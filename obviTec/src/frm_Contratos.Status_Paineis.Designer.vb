Imports System.Windows.Forms
Partial Class frm_Contratos
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnCancelarFaturamento As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnAtualizarStatus As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnVoltarStatus As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDetalhamento As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btnDetalhamentoDeParcelas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlOperacaoDevolucao As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtOperacaoDevolucao As System.Windows.Forms.TextBox
    Friend WithEvents btnOperacaoDevolucao As System.Windows.Forms.Button
    Friend WithEvents lblOperacaoDevolucao As System.Windows.Forms.Label
    Friend WithEvents pnlOperacaoCompra As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtOperacaoCompra As System.Windows.Forms.TextBox
    Friend WithEvents btnOperacaoCompra As System.Windows.Forms.Button
    Friend WithEvents lblOperacaoCompra As System.Windows.Forms.Label
    Friend WithEvents pnlSafra As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtSafra As System.Windows.Forms.TextBox
    Friend WithEvents btnSafra As System.Windows.Forms.Button
    Friend WithEvents lblSafra As System.Windows.Forms.Label
    Friend WithEvents pnlValorUnitarioDevolucao As System.Windows.Forms.Panel
    Friend WithEvents txtValorUnitarioDevolucao As System.Windows.Forms.TextBox
    Friend WithEvents lbValorUnitarioDevolucao As System.Windows.Forms.Label
    Friend WithEvents pnlTipoFrete As Panel
    Friend WithEvents Label20 As Label
    Friend WithEvents txtFrete As TextBox
    Friend WithEvents btnFrete As Button
    Friend WithEvents lblFrete As Label
    Friend WithEvents pnlValorFrete As Panel
    Friend WithEvents txtValorFrete As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents lblNotaProdutor As Label
    Friend WithEvents lblNotaContra As Label
    Friend WithEvents lblNotaDevolucao As Label
    Friend WithEvents lblDataBloqueio As Label
    Friend WithEvents pnl_SojaMontanto As Panel
    Friend WithEvents Label25 As Label
    Friend WithEvents cmb_Soja_Monsanto As ComboBox
    Friend WithEvents pnl_ResultadoTestes As Panel
    Friend WithEvents Label26 As Label
    Friend WithEvents cmb_Resultado_Teste As ComboBox
    Friend WithEvents pnlLavoura As Panel
    Friend WithEvents pnl_OutroRecebedor As Panel
    Friend WithEvents txt_Cod_Outro_Recebedor As TextBox
    Friend WithEvents btn_Entidade_Monsanto As Button
    Friend WithEvents Label27 As Label
    Friend WithEvents lblOutroRecebedor As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents txtLavoura As TextBox
    Friend WithEvents lblLavoura As Label
End Class
