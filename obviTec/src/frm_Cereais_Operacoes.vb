Imports ADODB
Imports nMivorio.TabOrder
Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Repositorio.Financeiro
Imports Mivorio.Empresarial.Utilitarios

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Cereais_Operacoes
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees that the base Form releases its window handle and child
        ' controls even if disposing the component container throws.
        Try
            ' The components container is only disposed on an explicit Dispose call (disposing
            ' True). It may be Nothing if no designer component needed one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets handler methods in other parts of this partial class
    ''' attach to their events through Handles clauses.
    ''' </summary>
    Friend WithEvents txt_Serie_Padrao_NF As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmb_Permitir_Qtde_Entrada_Zero As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmb_NFP As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Historico_Alteracoes As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmb_Calcula_Vl_Indice As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmb_Permite_Qtde_Superior_do_Estoque As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmb_Controla_Contrato As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmb_Ticket_Devolucao As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmb_Metodo_Calcular_Descontos As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmb_Obriga_Info_Reporte As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmb_Obriga_Safra As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cmb_Permite_Alterar_Valor_Unitario As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtTabelaContabil As TextBox
    Friend WithEvents btnTabelaContabil As Button
    Friend WithEvents lblTabelaContabil As Label
    Friend WithEvents txtTipoDocumentoSaida As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents btnTipoDocumentoSaida As Button
    Friend WithEvents lblTipoDocumentoSaida As Label
    Friend WithEvents lblCarteira As Label
    Friend WithEvents btnCarteira As Button
    Friend WithEvents Label25 As Label
    Friend WithEvents txtCarteira As TextBox
    Friend WithEvents lblFormaPagamento As Label
    Friend WithEvents btnFormaPagamento As Button
    Friend WithEvents Label26 As Label
    Friend WithEvents txtFormaPagamento As TextBox
    Friend WithEvents txtTipoDocumentoEntrada As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents btnTipoDocumentoEntrada As Button
    Friend WithEvents lblTipoDocumentoEntrada As Label
    Friend WithEvents cmbTipoOperacao As ComboBox
    Friend WithEvents Label28 As Label
    Friend WithEvents cmbSugestaoValor As ComboBox
    Friend WithEvents Label29 As Label

#Region "Deckarações"

    ''' <summary>
    ''' Both recordsets are created as field initializers, so they already exist (not Nothing)
    ''' before any code in the constructor runs. They still have to be opened before rows can be
    ''' read.
    ''' </summary>
    Private TbOperacoes As Recordset = New Recordset
    Private TbPermissoes As Recordset = New Recordset

    ''' <summary>
    ''' Both arrays are declared with upper bound 0, so each holds exactly one element until it is
    ''' resized with ReDim.
    ''' </summary>
    Private Vetor_Dados_Atual(0) As String
    Private Vetor_Dados_Anterior(0) As String

    ''' <summary>
    ''' The repository is built once for each form instance from the shared instance returned by
    ''' ObterInstancia. ReadOnly prevents it from being replaced after construction.
    ''' </summary>
    Private ReadOnly _repositorioFinanceiro As FinanceiroRepositorio = New FinanceiroRepositorio(RepositorioBaseEmpresarial.ObterInstancia)

#End Region

    ''' <summary>
    ''' VB runs the field initializers above before this body, so the recordsets and repository are
    ''' ready by the time InitializeComponent creates the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
