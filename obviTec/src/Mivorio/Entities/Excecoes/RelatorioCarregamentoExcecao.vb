' The maker's exception for a report file that can't be loaded (frmRelatorioContrato throws it
' when the .lay file is in neither rpt\Personalizado nor rpt\grafico).
Namespace Global.Mivorio.Empresarial.Entities.Excecoes

    Partial Public Class RelatorioCarregamentoExcecao
        Inherits Exception

        Public Sub New(mensagem As String)
            MyBase.New(mensagem)
        End Sub
    End Class

End Namespace
