' Declares the controls and private state of a Windows Forms window for contracts, written as a
' partial class that inherits Form. The controls are Friend WithEvents fields, so code in the same
' assembly can reach them and any Handles clause that names them follows whichever instance is
' assigned. The other fields hold the branch, tax, contract service, contract and repository
' objects plus three running values. None of these fields is initialized here, so each starts as
' Nothing, zero or False until code assigns it.
Imports System.Data.SqlClient
Imports Mivorio.Empresarial.BD.Repositorios
Imports Mivorio.Empresarial.Bibliotecas
Imports Mivorio.Empresarial.Design.Infrastructure.Extensions
Imports Mivorio.Empresarial.Design.ViewModels
Imports Mivorio.Empresarial.Entities
Imports Mivorio.Empresarial.Entities.Cereais
Imports Mivorio.Empresarial.Entities.Filial
Imports Mivorio.Empresarial.Entities.Impostos
Imports Mivorio.Empresarial.Entities.Padroes
Imports Mivorio.Empresarial.Entities.RelatoriosEmpresariais.Parametros
Imports Mivorio.Empresarial.IntegracaoNps
Imports Mivorio.Empresarial.Negocios.Cereais.Contratos
Imports Mivorio.Empresarial.Negocios.VendasFaturamento
Imports Mivorio.Empresarial.Repositorio
Imports Mivorio.Empresarial.Repositorio.Cadastros
Imports Mivorio.Empresarial.Repositorio.Cereais
Imports Mivorio.Empresarial.Repositorio.Cereais.Contratos
Imports Mivorio.Empresarial.Repositorio.Financeiro
Imports Mivorio.Empresarial.Repositorio.Padroes
Imports Mivorio.Empresarial.Utilitarios
Imports nMivorioEmpresarial.nMivorio

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Contratos
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one detaches Handles-bound
    ''' handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents txt_Entidade As TextBox
    Friend WithEvents lbl_Entidade As Label
    Friend WithEvents btn_Entidade As Button
    Friend WithEvents LabelEntidade As Label
    Friend WithEvents txt_DtEmissao As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents cmb_Tipo_Contrato As ComboBox
    Friend WithEvents txtUnidadeProdutiva As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents btnUnidadeProdutiva As Button
    Friend WithEvents lblUnidadeProdutiva As Label
    Friend WithEvents pnlPrincipal As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents pnlStatus As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel13 As Panel
    Friend WithEvents pnlAlFunrural As Panel
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Panel10 As Panel
    Friend WithEvents ed_Status As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents lblStatus As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents txtAlFunrural As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents pnlValorFunrural As Panel
    Friend WithEvents txtValorFunrural As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents chkGerarDescontoFunrural As CheckBox
    Friend WithEvents pnlAlSenar As Panel
    Friend WithEvents txtAlSenar As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents pnlValorSenar As Panel
    Friend WithEvents txtValorSenar As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents pnlAlRoyalties As Panel
    Friend WithEvents txtAlRoyalties As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Panel12 As Panel
    Friend WithEvents txtValorRoyalties As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents chkGerarDescontoSenar As CheckBox
    Friend WithEvents pnlTotalRCV As Panel
    Friend WithEvents txtTotalRCV As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents txtCodigo As TextBox
    Friend WithEvents lblSaldos As Label
    Friend WithEvents btnLavoura As Button

    ''' <summary>
    ''' Fully qualified because Mivorio.Empresarial.Entities is imported and contains a namespace
    ''' named Filial. A bare Filial would name that namespace, not this type.
    ''' </summary>
    Private _filial As Mivorio.Empresarial.Entities.Filial.Filial
    ''' <summary>
    ''' Unlike the financial repository below, these fields are not ReadOnly, so code can replace
    ''' them at any time after construction.
    ''' </summary>
    Private _imposto As Imposto
    Private _contratoRcvServico As ContratoRcvServico
    ''' <summary>
    ''' The name is fully qualified, so it names this type whatever other Contratos namespaces the
    ''' imports above bring in.
    ''' </summary>
    Private _contratoRcv As Mivorio.Empresarial.Entities.Cereais.Contratos.ContratoRcv
    Private _repositorioPadroes As PadroesRepositorio
    Private _usuarioPremissao As DadosUsuarioPermissao
    Private _lancamentoCerealRepositorio As LancamentoCerealRepositorio
    ''' <summary>
    ''' ReadOnly means it can be assigned only in its declaration or in a constructor, and after
    ''' construction the reference cannot be replaced.
    ''' </summary>
    Private ReadOnly _repositorioFinanceiro As FinanceiroRepositorio
    ''' <summary>
    ''' Dim at class level declares a Private field, like the fields above, so these three start as
    ''' 0, False and 0.
    ''' </summary>
    Dim _valorTotalContrato As Double
    Dim _descontouRoyaltie As Boolean
    Dim _valorAnteriorRoyaltie As Double

End Class
