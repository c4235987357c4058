Imports System.Configuration
Imports System.Net

''' <summary>
''' Client of the CNPJ registration service that frmBuscaCNPJReceitaWS and frm_Busca_Dados_SRF read:
''' "{url}{cnpj}/xml/" answers the company's registration as XML. The service's address is the setting
''' "CnpjUrl" of the program's .config (default http://localhost:8096/cnpj/, the loopback stand-in in
''' stubs/CNPJ that answers from a small data file).
''' </summary>
Public Module ConsultaCnpj

    Private Const UrlPadrao As String = "http://localhost:8096/cnpj/"

    Public ReadOnly Property Url As String
        Get
            Dim configurada = ConfigurationManager.AppSettings("CnpjUrl")
            Dim endereco = If(String.IsNullOrWhiteSpace(configurada), UrlPadrao, configurada.Trim())
            Return If(endereco.EndsWith("/"), endereco, endereco & "/")
        End Get
    End Property

    ''' <summary>
    ''' The registration of the CNPJ (punctuation allowed) by field name (nome, fantasia, logradouro, numero,
    ''' complemento, bairro, municipio, uf, ibge, cep, telefone, email, ie). Throws with the service's message when
    ''' the CNPJ is refused or the service can't be reached.
    ''' </summary>
    Public Function Consultar(nrCnpj As String) As Dictionary(Of String, String)
        Dim digitos = New String(If(nrCnpj, "").Where(AddressOf Char.IsDigit).ToArray())
        If digitos.Length <> 14 Then Throw New Exception("Informe um CNPJ com 14 dígitos.")
        Dim xml As XDocument
        Try
            Using cliente As New WebClient With {.Encoding = System.Text.Encoding.UTF8}
                xml = XDocument.Parse(cliente.DownloadString(Url & digitos & "/xml/"))
            End Using
        Catch ex As Exception
            Throw New Exception("Serviço de consulta de CNPJ indisponível (" & Url & "): " & ex.Message, ex)
        End Try
        If xml.Root.Element("status")?.Value <> "OK" Then Throw New Exception(If(xml.Root.Element("message")?.Value, "CNPJ não encontrado."))
        ' Written in capitals, as the registration screens keep their text (the e-mail as given).
        Return xml.Root.Elements().ToDictionary(Function(x) x.Name.LocalName, Function(x) If(x.Name.LocalName = "email", x.Value, UCase(x.Value)))
    End Function

    ''' <summary>The registration as the import screens show it before importing (the state registration where asked).</summary>
    Public Function Descricao(Dados As Dictionary(Of String, String), ComInscricao As Boolean) As String
        Return "Razão Social: " & Dados("nome") & vbCrLf & "Nome Fantasia: " & Dados("fantasia") & vbCrLf &
            "CNPJ: " & Dados("cnpj") & If(ComInscricao, "  IE: " & Dados("ie"), "") & vbCrLf &
            "Endereço: " & Dados("logradouro") & ", " & Dados("numero") & " " & Dados("complemento") & vbCrLf &
            "Bairro: " & Dados("bairro") & vbCrLf & "Cidade: " & Dados("municipio") & "/" & Dados("uf") & "  CEP: " & Dados("cep") & vbCrLf &
            "Telefone: " & Dados("telefone") & vbCrLf & "E-mail: " & Dados("email")
    End Function

End Module
