Namespace Global.Mivorio.ViaCep

    ''' <summary>An address as the CEP service answers it (ViaCep's fields).</summary>
    Partial Public Class Endereco
        Public Property CEP As String
        Public Property Logradouro As String
        Public Property Complemento As String
        Public Property Bairro As String
        Public Property Localidade As String
        Public Property UF As String
        Public Property IBGE As String
    End Class

End Namespace

Namespace Global.Mivorio.ViaCep.Exceptions

    ''' <summary>The CEP service could not be reached or answered something that is not an address list.</summary>
    Public Class ViaCepException
        Inherits Exception

        Public Sub New(mensagem As String, Optional interna As Exception = Nothing)
            MyBase.New(mensagem, interna)
        End Sub
    End Class

    ''' <summary>The CEP service knows no address for the CEP asked.</summary>
    Public Class CepNaoEncontradoException
        Inherits ViaCepException

        Public Sub New(cep As String)
            MyBase.New($"CEP {cep} não encontrado.")
        End Sub
    End Class

End Namespace
