' Declares the state of a discount table form: its Windows Forms controls and the data holders it
' uses. The grid's columns cover grade, moisture, impurity and drying discount percentages,
' discount, variety, tolerance and final grade. The constructor builds every control through
' InitializeComponent. Dispose releases the designer's component container before the base form
' cleans up. Data can be held in ADODB recordsets, in OleDb and Sql adapters with datasets, or
' through a discount table repository created along with the form.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Mivorio.Empresarial.Negocios
Imports CrystalDecisions.CrystalReports.Engine
Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Repositorio.Cereais
Imports Mivorio.Empresarial.Entities
Imports Mivorio.Empresarial.Utilitarios.Excecoes

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Cereais_Tabela_Descontos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first so every WithEvents control field is assigned before any
    ''' code or event handler touches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), and
            ' components stays Nothing when the designer created no components for it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ed_DtAtualizacao As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lbl_DtAtualizacao As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ed_Usuario_Atualizou As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lbl_UsuarioAt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btn_Historico_Alteracoes As System.Windows.Forms.ToolStripButton
    Friend WithEvents txt_Variedade As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents btn_Variedade As Button
    Friend WithEvents lbl_Variedade As Label
    Friend WithEvents cmbUtilizaTabelaDescontos As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents btnDesconto As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents lblVariedade As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtDesconto As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtPerDesconto As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents btnVariedade As Button
    Friend WithEvents txtVariedade As TextBox
    Friend WithEvents dgvTabelaDescontos As DataGridView
    Friend WithEvents lblDesconto As Label
    Friend WithEvents btn_Pesquisar As ToolStripButton
    Friend WithEvents txtGrauFinal As TextBox
    Friend WithEvents Label67 As Label
    Friend WithEvents txtGrau As TextBox
    Friend WithEvents txtTolerancia As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents CD_TABELA As DataGridViewTextBoxColumn
    Friend WithEvents NR_GRAU As DataGridViewTextBoxColumn
    Friend WithEvents NR_PR_DESCONTO_UMIDADE As DataGridViewTextBoxColumn
    Friend WithEvents NR_PR_DESCONTO_IMPUREZA As DataGridViewTextBoxColumn
    Friend WithEvents NR_PR_DESCONTO_SECAGEM As DataGridViewTextBoxColumn
    Friend WithEvents CD_DESCONTO As DataGridViewTextBoxColumn
    Friend WithEvents DS_DESCONTO As DataGridViewTextBoxColumn
    Friend WithEvents VL_PERCENTUAL_DESCONTO As DataGridViewTextBoxColumn
    Friend WithEvents CD_VARIEDADE As DataGridViewTextBoxColumn
    Friend WithEvents NR_TOLERANCIA As DataGridViewTextBoxColumn
    Friend WithEvents NR_GRAU_FINAL As DataGridViewTextBoxColumn

#Region "    Objetos"

    ''' <summary>
    ''' Both recordsets are created empty with the form and hold no data until opened.
    ''' </summary>
    Private TbDescontos As New ADODB.Recordset
    Private TbPermissoes As New ADODB.Recordset

    ''' <summary>
    ''' Ds_Pesquisa and Bs_Pesquisa exist from construction, while Dt_Adapter, myDA and myDataSet
    ''' start as Nothing and must be assigned before use.
    ''' </summary>
    Private Ds_Pesquisa As New DataSet
    Private Bs_Pesquisa As New BindingSource
    Private Dt_Adapter As OleDbDataAdapter

    Private myDA As SqlDataAdapter
    Private myDataSet As DataSet

#End Region

#Region "    Variáveis"

    ''' <summary>
    ''' The Long fields default to 0 and Desc_Material to Nothing until assigned.
    ''' </summary>
    Dim Cod_Filial As Long
    Dim Cod_Material As Long
    Dim Desc_Material As String

    ''' <summary>
    ''' Each array is declared with a single slot at index 0, so storing more values needs a ReDim
    ''' first.
    ''' </summary>
    Dim Vetor_Dados_Atual(0) As String
    Dim Vetor_Dados_Anterior(0) As String

#End Region

#Region "Repositórios"
    ''' <summary>
    ''' Built once per form instance from the object RepositorioBaseEmpresarial.ObterInstancia
    ''' returns, and ReadOnly keeps it from being replaced afterwards.
    ''' </summary>
    Private ReadOnly _tabelaDescontoRepositorio As New TabelaDescontoRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
#End Region
End Class
