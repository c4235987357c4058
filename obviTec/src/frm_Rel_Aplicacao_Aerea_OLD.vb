' Declares the controls of an aerial-application report form: for each filter (safra, responsável,
' tipo de serviço, status, aeronave, equipe) there is a text box, two labels and a button, plus a
' toolbar button. The constructor only calls InitializeComponent, and Dispose releases the
' component container before the base form.
Imports System.Data.SqlClient
Imports ADODB
Imports System.Math
Imports nMivorio.TabOrder
Imports System.Windows.Forms.OpenFileDialog
Imports System.Windows.Forms.SaveFileDialog
Imports Mivorio.Empresarial.Negocios

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Rel_Aplicacao_Aerea_OLD
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class's other parts attach to these controls, and
    ''' re-attach them if a field is reassigned.
    ''' </summary>
    Friend WithEvents txt_Safra As TextBox
    Friend WithEvents lab_Safra As Label
    Friend WithEvents lbl_Safra As Label
    Friend WithEvents btn_Safra As Button
    Friend WithEvents txt_Responsavel As TextBox
    Friend WithEvents lab_Responsavel As Label
    Friend WithEvents btn_Responsavel As Button
    Friend WithEvents lbl_Responsavel As Label
    Friend WithEvents lbl_Tipo_Servico As Label
    Friend WithEvents btn_Tipo_Servico As Button
    Friend WithEvents lab_Tipo_Servico As Label
    Friend WithEvents txt_Tipo_Servico As TextBox
    Friend WithEvents lbl_Status As Label
    Friend WithEvents lab_Status As Label
    Friend WithEvents txt_Status As TextBox
    Friend WithEvents lbl_Aeronave As Label
    Friend WithEvents btn_Aeronave As Button
    Friend WithEvents lab_Aeronave As Label
    Friend WithEvents txt_Aeronave As TextBox
    Friend WithEvents lbl_Equipe As Label
    Friend WithEvents btn_Equipe As Button
    Friend WithEvents lab_Equipe As Label
    Friend WithEvents txt_Equipe As TextBox
    Friend WithEvents btn_Status As Button
    Friend WithEvents btn_Informacao As ToolStripButton

    ''' <summary>
    ''' Created when the form is constructed, before InitializeComponent runs.
    ''' </summary>
    Dim TbPermissoes As New ADODB.Recordset

    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the container throws.
        Try
            ' The container is released only on explicit disposal, not from a finalizer, and only
            ' when one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
