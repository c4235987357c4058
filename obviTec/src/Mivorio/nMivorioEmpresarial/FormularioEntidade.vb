Namespace Global.nMivorioEmpresarial

    ''' <summary>The entity code of the screen that opened a detail screen (its lbl_Cod; frm_Nome names it).</summary>
    Friend Module FormularioEntidade

        Public Function CodigoEntidadeChamador() As Integer
            Dim chamador = Application.OpenForms(Global.obviTec.Variaveis.frm_Nome)
            If chamador Is Nothing Then Return 0
            Dim codigo = chamador.Controls.Find("lbl_Cod", True)
            Return If(codigo.Length > 0 AndAlso IsNumeric(codigo(0).Text), CInt(codigo(0).Text), 0)
        End Function

    End Module

End Namespace
