' Designer-side half of a report form that declares its WinForms controls and a database context
' field. Dispose releases the designer's component container before the base form disposal.
Imports ADODB
Imports Mivorio.Empresarial.BD

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Rel_Agricola
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal, where disposing is True, not
            ' during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label10 As Label
    Friend WithEvents txtVeiculo As TextBox
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents txtSilo As TextBox
    Friend WithEvents labSilo As Label
    Friend WithEvents btnSilo As Button
    Friend WithEvents lblSilo As Label

    ''' <summary>
    ''' Database context held by the form instance, Nothing until assigned.
    ''' </summary>
    Private _contexto As BancoContexto

End Class
