' A Windows Forms window whose partial class part creates the controls and handles disposal. The
' constructor calls InitializeComponent, which fills the control fields declared here. Dispose
' releases the shared components container before handing off to the base Form. Every instance
' also holds two ADODB recordsets and two one-element string arrays, all created when the fields
' initialize.
Imports obviTec.MetodosGlobais.PermissaoNegada
Imports obviTec.MetodosGlobais
Imports Ninject.Modules

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Aviacao_Relatorio_Aplicacao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Until InitializeComponent runs, every WithEvents control field is Nothing, so no control can
    ''' be touched before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Form dispose still runs if releasing the components throws.
        Try
            ' When disposing is False (finalizer path), the managed components are left alone, and
            ' components stays Nothing if nothing was added to it.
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
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to a
    ''' field moves its handlers with it.
    ''' </summary>
    Friend WithEvents txt_Tipo_Servico As System.Windows.Forms.TextBox
    Friend WithEvents txt_Produto As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Produto As System.Windows.Forms.Label
    Friend WithEvents btn_Produto As System.Windows.Forms.Button
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents lbl_Safra As System.Windows.Forms.Label
    Friend WithEvents btn_Safra As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txt_Safra As System.Windows.Forms.TextBox
    Friend WithEvents ed_Filial As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents btn_Filial As System.Windows.Forms.Button
    Friend WithEvents lbl_Filial As System.Windows.Forms.Label
    Friend WithEvents btn_Detalhamento As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Servico As System.Windows.Forms.Button
    Friend WithEvents stb_Usuarios As System.Windows.Forms.StatusStrip
    Friend WithEvents ed_DtCadastro As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lbl_DtCadastro As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ed_Usuario_Cadastro As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lbl_Usuario As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ed_DtAtualizacao As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lbl_DtAtualizacao As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ed_Usuario_Atualizou As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lbl_UsuarioAt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btn_Historico_Alteracoes As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Both recordsets are created as the fields initialize, before the constructor body runs,
    ''' giving one pair per form instance.
    ''' </summary>
    Dim TbRelatorioAplicacao As New ADODB.Recordset
    Dim TbPermissoes As ADODB.Recordset = New ADODB.Recordset
    ''' <summary>
    ''' Declared with upper bound 0, each array holds exactly one element, at index 0, and must be
    ''' resized with ReDim to hold more.
    ''' </summary>
    Dim Vetor_Dados_Atual(0) As String
    Dim Vetor_Dados_Anterior(0) As String

End Class
