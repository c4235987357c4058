' Declares the designer half of a Windows Forms form for carrier vehicles, with its control
' fields, disposal of the designer component container, and a constructor that builds the
' controls. It also holds class-level ADODB recordsets, a string field and one-element string
' arrays that any member of this partial class can share.
Imports System.Data.SqlClient
Imports ADODB
Imports Mivorio.Empresarial.Entities
Imports Mivorio.Empresarial.Repositorio
Imports MRG.Controls.UI
Imports Mivorio.Empresarial.Utilitarios

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmTransportadorVeiculos
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Dispose still runs if disposing the component container
        ' throws.
        Try
            ' Managed components are released only on explicit disposal (disposing True) and only
            ' when a container exists; the finalizer path skips them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents txt_Conta_Gerencial As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Centro_Custo As System.Windows.Forms.Label
    Friend WithEvents btn_Centro_Custo As System.Windows.Forms.Button
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents txt_Centro_Custo As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Cidade As System.Windows.Forms.Label
    Friend WithEvents btn_Cidade As System.Windows.Forms.Button
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txt_Cidade As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Cidade_Emplacamento As System.Windows.Forms.Label
    Friend WithEvents btn_Cidade_Emplacamento As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txt_Cidade_Emplacamento As System.Windows.Forms.TextBox
    Friend WithEvents txt_TaraVeiculo As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents cmb_SugerirTara As ComboBox
    Friend WithEvents Label32 As Label
    Friend WithEvents txtRG As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents txtCPF As TextBox

    ''' <summary>
    ''' New creates the recordset object together with the form, so it exists before any code opens
    ''' it.
    ''' </summary>
    Dim TbVeiculos As New ADODB.Recordset

    Dim TbPermissoes As New ADODB.Recordset

    Dim frm_Detalhamento As String

    ''' <summary>
    ''' A bound of 0 gives one element; holding more values needs ReDim.
    ''' </summary>
    Dim Vetor_Dados_Atual(0) As String

    Dim Vetor_Dados_Anterior(0) As String

    ''' <summary>
    ''' WithEvents control fields stay Nothing until InitializeComponent runs, so it must come
    ''' first.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
