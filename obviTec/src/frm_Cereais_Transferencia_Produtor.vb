' Declares the state held by a Windows form: ADO recordsets, repository objects created as fields,
' entity holders, balance values and a few designer controls. The constructor builds only the
' designer layout. Dispose releases the designer's component container before the base form's
' cleanup. Nothing in this part reads or changes the fields after they are created.
Imports ADODB
Imports System.ComponentModel
Imports Mivorio.Empresarial
Imports Mivorio.Empresarial.Bibliotecas
Imports Mivorio.Empresarial.Entities
Imports Mivorio.Empresarial.Entities.Cereais
Imports Mivorio.Empresarial.Negocios.Cereais.Contratos
Imports Mivorio.Empresarial.Repositorio
Imports Mivorio.Empresarial.Repositorio.Cadastros
Imports Mivorio.Empresarial.Repositorio.Cereais
Imports Mivorio.Empresarial.Repositorio.Cereais.Contratos
Imports Mivorio.Empresarial.Repositorio.Padroes
Imports Mivorio.Empresarial.Repositorio.Faturamentos.OutrasNotas
Imports Mivorio.Empresarial.Entities.Cereais.OutrasNotas
Imports Mivorio.Empresarial.Entities.Financeiro
Imports Mivorio.Empresarial.Entities.Cereais.TransferenciasProdutores
Imports Mivorio.Empresarial.Entities.Padroes
Imports Mivorio.FormBase
Imports Mivorio.Empresarial.DBO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Cereais_Transferencia_Produtor
    Inherits System.Windows.Forms.Form

    Dim TbPermissoes As New Recordset
    Dim TbTransferenciaProdutor As New Recordset
    Dim _contratoRepositorio As New ContratosRepositorio

    ''' <summary>
    ''' Each array is declared with upper bound 0, so it starts with exactly one element, which is
    ''' Nothing.
    ''' </summary>
    Dim Vetor_Dados_Atual(0) As String
    Dim Vetor_Dados_Anterior(0) As String
    Private _repositorioOperacao As New ContratosRepositorio
    Private _repositorioMaterial As New Repositorio.Materiais.MaterialRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
    Private _repositorioOutrasNotas As New OutrasNotasRepositorio
    Private _repositorioEntidade As New EntidadeRepositorio
    Private _pesagemRepositorio As New PesagemRepositorio
    ''' <summary>
    ''' These fields have no New, so they stay Nothing until assigned, unlike the repositories
    ''' above, whose initializers run before the constructor body.
    ''' </summary>
    Private _repositorioPadraoSistema As PadroesRepositorio
    Private _repositorioLancamentoCereal As LancamentoCerealRepositorio
    Private _repositorioTransferenciaProdutor As TransferenciaProdutorRepositorio
    Private _contratoRcvServico As ContratoRcvServico
    Private _operacao As Operacao
    Private _material As Entities.Materiais.Material
    Private _entidades As Entities.Entidades.Entidade
    Private _configuracoesPadraoSistema As ConfiguracoesPadraoSistema
    Private _transferenciaProdutor As TransferenciaProdutor

    ''' <summary>
    ''' No As clause is given, so these fields are typed Object and start holding a boxed Decimal
    ''' zero.
    ''' </summary>
    Private _saldoDisponivel = 0D
    Private _saldoFaturado = 0D
    Private _saldoBloqueado = 0D
    Private _descricaoProdutorSaida As String


    Private _rendimentoIncialAnterior As String
    Private _rendimentoFinalAnterior As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws.
        Try
            ' The container is released only on explicit disposal, and skipped when it was never
            ' created.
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
    ''' WithEvents lets Handles clauses elsewhere in the class bind to these controls' events.
    ''' </summary>
    Friend WithEvents btn_Entidade_Monsanto As Button
    Friend WithEvents LabelOutroRecebedor As Label
    Friend WithEvents lblOutroRecebedor As Label

End Class
