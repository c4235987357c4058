' The assistant's token service (Mivorio's IA server) can't be had here. Its stand-in always
' refuses: it hands out no token, so the assistant window opens without authorization and the
' server, if reachable at all, answers it as unauthorized.
Namespace Global.Mivorio.Empresarial.Negocios.Interfaces

    Public Interface IIAMivorioTokenServico
        Function GetToken(codigoUsuario As Long) As String
    End Interface

End Namespace

Namespace Global.Mivorio.Empresarial.Negocios

    Partial Public Class IAMivorioTokenServico
        Implements Interfaces.IIAMivorioTokenServico

        ''' <summary>Always refuses: no licence, no token (an empty string).</summary>
        Public Function GetToken(codigoUsuario As Long) As String Implements Interfaces.IIAMivorioTokenServico.GetToken
            Return String.Empty
        End Function

    End Class

End Namespace
