' Holds the form's constructor, disposal override and instance fields, including two ADODB
' recordsets, one-element string arrays, and a WebBrowser and Form created with each instance.
Imports ADODB

Partial Public Class frm_Transportador
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer

    Private TbClientes As ADODB.Recordset = New ADODB.Recordset
    Private TbPermissoes As ADODB.Recordset = New ADODB.Recordset
    Dim Vetor_Dados_Atual(0) As String
    Dim Vetor_Dados_Anterior(0) As String
    Private web As New WebBrowser
    Private frm_PesqInscricoes As New Form

    ''' <summary>
    ''' InitializeComponent builds the designer controls before anything else runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, base disposal still runs if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
