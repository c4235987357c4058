' Initializes designer components on construction and gives each instance its own new ADODB
' recordset.
Partial Public Class frm_Rel_Aplicacao_Aerea

    Private TbPermissoes    As ADODB.Recordset = New ADODB.Recordset

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
