' The on-line support desk (Mivorio's Movidesk integration) can't be had here. Its stand-in always
' refuses: every look-up answers "Licença não encontrada." as the desk does for an unknown licence.
Imports Mivorio.Empresarial.Entities.Usuarios
Imports Mivorio.SuporteOnline.Exceptions

Namespace Global.Mivorio.SuporteOnline.Exceptions

    ''' <summary>A refusal answered by the support service; its message is shown to the user as is.</summary>
    Public Class ResponseErroException
        Inherits Exception

        Public Sub New(mensagem As String)
            MyBase.New(mensagem)
        End Sub
    End Class

End Namespace

Namespace Global.Mivorio.Empresarial.Negocios.Integracoes.Movidesk

    Partial Public Class UsuarioMivorio
        Public Property Url As String
    End Class

    Partial Public Class SuporteOnlineServico

        Private ReadOnly _licenca As String

        Public Sub New(licenca As String)
            _licenca = licenca
        End Sub

        ''' <summary>Always refuses with ResponseErroException("Licença não encontrada.").</summary>
        Public Function BuscarUsuarioMivorioId(usuario As Usuario, licenca As String) As UsuarioMivorio
            Throw New ResponseErroException("Licença não encontrada.")
        End Function

    End Class

End Namespace
