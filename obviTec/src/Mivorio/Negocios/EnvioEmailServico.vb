' The maker's e-mail sending (Mivorio.Empresarial.Negocios: IEnvioEmailServico, EnviarEmailDto,
' AnexoDto, ServicoResposta) that frm_Email calls. It sends through System.Net.Mail to the SMTP
' server in the user's settings (DS_SMTP / NR_PORTA of SEL_USUARIOS); no outside SMTP server can be
' had here, so that setting points at a local server or sink (localhost).
Imports System.Net
Imports System.Net.Mail
Imports Mivorio.Empresarial.Negocios.Dtos
Imports Mivorio.Empresarial.Negocios.Interfaces

Namespace Global.Mivorio.Empresarial.Negocios.Dtos

    Partial Public Class AnexoDto
        ''' <summary>
        ''' The path is kept as given; EnviarEmailAsync opens it as a file attachment when sending.
        ''' </summary>
        Public Sub New(caminho As String)
            Me.Caminho = caminho
        End Sub

        Public Property Caminho As String
    End Class

    Partial Public Class EnviarEmailDto
        Public Property Assunto As String
        Public Property Corpo As String
        Public Property Destinatario As String
        Public Property Remetente As String
        Public Property NomeRemetente As String
        Public Property Senha As String
        Public Property Porta As Integer
        Public Property UsaSsl As Boolean
        Public Property Host As String
        Public Property UsuarioSMTP As String
        ''' <summary>
        ''' Starts as an empty list, so a new DTO sends no attachments.
        ''' </summary>
        Public Property Anexos As List(Of AnexoDto) = New List(Of AnexoDto)
    End Class

End Namespace

Namespace Global.Mivorio.Empresarial.Negocios.Interfaces

    Public Interface IEnvioEmailServico
        Function EnviarEmailAsync(dto As EnviarEmailDto) As Task(Of ServicoResposta)
    End Interface

End Namespace

Namespace Global.Mivorio.Empresarial.Negocios

    Partial Public Class ServicoErro
        Public Property MensagemErro As String
    End Class

    Partial Public Class ServicoResposta
        ''' <summary>
        ''' Filled only by a failed send; an empty list means success.
        ''' </summary>
        Public ReadOnly Property Erros As New List(Of ServicoErro)

        Public ReadOnly Property IsSucesso As Boolean
            Get
                ' Success is derived from the error list, so adding any error makes the response a
                ' failure.
                Return Erros.Count = 0
            End Get
        End Property
    End Class

    ''' <summary>The e-mail services of the report screens' e-mail button (frm_Email).</summary>
    Public Class ModuloEmail
        Inherits Ninject.Modules.NinjectModule

        Public Overrides Sub Load()
            ' Each request for IEnvioEmailServico gets an EnvioEmailServico.
            Bind(Of IEnvioEmailServico)().To(Of EnvioEmailServico)()
        End Sub
    End Class

    Partial Public Class EnvioEmailServico
        Implements IEnvioEmailServico

        ''' <summary>
        ''' Failures in building or sending the message do not escape. They become one entry in
        ''' Erros of the returned response.
        ''' </summary>
        Public Async Function EnviarEmailAsync(dto As EnviarEmailDto) As Task(Of ServicoResposta) Implements IEnvioEmailServico.EnviarEmailAsync
            Dim resposta As New ServicoResposta
            Try
                ' Only the recipient is trimmed. A null or malformed address throws here and ends
                ' up as an error in the response.
                Using mensagem As New MailMessage(New MailAddress(dto.Remetente, dto.NomeRemetente), New MailAddress(dto.Destinatario.Trim))
                    mensagem.Subject = dto.Assunto
                    mensagem.Body = dto.Corpo
                    ' A null attachment list is treated as empty.
                    For Each anexo In If(dto.Anexos, New List(Of AnexoDto))
                        mensagem.Attachments.Add(New Attachment(anexo.Caminho))
                    Next
                    Using cliente As New SmtpClient(dto.Host, dto.Porta)
                        cliente.EnableSsl = dto.UsaSsl
                        ' Credentials are set only when a password is given. The login falls back
                        ' to Remetente when UsuarioSMTP is empty.
                        If Not String.IsNullOrEmpty(dto.Senha) Then cliente.Credentials = New NetworkCredential(If(String.IsNullOrEmpty(dto.UsuarioSMTP), dto.Remetente, dto.UsuarioSMTP), dto.Senha)
                        Await cliente.SendMailAsync(mensagem)
                    End Using
                End Using
            Catch ex As Exception
                ' The inner message is appended after a space, so an SMTP error and its underlying
                ' cause appear together.
                resposta.Erros.Add(New ServicoErro With {.MensagemErro = If(ex.InnerException IsNot Nothing, ex.Message & " " & ex.InnerException.Message, ex.Message)})
            End Try
            Return resposta
        End Function
    End Class

End Namespace
