' Declares part of a Windows Forms form: the control fields, an ADODB recordset field, the
' constructor and disposal. Text boxes, buttons and labels are declared WithEvents, so Handles
' clauses elsewhere in the class can bind to their events.
Imports ADODB
Imports Mivorio.Empresarial.BD
Imports Mivorio.Empresarial.Repositorio
Imports Mivorio.Empresarial.Utilitarios

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_Rel_Agricola_OLD
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txt_Classe As TextBox
    Friend WithEvents txt_Variedade As TextBox
    Friend WithEvents lab_Variedade As Label
    Friend WithEvents btn_Variedade As Button
    Friend WithEvents lbl_Variedade As Label
    Friend WithEvents txt_Safra As TextBox
    Friend WithEvents txt_Servicos As TextBox
    Friend WithEvents lab_Safra As Label
    Friend WithEvents lbl_Safra As Label
    Friend WithEvents lab_PrServicos As Label
    Friend WithEvents btn_Safra As Button
    Friend WithEvents txt_Area As TextBox
    Friend WithEvents lab_Area As Label
    Friend WithEvents btn_Area As Button
    Friend WithEvents lbl_Area As Label
    Friend WithEvents lbl_Transportador As Label
    Friend WithEvents btn_Transportador As Button
    Friend WithEvents lab_Transportador As Label
    Friend WithEvents txt_Transportador As TextBox
    Friend WithEvents btn_Informacao As ToolStripButton
    Friend WithEvents txt_Lavoura As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents btn_Lavoura As Button
    Friend WithEvents lbl_Lavoura As Label

    ''' <summary>
    ''' Created with each form instance, before the constructor body calls InitializeComponent.
    ''' </summary>
    Dim TbPermissoes As New RecordsetClass

    ''' <summary>
    ''' InitializeComponent runs first, so that the control fields are set before the form is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's disposal run even if disposing the container
        ' throws.
        Try
            ' Managed components are released only on an explicit Dispose, when disposing is True,
            ' and only if the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
