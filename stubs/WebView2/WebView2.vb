' Stand-in for Microsoft.Web.WebView2 (the Edge WebView2 control, WinForms and Core), which has no
' Mono build. It is a plain control: it takes the navigation, fetches the address with HttpClient
' (a local file is read from disk), shows the answer as text and raises the events the program
' handles (WebResourceRequested for filtered addresses, NavigationCompleted). It renders no HTML and
' runs no script. Only the members the program uses are here.
Imports System.ComponentModel
Imports System.Security.Cryptography.X509Certificates

Namespace Global.Microsoft.Web.WebView2.WinForms

    ''' <summary>
    ''' Setting Source creates the CoreWebView2 on first use and hands it the address. Navigate lets
    ''' WebResourceRequested handlers add headers, then fetches the page and writes the reply into
    ''' the inner text box through Exibir. A right click in that box runs MostrarMenu, which builds
    ''' a menu from the items that ContextMenuRequested handlers add.
    ''' </summary>
    Public Class WebView2
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _texto As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}

        Public Property AllowExternalDrop As Boolean
        Public Property CreationProperties As Object
        Public Property DefaultBackgroundColor As Color = Color.White
        Public Property ZoomFactor As Double = 1
        Public Property CoreWebView2 As Core.CoreWebView2

        Public Sub New()
            Controls.Add(_texto)
            AddHandler _texto.MouseUp, Sub(s, e) If e.Button = MouseButtons.Right AndAlso CoreWebView2 IsNot Nothing Then CoreWebView2.MostrarMenu(_texto, e.Location)
        End Sub

        ''' <summary>
        ''' The CoreWebView2 is created at once and the task is already complete, unlike the real
        ''' control, which initializes asynchronously.
        ''' </summary>
        Public Function EnsureCoreWebView2Async(Optional environment As Core.CoreWebView2Environment = Nothing) As Task
            If CoreWebView2 Is Nothing Then CoreWebView2 = New Core.CoreWebView2(Me)
            Return Task.FromResult(True)
        End Function

        Public Property Source As Uri
            Get
                Return If(CoreWebView2 Is Nothing OrElse CoreWebView2.Source Is Nothing, Nothing, New Uri(CoreWebView2.Source))
            End Get
            Set(value As Uri)
                EnsureCoreWebView2Async()
                CoreWebView2.Navigate(value.AbsoluteUri)
            End Set
        End Property

        Friend Sub Exibir(conteudo As String)
            _texto.Text = conteudo
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace

