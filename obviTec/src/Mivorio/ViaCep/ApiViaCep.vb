Imports System.Configuration
Imports System.Net
Imports System.Xml.Linq
Imports Mivorio.ViaCep.Exceptions

Namespace Global.Mivorio.ViaCep

    ''' <summary>
    ''' Client of a ViaCep-style CEP service over its XML answers: "{url}{cep}/xml/" for one CEP and
    ''' "{url}{uf}/{cidade}/{logradouro}/xml/" for a search. The service's address is the setting
    ''' "ViaCepUrl" of the program's .config (default http://localhost:8095/ws/, the loopback
    ''' stand-in in stubs/ViaCep that answers from a small data file).
    ''' </summary>
    Public NotInheritable Class ApiViaCep

        Private Const UrlPadrao As String = "http://localhost:8095/ws/"

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Url As String
            Get
                Dim configurada = ConfigurationManager.AppSettings("ViaCepUrl")
                Dim endereco = If(String.IsNullOrWhiteSpace(configurada), UrlPadrao, configurada.Trim())
                Return If(endereco.EndsWith("/"), endereco, endereco & "/")
            End Get
        End Property

        ''' <summary>The address of the CEP (8 digits, hyphen allowed).</summary>
        Public Shared Function ConsultarEndereco(cep As String) As Endereco
            Dim digitos = New String((If(cep, "")).Where(AddressOf Char.IsDigit).ToArray())
            If digitos.Length <> 8 Then Throw New CepNaoEncontradoException(cep)
            Dim xml = Baixar($"{Url}{digitos}/xml/")
            If xml.Root.Element("erro") IsNot Nothing Then Throw New CepNaoEncontradoException(cep)
            Return ParaEndereco(xml.Root)
        End Function

        ''' <summary>The addresses of a state's city whose street contains the text given.</summary>
        Public Shared Function ConsultarEnderecos(uf As String, cidade As String, endereco As String) As List(Of Endereco)
            Dim xml = Baixar($"{Url}{Uri.EscapeDataString(uf)}/{Uri.EscapeDataString(cidade)}/{Uri.EscapeDataString(endereco)}/xml/")
            Return xml.Root.Descendants("endereco").Select(AddressOf ParaEndereco).ToList()
        End Function

        Private Shared Function Baixar(endereco As String) As XDocument
            Try
                Using cliente As New WebClient With {.Encoding = System.Text.Encoding.UTF8}
                    Return XDocument.Parse(cliente.DownloadString(endereco))
                End Using
            Catch ex As Exception
                Throw New ViaCepException($"Serviço de CEP indisponível ({Url}): {ex.Message}", ex)
            End Try
        End Function

        Private Shared Function ParaEndereco(elemento As XElement) As Endereco
            Dim valor = Function(nome As String) If(elemento.Element(nome)?.Value, "")
            Return New Endereco With {
                .CEP = valor("cep"),
                .Logradouro = valor("logradouro"),
                .Complemento = valor("complemento"),
                .Bairro = valor("bairro"),
                .Localidade = valor("localidade"),
                .UF = valor("uf"),
                .IBGE = valor("ibge")}
        End Function

    End Class

End Namespace
