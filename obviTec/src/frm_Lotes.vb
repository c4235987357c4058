' Declares part of a designer-generated Windows form: its controls, two ADODB recordsets and two
' string arrays, with construction tied to InitializeComponent and teardown to disposing the
' component container before the base form.
Imports ADODB
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports MRG.Controls.UI
Imports Mivorio.FormBase
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Lotes
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label33 As Label
    Friend WithEvents btn_Safra As Button
    Friend WithEvents lbl_Safra As Label
    Friend WithEvents stb_Usuarios As StatusStrip
    Friend WithEvents ed_DtCadastro As ToolStripStatusLabel
    Friend WithEvents lbl_DtCadastro As ToolStripStatusLabel
    Friend WithEvents ed_Usuario_Cadastro As ToolStripStatusLabel
    Friend WithEvents lbl_Usuario As ToolStripStatusLabel
    Friend WithEvents ed_DtAtualizacao As ToolStripStatusLabel
    Friend WithEvents lbl_DtAtualizacao As ToolStripStatusLabel
    Friend WithEvents ed_Usuario_Atualizou As ToolStripStatusLabel
    Friend WithEvents lbl_UsuarioAt As ToolStripStatusLabel
    Friend WithEvents btn_Historico_Alteracoes As ToolStripButton

    ''' <summary>
    ''' Both recordsets are created along with the form instance, so they exist before the
    ''' constructor body runs.
    ''' </summary>
    Dim TbLotes As New Recordset
    Dim TbPermissoes As New Recordset

    ''' <summary>
    ''' VB gives the upper bound here, so each array starts with exactly one element, index 0.
    ''' </summary>
    Dim Vetor_Dados_Atual(0) As String
    Dim Vetor_Dados_Anterior(0) As String

    ''' <summary>
    ''' Until InitializeComponent runs, every WithEvents control field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees MyBase.Dispose runs even if disposing the container throws.
        Try
            ' The container is disposed only on explicit disposal, and only when one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
