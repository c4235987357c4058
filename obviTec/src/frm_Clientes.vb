' Declares part of a Windows Forms form: its status-bar labels, a main panel, toolbar and menu
' items, text boxes, labels and a button, held as WithEvents fields, plus string and Boolean
' fields that every partial file of the class can share.
Imports System
Imports System.Windows.Forms
Imports System.Windows.Forms.Form
Imports ADODB
Imports MRG.Controls.UI
Imports MRG.Controls.UI.LoadingCircle
Imports CrystalDecisions
Imports nMivorio.Funcoes.Clientes
Imports nMivorio.Funcoes.Global
Imports nMivorioEmpresarial

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Clientes
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in the partial class bind to these controls with Handles clauses;
    ''' each field is Nothing until assigned.
    ''' </summary>
    Friend WithEvents ed_Usuario_Cadastro As ToolStripStatusLabel
    Friend WithEvents lbl_Usuario As ToolStripStatusLabel
    Friend WithEvents ed_DtAtualizacao As ToolStripStatusLabel
    Friend WithEvents lbl_DtAtualizacao As ToolStripStatusLabel
    Friend WithEvents ed_Usuario_Atualizou As ToolStripStatusLabel
    Friend WithEvents lbl_UsuarioAt As ToolStripStatusLabel
    Friend WithEvents pnl_Principal As Panel
    Friend WithEvents btn_Historico_Alteracoes As ToolStripButton
    Friend WithEvents txt_PrFunrural As TextBox
    Friend WithEvents Label155 As Label
    Friend WithEvents btnInscriçõesDeProdutorUnidadesProdutivas As ToolStripMenuItem
    Friend WithEvents txtAliquotaSenar As TextBox
    Friend WithEvents LabelAliquotaSenar As Label
    Friend WithEvents btnBuscarCep As Button

    ''' <summary>
    ''' These strings are Private, so only code within frm_Clientes can read or set them; each is
    ''' Nothing until assigned.
    ''' </summary>
    Private CEP As String
    Private Ds_UF As String
    Private CEP_Cobranca As String
    Private Ds_UF_Cobranca As String
    ''' <summary>
    ''' Unlike the fields above, this flag is Public, so code outside the form can set it; it
    ''' defaults to False.
    ''' </summary>
    Public X_ESTRANGEIRA As Boolean

End Class
