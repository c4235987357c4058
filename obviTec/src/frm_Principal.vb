' Declares, as one part of the main form's partial class, the menu items, toolbar buttons and
' loading indicator that the form wires through WithEvents, along with a set of Shared fields. The
' Shared fields hold report parameters and report form references in a single copy for the whole
' process. Code that sets them before opening a report and code that reads them afterwards
' therefore share that one state. Two private fields keep a service and a repository for this form
' instance and hold Nothing until some code assigns them.
Imports Mivorio.Empresarial.Negocios.Integracoes.Nps
Imports Mivorio.Empresarial.Repositorio.Empresa

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers declared with Handles on these fields attach automatically.
    ''' Assigning a new item to a field at run time moves those handlers to the new item and
    ''' detaches them from the old one.
    ''' </summary>
    Friend WithEvents mnu_Pesagem_Relatorios_Saldos_Entidade As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Saldos_Produto As ToolStripMenuItem
    Friend WithEvents mnu_Administracao_Configuracao_Balanca As ToolStripMenuItem
    Friend WithEvents mnu_Ajuda As ToolStripMenuItem
    Friend WithEvents mnu_Ajuda_SuporteOnLine As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Ticket_Manutencao As ToolStripMenuItem
    Friend WithEvents mnu_Cadastros_Variacao_Precos As ToolStripMenuItem
    Friend WithEvents mnu_Cadastros_Contratos As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents mnu_Pesagem_Relatorios_Saldos_Contratos As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorio_Reporte_Mensal As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorio_Reporte_Mensal_Produtor As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Extrato_Produtor_Descontos As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Extrato_Produtor_Produtividade As ToolStripMenuItem
    Friend WithEvents mnu_Descontos As ToolStripMenuItem
    Friend WithEvents mnuConfiguracoesContratoRCV As ToolStripMenuItem
    Friend WithEvents ContratoRCVPendenteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnContrato As ToolStripButton
    Friend WithEvents ContratosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tsmContratos As ToolStripMenuItem
    Friend WithEvents mnu_Pesagem_Relatorios_Diario_Pesagem_Deposito As ToolStripMenuItem
    Friend WithEvents DevoluçãoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tsmManutencaoTicket As ToolStripMenuItem
    Friend WithEvents tsmImportacaoDescontoS21 As ToolStripMenuItem
    Friend WithEvents tsmManutencaoDescontos As ToolStripMenuItem
    Friend WithEvents btnAssistenteIA As ToolStripButton
    Friend WithEvents Loading As MRG.Controls.UI.LoadingCircleToolStripMenuItem

    ''' <summary>
    ''' Both dates are kept as String rather than Date, so whatever writes them and whatever reads
    ''' them must agree on the format. Because they are Shared, every report opened later in the
    ''' process sees the last value written.
    ''' </summary>
    Public Shared Dt_Final_Relatorios, Dt_Inicial_Relatorios As String
    ''' <summary>
    ''' This is a Long, not a Boolean, so code reading it must compare against the same numeric
    ''' values its writers use.
    ''' </summary>
    Public Shared X_Sintetico_Relatorios As Long
    Public Shared Nr_Pagina_Relatorios As String
    Public Shared Pr_Juros_Relatorios As String
    Public Shared Ds_Valor_Filtro_Inventario As String
    ''' <summary>
    ''' Each report form reference is Shared, so only one instance per field is remembered for the
    ''' whole process. A field holds Nothing until assigned, and a form that has been closed and
    ''' disposed stays referenced here unless the field is cleared.
    ''' </summary>
    Public Shared frm_Rel_Agricola_Extrato_Produtor_Layout_1 As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Extrato_Produtor_Layout_2 As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Diario_Pesagem_Data As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Diario_Pesagem_Produto As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Diario_Pesagem_Produto_Classe As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Diario_Pesagem_Area As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Diario_Pesagem_Silo As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Diario_Pesagem_Variedade As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Diario_Pesagem_Transportador As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Diario_Pesagem_Motorista As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Diario_Pesagem_Operacao As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Diario_Pesagem_Lavoura As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Saldos_Produto As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Saldos_Contratos As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Saldos_Entidade As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Movimentacao_Produto_Entidade As frm_Rel_Agricola
    ''' <summary>
    ''' All of these share one form type, so any difference between the variants comes from how each
    ''' instance is set up, not from its type.
    ''' </summary>
    Public Shared frm_Rel_Aplicacao_Aerea_Aeronave As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Cidade As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Cliente As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Cliente_Sem_Valor As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Cliente_Socio As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Cliente_Inscricao As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Cultura As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Data As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Empresa As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Equipe As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Executor As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Piloto As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Produto As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Safra As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Aplicacao_Aerea_Tipo_Servico As frm_Rel_Aplicacao_Aerea
    Public Shared frm_Rel_Agricola_Reporte_Mensal_Produtor As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Extrato_Produtor_Descontos As frm_Rel_Agricola
    Public Shared frm_Rel_Agricola_Extrato_Produtor_Produtividade As frm_Rel_Agricola
    ''' <summary>
    ''' This field is Public and per instance, unlike the Shared fields above, so each frm_Principal
    ''' carries its own bootstrapper reference.
    ''' </summary>
    Public boot As Mivorio.Empresarial.Design.InteropBootstrapper

    ''' <summary>
    ''' These are private per-instance references that stay Nothing until assigned, so any use of
    ''' them must come after that assignment.
    ''' </summary>
    Private _npsServico As NpsServico
    Private _empresaRepositorio As EmpresaRepositorio

End Class
