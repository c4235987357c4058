Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnu_Pesagem_Relatorios_Extrato_Produtor_Layout2 As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Diario_Pesagem As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Saldos As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Movimentacao_Produtos As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Diario_Pesagem_Produto As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Diario_Pesagem_Produto_Classe As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Diario_Pesagem_Variedade As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Diario_Pesagem_Transportador As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Diario_Pesagem_Motorista As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Diario_Pesagem_Silo As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Diario_Pesagem_Area As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Diario_Pesagem_Data As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Diario_Pesagem_Operacao As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Diario_Pesagem_Lavoura As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Movimentacao_Produtos_Entidade As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Aeronve As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Cidade As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Cliente As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Cliente_Inscricao As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Cliente_Sem_Valor As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Cliente_Socio As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Cultura As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Data As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Empresa As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Equipe As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Executor As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Piloto As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Produto As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Safra As ToolStripMenuItem
    Friend WithEvents mnu_Aviacao_Relatorios_Aviacao_Tipo_Servico As ToolStripMenuItem
End Class
