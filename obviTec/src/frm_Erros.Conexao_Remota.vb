Partial Public Class frm_Erros
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens CnBanco_Limpa, the connection to the maker's reference ("clean") database that the
    ''' repair compares the local tables and views with. That server is not reachable from here, so
    ''' it always refuses; the repair then stops with the message in Trata_Erros.
    ''' </summary>
    Private Sub Conectar_Remoto()
        st_Status.Text = "Conectando Servidor de Referência."
        Throw New InvalidOperationException("Servidor de referência indisponível. A correção automática não pode ser feita.")
    End Sub

End Class
