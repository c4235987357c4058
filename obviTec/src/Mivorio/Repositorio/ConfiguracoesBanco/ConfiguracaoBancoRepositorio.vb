Imports Mivorio.Empresarial.DBO

Namespace Global.Mivorio.Empresarial.Repositorio.ConfiguracoesBanco

    ''' <summary>Settings of the database server itself.</summary>
    Partial Public Class ConfiguracaoBancoRepositorio

        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>
        ''' The server's date order in lower case ("dmy", "mdy", "ymd"), read from the field order
        ''' of PostgreSQL's DateStyle ("ISO, MDY" gives "mdy").
        ''' </summary>
        Public Function BuscarBancoConfiguracaoFormatoData() As String
            Dim estilo As String = _repositorio.BuscarPorQuery(Of String)("SELECT current_setting('DateStyle')")
            Dim partes = If(estilo, "").Split(","c)
            Return partes(partes.Length - 1).Trim().ToLowerInvariant()
        End Function

    End Class

End Namespace