Namespace Global.Microsoft.Web.WebView2.Core

    Public Enum CoreWebView2WebResourceContext
        All
        Document
    End Enum

    Public Enum CoreWebView2ContextMenuItemKind
        Command
        CheckBox
        Radio
        Separator
        Submenu
    End Enum

    Public Enum CoreWebView2WebErrorStatus
        Unknown
        HostNameNotResolved
        ConnectionAborted
        Timeout
        CannotConnect
        ValidAuthenticationCredentialsRequired
    End Enum

    Public Class CoreWebView2
        Private ReadOnly _controle As WinForms.WebView2
        Private ReadOnly _filtros As New List(Of String)

        Public Event WebResourceRequested As EventHandler(Of CoreWebView2WebResourceRequestedEventArgs)
        Public Event NavigationCompleted As EventHandler(Of CoreWebView2NavigationCompletedEventArgs)
        ''' <summary>
        ''' Never raised in this stub, where the real control raises it when a server asks for a
        ''' client certificate.
        ''' </summary>
        Public Event ClientCertificateRequested As EventHandler(Of CoreWebView2ClientCertificateRequestedEventArgs)
        Public Event ContextMenuRequested As EventHandler(Of CoreWebView2ContextMenuRequestedEventArgs)

        Public ReadOnly Property Environment As New CoreWebView2Environment()
        Public Property Source As String

        Friend Sub New(controle As WinForms.WebView2)
            _controle = controle
        End Sub

        ''' <summary>A filter ends in "*" for a prefix ("https://host/*") or names one address.</summary>
        Public Sub AddWebResourceRequestedFilter(uri As String, resourceContext As CoreWebView2WebResourceContext)
            ' The resource context is ignored here, so a filter matches regardless of context.
            _filtros.Add(uri)
        End Sub

        Private Function Filtrado(endereco As String) As Boolean
            Return _filtros.Any(Function(f) If(f.EndsWith("*"), endereco.StartsWith(f.TrimEnd("*"c), StringComparison.OrdinalIgnoreCase), String.Equals(f, endereco, StringComparison.OrdinalIgnoreCase)))
        End Function

        ''' <summary>
        ''' Raises WebResourceRequested for a filtered address, fetches it with the headers the
        ''' handlers set, shows the answer and raises NavigationCompleted with its outcome.
        ''' </summary>
        Public Async Sub Navigate(destino As String)
            Source = destino
            Dim pedido As New CoreWebView2WebResourceRequest(destino)
            If Filtrado(destino) Then RaiseEvent WebResourceRequested(Me, New CoreWebView2WebResourceRequestedEventArgs(pedido))
            Dim resultado As New CoreWebView2NavigationCompletedEventArgs()
            Try
                Dim endereco As New Uri(destino)
                If endereco.IsFile Then
                    resultado.IsSuccess = IO.File.Exists(endereco.LocalPath)
                    ' A local file is not loaded: the box shows only its path.
                    _controle.Exibir(If(resultado.IsSuccess, endereco.LocalPath, ""))
                Else
                    Using cliente As New Net.Http.HttpClient() With {.Timeout = TimeSpan.FromSeconds(15)}
                        ' Always a GET with a fixed 15-second timeout, whatever the request's
                        ' Method says.
                        Dim mensagem As New Net.Http.HttpRequestMessage(Net.Http.HttpMethod.Get, endereco)
                        For Each cabecalho In pedido.Headers.Valores
                            mensagem.Headers.TryAddWithoutValidation(cabecalho.Key, cabecalho.Value)
                        Next
                        Using resposta = Await cliente.SendAsync(mensagem)
                            resultado.HttpStatusCode = CInt(resposta.StatusCode)
                            resultado.IsSuccess = resposta.IsSuccessStatusCode
                            If resposta.StatusCode = Net.HttpStatusCode.Unauthorized Then resultado.WebErrorStatus = CoreWebView2WebErrorStatus.ValidAuthenticationCredentialsRequired
                            _controle.Exibir(Await resposta.Content.ReadAsStringAsync())
                        End Using
                    End Using
                End If
            Catch ex As TaskCanceledException
                resultado.WebErrorStatus = CoreWebView2WebErrorStatus.Timeout
            Catch ex As Exception
                resultado.WebErrorStatus = If(TypeOf ex.GetBaseException() Is Net.Sockets.SocketException AndAlso CType(ex.GetBaseException(), Net.Sockets.SocketException).SocketErrorCode = Net.Sockets.SocketError.HostNotFound, CoreWebView2WebErrorStatus.HostNameNotResolved, CoreWebView2WebErrorStatus.CannotConnect)
            End Try
            RaiseEvent NavigationCompleted(Me, resultado)
        End Sub

        ''' <summary>Raises ContextMenuRequested and shows the items its handlers left.</summary>
        Friend Sub MostrarMenu(origem As Control, ponto As Point)
            ' The menu starts empty here, where the real event's MenuItems already holds the
            ' default items.
            Dim args As New CoreWebView2ContextMenuRequestedEventArgs()
            RaiseEvent ContextMenuRequested(Me, args)
            If args.Handled OrElse args.MenuItems.Count = 0 Then Return
            Dim menu As New ContextMenuStrip()
            For Each item In args.MenuItems
                Dim escolhido = item
                menu.Items.Add(item.Label, Nothing, Sub(s, e) escolhido.Selecionar())
            Next
            menu.Show(origem, ponto)
        End Sub

        ''' <summary>No script engine here: the script is not run and the result is "null".</summary>
        Public Function ExecuteScriptAsync(javaScript As String) As Task(Of String)
            Return Task.FromResult("null")
        End Function
    End Class

    Public Class CoreWebView2Environment
        Public Function CreateContextMenuItem(label As String, iconStream As IO.Stream, kind As CoreWebView2ContextMenuItemKind) As CoreWebView2ContextMenuItem
            ' The icon stream is ignored in this stub.
            Return New CoreWebView2ContextMenuItem() With {.Label = label, .Kind = kind}
        End Function
    End Class

    Public Class CoreWebView2ContextMenuItem
        Public Property Label As String
        Public Property Kind As CoreWebView2ContextMenuItemKind
        Public Event CustomItemSelected As EventHandler(Of Object)

        Friend Sub Selecionar()
            RaiseEvent CustomItemSelected(Me, Nothing)
        End Sub
    End Class

    Public Class CoreWebView2HttpRequestHeaders
        Friend ReadOnly Valores As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Sub SetHeader(name As String, value As String)
            Valores(name) = value
        End Sub

        Public Function GetHeader(name As String) As String
            Return If(Valores.ContainsKey(name), Valores(name), Nothing)
        End Function
    End Class

    Public Class CoreWebView2WebResourceRequest
        Public ReadOnly Property Uri As String
        Public Property Method As String = "GET"
        Public ReadOnly Property Headers As New CoreWebView2HttpRequestHeaders()

        Friend Sub New(uri As String)
            Me.Uri = uri
        End Sub
    End Class

    Public Class CoreWebView2WebResourceRequestedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Request As CoreWebView2WebResourceRequest

        Friend Sub New(request As CoreWebView2WebResourceRequest)
            Me.Request = request
        End Sub
    End Class

    Public Class CoreWebView2NavigationCompletedEventArgs
        Inherits EventArgs
        Public Property IsSuccess As Boolean
        Public Property WebErrorStatus As CoreWebView2WebErrorStatus
        Public Property HttpStatusCode As Integer
    End Class

    Public Class CoreWebView2ClientCertificate
        Private ReadOnly _certificado As X509Certificate2

        Public Sub New(certificado As X509Certificate2)
            _certificado = certificado
        End Sub

        Public Function ToX509Certificate2() As X509Certificate2
            Return _certificado
        End Function
    End Class

    Public Class CoreWebView2ClientCertificateRequestedEventArgs
        Inherits EventArgs
        Public ReadOnly Property MutuallyTrustedCertificates As New List(Of CoreWebView2ClientCertificate)
        Public Property SelectedCertificate As CoreWebView2ClientCertificate
        Public Property Handled As Boolean
    End Class

    Public Class CoreWebView2ContextMenuRequestedEventArgs
        Inherits EventArgs
        Public ReadOnly Property MenuItems As New List(Of CoreWebView2ContextMenuItem)
        Public Property Handled As Boolean
    End Class

End Namespace
