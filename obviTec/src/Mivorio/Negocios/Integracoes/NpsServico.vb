' The NPS survey service (Mivorio's satisfaction survey server) can't be had here. Its stand-in
' answers that no survey is pending, so the start never shows one.
Imports Mivorio.Empresarial.Entities.Usuarios

Namespace Global.Mivorio.Empresarial.Negocios.Integracoes.Nps

    Partial Public Class NpsServico

        ''' <summary>Whether the survey server has a survey for the user: always False here.</summary>
        Public Function ExistePesquisaPendente(usuario As Usuario) As Boolean
            Return False
        End Function

    End Class

End Namespace
