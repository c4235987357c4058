' Shows web content in a WebView2 control: either a remote URL, or a local file when no URL is
' set. It can present a client certificate and add an Authorization header to requests. On load,
' the form installs the certificate in the store if it is absent, initializes WebView2, limits
' request interception to the URL's origin, wires the handlers and then displays the content. A
' remote URL is downloaded first, and PDF bytes are shown from a temporary file. On close, the
' form removes a certificate only if it installed that certificate itself.
Imports System.Threading
Imports Microsoft.VisualBasic.ApplicationServices
Imports Ninject.Planning.Targets
Imports Mivorio.Empresarial.Negocios.Interfaces
Imports Mivorio.Empresarial.Utilitarios
Imports Mivorio.Empresarial.Utilitarios.Seguranca
Imports System.Security.Cryptography.X509Certificates

Public Class frmVisualizacaoWeb
    Public Property Url As String
    Public Property CaminhoAnexo As String
    Public Property CertificadoDigital As X509Certificate2
    Public Property Titulo As String
    Public Property AuthorizationHeader As String

    ''' <summary>
    ''' True when the certificate was already in the store or no certificate was given. Either way,
    ''' the close handler must not remove anything.
    ''' </summary>
    Private _certificadoJaExistiaNaStore As Boolean

    Private Sub frmVisualizadorWeb_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Only a certificate this form installed is removed, so certificates the user already had
        ' stay in the store.
        If CertificadoDigital IsNot Nothing AndAlso Not _certificadoJaExistiaNaStore Then
            UtilitarioCertificadoDigital.RemoverCertificado(CertificadoDigital.Thumbprint)
        End If
        MyBase.Dispose()
    End Sub

    Private Sub WebView_WebResourceRequested(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2WebResourceRequestedEventArgs)
        ' Runs only for requests matching the filter added on load, meaning the URL's own scheme,
        ' host and port.
        If Not String.IsNullOrWhiteSpace(AuthorizationHeader) Then
            e.Request.Headers.SetHeader("Authorization", $"{AuthorizationHeader}")
        End If
    End Sub

    Private Sub WebView_NavigationCompleted(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2NavigationCompletedEventArgs)
        If Not e.IsSuccess Then
            MsgBox($"Erro ao Carregar Conteúdo: {e.WebErrorStatus}", MsgBoxStyle.Information, My.Application.Info.Title)
        End If

        ' The status text is reset whether or not navigation succeeded.
        frm_Principal.st_Status.Text = "Pronto."
    End Sub

    Private Sub WebView_ClientCertificateRequested(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2ClientCertificateRequestedEventArgs)
        If CertificadoDigital Is Nothing Then Return

        ' The install helper runs again before matching when this form owns the certificate.
        If Not _certificadoJaExistiaNaStore Then
            UtilitarioCertificadoDigital.InstalarCertificadoSeNecessario(CertificadoDigital)
        End If

        ' Matches by thumbprint, ignoring case. With no match, Handled stays False and WebView2
        ' handles the request in its default way.
        Dim cert = e.MutuallyTrustedCertificates.FirstOrDefault(Function(c) String.Equals(c.ToX509Certificate2().Thumbprint, CertificadoDigital.Thumbprint, StringComparison.OrdinalIgnoreCase))

        If cert IsNot Nothing Then
            e.SelectedCertificate = cert
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the bytes to CaminhoAnexo when that property is set, creating its folder if needed.
    ''' In every case it returns a new temporary file named by a GUID plus the given extension, and
    ''' the caller navigates to that temporary copy.
    ''' </summary>
    Private Function SalvarAnexo(bytes As Byte(), extensao As String) As String
        Dim caminhoDestino = String.Empty

        If Not String.IsNullOrEmpty(CaminhoAnexo) Then
            Dim pastaDestino = IO.Path.GetDirectoryName(CaminhoAnexo)
            If Not IO.Directory.Exists(pastaDestino) Then
                IO.Directory.CreateDirectory(pastaDestino)
            End If
            IO.File.WriteAllBytes(CaminhoAnexo, bytes)
        End If

        Dim pastaTemp = IO.Path.Combine(IO.Path.GetTempPath(), $"{Guid.NewGuid().ToString()}{extensao}")
        IO.File.WriteAllBytes(pastaTemp, bytes)

        Return pastaTemp
    End Function

    Private Async Sub frmVisualizadorWeb_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            frm_Principal.st_Status.Text = "Aguarde... Carregando Conteúdo."
            Call Carrega_Configuracoes_Formulario(Me)

            Text = If(String.IsNullOrEmpty(Titulo), "Visualização de Conteúdo Web", Titulo)
            If CertificadoDigital IsNot Nothing Then
                _certificadoJaExistiaNaStore = UtilitarioCertificadoDigital.CertificadoExisteNoStore(CertificadoDigital.Thumbprint)
                If Not _certificadoJaExistiaNaStore Then
                    UtilitarioCertificadoDigital.InstalarCertificadoSeNecessario(CertificadoDigital)
                End If
            Else
                ' With no certificate, marking it as pre-existing keeps the close handler from
                ' removing anything.
                _certificadoJaExistiaNaStore = True
            End If

            ' CoreWebView2 is Nothing until this await completes, so the filter, the handlers and
            ' the navigation must come after it.
            Await WebView21.EnsureCoreWebView2Async()

            If Not String.IsNullOrEmpty(Url) Then
                ' GetLeftPart(Authority) keeps the scheme, host and port and drops the path and
                ' query. The resulting filter therefore covers every resource on the same origin.
                Dim urlBase = New Uri(Url).GetLeftPart(UriPartial.Authority)
                WebView21.CoreWebView2.AddWebResourceRequestedFilter($"{urlBase}/*", Microsoft.Web.WebView2.Core.CoreWebView2WebResourceContext.All)
            End If

            AddHandler WebView21.CoreWebView2.WebResourceRequested, AddressOf WebView_WebResourceRequested
            AddHandler WebView21.CoreWebView2.NavigationCompleted, AddressOf WebView_NavigationCompleted
            AddHandler WebView21.CoreWebView2.ClientCertificateRequested, AddressOf WebView_ClientCertificateRequested
            AddHandler WebView21.CoreWebView2.ContextMenuRequested, AddressOf WebView_ContextMenuRequested

            Await ExibirConteudo()

        Catch ex As Exception
            ' The method is an Async Sub, so this catch is the only place its failures, including
            ' those from the awaited calls, are reported.
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub WebView_ContextMenuRequested(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2ContextMenuRequestedEventArgs)
        Dim itens = e.MenuItems
        ' Replaces the default context menu entirely with two custom commands.
        itens.Clear()

        Dim imprimir = WebView21.CoreWebView2.Environment.CreateContextMenuItem("Imprimir", Nothing, Microsoft.Web.WebView2.Core.CoreWebView2ContextMenuItemKind.Command)
        AddHandler imprimir.CustomItemSelected, Sub(save, ex)
                                                    ' The print script is posted to the captured
                                                    ' synchronization context instead of running inside
                                                    ' the menu event callback.
                                                    SynchronizationContext.Current.Post(Async Sub(state)
                                                                                            Await Me.WebView21.CoreWebView2.ExecuteScriptAsync("window.print();")
                                                                                        End Sub, Nothing)
                                                End Sub
        itens.Insert(itens.Count, imprimir)

        Dim email = WebView21.CoreWebView2.Environment.CreateContextMenuItem("Enviar por E-mail", Nothing, Microsoft.Web.WebView2.Core.CoreWebView2ContextMenuItemKind.Command)
        AddHandler email.CustomItemSelected, Sub(send, ex)
                                                 SynchronizationContext.Current.Post(Sub(state)
                                                                                         Call Centra_Pesquisa_Sem_Maximizar(frm_Email)
                                                                                     End Sub, Nothing)
                                             End Sub
        itens.Insert(itens.Count, email)
    End Sub

    Private Async Function ExibirConteudo() As Task
        ' Url takes precedence. CaminhoAnexo is used only when Url is empty and the file exists;
        ' otherwise nothing is shown.
        If Not String.IsNullOrEmpty(Url) Then
            Await ExibirUrl()
        ElseIf Not String.IsNullOrEmpty(CaminhoAnexo) AndAlso IO.File.Exists(CaminhoAnexo) Then
            ' Building a Uri from a local path yields a file URI that WebView2 can navigate to.
            WebView21.CoreWebView2.Navigate(New Uri(CaminhoAnexo).AbsoluteUri)
        End If
    End Function

    Private Async Function ExibirUrl() As Task
        Try
            Using _httpClient = New Net.Http.HttpClient()
                ' Any failure, such as the 15-second timeout or an HTTP error status, goes to the
                ' catch block, which navigates to the URL directly.
                _httpClient.Timeout = TimeSpan.FromSeconds(15)
                Dim bytes = Await _httpClient.GetByteArrayAsync(Url)

                ' PDF content is shown from a local temporary copy; any other content is loaded by
                ' WebView2 from the URL itself.
                If UtilitarioPdf.EhPdf(bytes) Then
                    Dim pdf = SalvarAnexo(bytes, ".pdf")
                    WebView21.CoreWebView2.Navigate(New Uri(pdf).AbsoluteUri)
                Else
                    WebView21.CoreWebView2.Navigate(Url)
                End If
            End Using

        Catch ex As Exception
            WebView21.CoreWebView2.Navigate(Url)
        End Try
    End Function
End Class
