' Holds the form's ADODB recordsets, current and previous data arrays and helper controls, builds
' the designer components when constructed and releases them on dispose.
Imports ADODB
Partial Public Class frm_Clientes
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Dim TbClientes As New Recordset
    Dim TbPermissoes As New Recordset
    ''' <summary>
    ''' Declared with upper bound 0, so each array starts with a single element.
    ''' </summary>
    Dim Vetor_Dados_Atual(0) As String
    Dim Vetor_Dados_Anterior(0) As String
    Dim web As New WebBrowser
    Dim frm_PesqInscricoes As New System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
