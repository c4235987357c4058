Imports ADODB

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Transportador
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so handlers can attach to its events through Handles clauses.
    ''' </summary>
    Friend WithEvents btnReceitaBigData As ToolStripMenuItem

#Region "Atributos"
    ''' <summary>
    ''' Each form instance keeps its own value, which is Nothing until assigned.
    ''' </summary>
    Private CEP As String
    Private Ds_UF As String
#End Region

End Class
