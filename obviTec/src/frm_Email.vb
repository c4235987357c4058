' A Windows Forms dialog that composes an e-mail with attachments for the logged-in user, sends it
' through an injected e-mail service, and records each send attempt in the database. On Load it
' resolves the service from the IoC kernel and, when opened as "enviar_Email", attaches report
' PDFs found in the application folder. On Shown it fills in the sender, the password and a
' default body from the user's row. Clicking send loads the SMTP settings on first use, checks
' every field through the main form's ErrorProvider, and sends one message per semicolon-separated
' recipient. After each attempt, successful or not, it writes a history row plus one row per
' attachment file, and it closes the form only on full success.
Imports obviTec.Procedures
Imports obviTec.Funcoes
Imports obviTec.ConexaoBd
Imports Mivorio.Empresarial.Negocios.Interfaces
Imports Mivorio.Empresarial.Negocios
Imports Mivorio.Empresarial.Negocios.Dtos
Imports Ninject

Public Class frm_Email
    Inherits Form

#Region "Variaveis"

    ''' <summary>
    ''' SMTP host filled by Get_Configuracao_Email; an empty value makes that function report no
    ''' usable configuration.
    ''' </summary>
    Dim Ds_Smtp As String
    ''' <summary>
    ''' Filled by Get_Email_Usuario only while it is still blank, so a value that is already set is
    ''' kept.
    ''' </summary>
    Dim Ds_Senha As String
    ''' <summary>
    ''' Stays 0 until Get_Configuracao_Email reads a numeric port; btn_Enviar_Click treats 0 or less
    ''' as the cue to load the configuration.
    ''' </summary>
    Dim Nr_Porta As Integer
    Dim X_SSL As Boolean
    ''' <summary>
    ''' Read from the user's X_FECHAR_EMAIL column in Get_Email_Usuario; together with a fully
    ''' successful send it decides whether the form closes.
    ''' </summary>
    Dim X_Fechar_Email As Boolean
    ''' <summary>
    ''' Login name passed to the SMTP server as UsuarioSMTP; Envia_EmailNFE replaces a blank value
    ''' with the sender address.
    ''' </summary>
    Dim Ds_Conta_Email As String = ""
    ''' <summary>
    ''' While False, Envia_EmailNFE looks up Ds_Conta_Email in the database for every recipient;
    ''' when True it uses the value as already set.
    ''' </summary>
    Dim X_Email_Padrao_NFe As Boolean = False
    ''' <summary>
    ''' Result of the last send. It is True only when every non-blank recipient succeeded, and it
    ''' feeds X_ENVIADO_SUCESSO in the history row.
    ''' </summary>
    Dim X_Email_Enviado_Sucesso As Boolean = False

#End Region

    'Prepara a configuração do SMTP.
    Private Function Get_Configuracao_Email() As Boolean

        ' Returns True only when the host is non-empty and the port is non-zero. An exception is
        ' passed to Trata_Erros and leaves the Boolean default, False.
        Try

            st_Status.Text = "Aguarde... Buscando Configuração SMTP."
            ' DoEvents lets the status label repaint before the blocking query runs on the UI
            ' thread.
            Application.DoEvents()

            Loading_Inicia()

            Dim sqlsmtp As String
            Dim smtp As New ADODB.Recordset
            smtp.ActiveConnection = CnBanco
            ' A client-side cursor makes RecordCount an actual row count, which the check below
            ' relies on.
            smtp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            sqlsmtp = "SELECT DS_SMTP, X_SSL, NR_PORTA, X_FECHAR_EMAIL FROM DBO.SEL_USUARIOS WHERE CD_CODUSUARIO = " & Codigo_Usuario
            smtp.Open(sqlsmtp, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

            sqlsmtp = String.Empty

            ' If the user has no row, the fields keep whatever values they held before.
            If smtp.RecordCount > 0 Then
                If Not IsDBNull(smtp.Fields("DS_SMTP").Value) Then
                    Ds_Smtp = smtp.Fields("DS_SMTP").Value
                Else
                    Ds_Smtp = ""
                End If

                ' IsNumeric turns a null or non-numeric port into 0, which the final check then
                ' rejects.
                If IsNumeric(smtp.Fields("NR_PORTA").Value) Then
                    Nr_Porta = smtp.Fields("NR_PORTA").Value
                Else
                    Nr_Porta = 0
                End If

                If Not IsDBNull(smtp.Fields("X_SSL").Value) Then
                    X_SSL = smtp.Fields("X_SSL").Value
                Else
                    X_SSL = False
                End If
            End If

            smtp.Close()
            smtp = Nothing

            Loading_Fim()

            st_Status.Text = "Pronto."

            ' For an Integer, Nothing compares as 0. For example, a filled host with port 0
            ' returns False and the send is refused.
            If Ds_Smtp = "" OrElse Nr_Porta = Nothing Then
                Get_Configuracao_Email = False
                Exit Function
            End If

            Get_Configuracao_Email = True

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine &
                        "Natureza do Evento: " &
                        System.Reflection.MethodInfo.GetCurrentMethod().Name,
                        Me.Name)
        End Try

    End Function

    'Prepara os dados da conta de Email.
    Private Sub Get_Email_Usuario()

        ' Runs from the Shown event and fills only blank fields, so values placed on the form
        ' before it was shown are kept.
        Try
            'CARREGA O CONTATO PADRÃO.

            st_Status.Text = "Aguarde... Buscando Email do Usuário."
            Application.DoEvents()

            Loading_Inicia()

            Dim rsSmtp As New ADODB.RecordsetClass
            Dim rsContato As New ADODB.RecordsetClass
            Dim sqlSmtp As String = ""

            Dim rsx As ADODB.Recordset = rsSmtp
            rsx.ActiveConnection = CnBanco

            rsx.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            ' The sender data comes from TBL_USUARIOS, while the SMTP settings come from
            ' SEL_USUARIOS, both filtered by the same user code.
            sqlSmtp = "SELECT CD_CONFIGURACAO_EMAIL, DS_EMAIL, DS_EMAIL_SENHA, DS_RODAPE_EMAIL, DS_CABECALHO_EMAIL, X_FECHAR_EMAIL " &
                      "FROM DBO.TBL_USUARIOS " &
                      "WHERE CD_CODUSUARIO = " & Codigo_Usuario

            rsx.Open(sqlSmtp, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

            sqlSmtp = String.Empty

            ' With no user row, the sender and password are cleared, the status is set, and the
            ' method returns before any recipient lookup.
            If rsx.RecordCount > 0 Then
                X_Fechar_Email = rsx.Fields("X_FECHAR_EMAIL").Value

                If Not IsDBNull(rsx.Fields("DS_EMAIL").Value) Then
                    If Trim(txt_Rementente.Text) = "" Then txt_Rementente.Text = rsx.Fields("DS_EMAIL").Value
                End If

                If Not IsDBNull(rsx.Fields("DS_EMAIL_SENHA").Value) Then
                    If Trim(Ds_Senha) = "" Then Ds_Senha = rsx.Fields("DS_EMAIL_SENHA").Value
                End If

                ' The header and footer become the body only when the message box is empty. For
                ' example, header "Prezado" and footer "Att" give "Prezado", three CRLF pairs,
                ' then "Att"; a footer alone is used as is.
                If Trim(txt_Mensagem.Text) = "" Then
                    If Not IsDBNull(rsx.Fields("DS_CABECALHO_EMAIL").Value) Then
                        txt_Mensagem.Text = rsx.Fields("DS_CABECALHO_EMAIL").Value
                    End If

                    If Not IsDBNull(rsx.Fields("DS_RODAPE_EMAIL").Value) Then
                        If Trim(txt_Mensagem.Text) <> "" Then
                            txt_Mensagem.Text = txt_Mensagem.Text & vbCrLf & vbCrLf & vbCrLf & rsx.Fields("DS_RODAPE_EMAIL").Value
                        Else
                            txt_Mensagem.Text = rsx.Fields("DS_RODAPE_EMAIL").Value
                        End If
                    End If
                End If
            Else
                txt_Rementente.Text = ""
                Ds_Senha = ""
                st_Status.Text = "Email do Usuário não Configurado."
                rsx.Close()
                Loading_Fim()

                Return
            End If

            'Carrega o E-mail destinatário.
            If (Variaveis.frm_Chamou) <> "enviar_Email" Then
                st_Status.Text = "Aguarde... Buscando Email do Cliente."
                Application.DoEvents()

                rsx.Close()

                'Verfica se foi chamado pela Consulta NF-e.
                Select Case (Variaveis.frm_Chamou)
                    Case ""

                End Select

                'Carrega o E-mail destinatário padrão.
                If Trim(sqlSmtp) <> "" Then
                    If rsx.RecordCount > 0 Then
                        If Not IsDBNull(rsx.Fields("DS_EMAIL").Value) Then
                            txt_Destinatario.Text = rsx.Fields("DS_EMAIL").Value
                        End If
                    Else
                        txt_Destinatario.Text = ""
                    End If

                    rsx.Close()
                End If

                sqlSmtp = String.Empty

            End If

            ' The paths above may have closed rsx already, so it is closed here only if it is
            ' still open.
            If rsx.State = ADODB.ObjectStateEnum.adStateOpen Then rsx.Close()
            rsx = Nothing
            rsSmtp = Nothing
            rsContato = Nothing

            Loading_Fim()

            st_Status.Text = "Pronto."

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine &
                        "Natureza do Evento: " &
                        System.Reflection.MethodInfo.GetCurrentMethod().Name,
                        Me.Name)
        End Try
    End Sub

    'Evento FormClosed.
    Private Sub frm_Email_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            Libera_Form(Me)
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine &
                        "Natureza do Evento: " &
                        System.Reflection.MethodInfo.GetCurrentMethod().Name,
                        Me.Name)
        End Try
    End Sub

    'Evento Load.
    Private Sub frm_Email_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' The service must be resolved before any send, because Envia_EmailNFE calls it
            ' without checking it.
            _envioEmailServico = Mivorio.Empresarial.Negocios.IoC.Kernel.Get(Of IEnvioEmailServico)()

            Loading_Inicia()

            'CARREGA O EMAIL DE ACORDO COM A ORIGEM DE DADOS, MANDANDO PARA PEGAR OS DADOS.
            Select Case Variaveis.frm_Chamou
                Case "enviar_Email"
                    ' Each report is attached only if its file exists, so zero, one or both PDFs
                    ' may be listed.
                    If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\Relatorio.pdf") Then
                        lst_Anexos.Items.Add(My.Application.Info.DirectoryPath & "\Relatorio.pdf")
                    End If

                    If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\Relatorio_Extra.pdf") Then
                        lst_Anexos.Items.Add(My.Application.Info.DirectoryPath & "\Relatorio_Extra.pdf")
                    End If
            End Select

            Loading_Fim()

            ' The caller name is kept in Tag at load time, so btn_Enviar_Click checks the value
            ' this form was opened with even if Variaveis.frm_Chamou changes later.
            Me.Tag = Variaveis.frm_Chamou

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine &
                        "Natureza do Evento: " &
                        System.Reflection.MethodInfo.GetCurrentMethod().Name,
                        Me.Name)
        End Try
    End Sub

    Dim _envioEmailServico As IEnvioEmailServico

    'Procedimento que envia Email de NFE.
    Private Sub Envia_EmailNFE(ByVal Ds_Smtp As String,
                               ByVal Ds_Senha As String,
                               ByVal Nr_Porta As Integer,
                               ByVal X_SSL As Boolean,
                               ByVal Ds_Destinatario As String)

        ' The parameters shadow the form fields of the same names, so the values passed by
        ' btn_Enviar_Click are the ones used here.
        Cursor = Cursors.WaitCursor

        Dim vMatriz_Emails() As String
        Dim Ds_Contato As String = ""
        ' Each piece of the split is one recipient and blank pieces are skipped. For example,
        ' "a@x;;b@x" gives three entries, of which two count as valid.
        vMatriz_Emails = Split(txt_Destinatario.Text, ";")

        ' erros collects the service's error messages, and enviados and validos together decide
        ' overall success after the loop.
        Dim erros As String = String.Empty
        Dim enviados As Integer = 0
        Dim validos As Integer = 0
        Loading_Inicia()

        For i = 0 To vMatriz_Emails.Length - 1
            Ds_Contato = vMatriz_Emails(i)

            If Trim(Ds_Contato) <> "" Then
                validos += 1

                st_Status.Text = "Aguarde... Buscando Conta de Email."
                Application.DoEvents()

                ' The account name is fetched again for every recipient unless X_Email_Padrao_NFe
                ' is set, and a blank result falls back to the sender address.
                If Not X_Email_Padrao_NFe Then
                    Ds_Conta_Email = Funcoes.Busca_Campo_Tabela("DS_EMAIL_NOME_CONTA", "TBL_USUARIOS", "CD_CODUSUARIO = " & Codigo_Usuario)
                End If

                If Trim(Ds_Conta_Email) = "" Then
                    Ds_Conta_Email = txt_Rementente.Text
                End If

                st_Status.Text = "Aguarde... Configurando Email's de Envio."
                Application.DoEvents()

                ' Each recipient gets its own DTO. CorpoEmail appends the main window caption and
                ' a fixed signature to the typed message.
                Dim enviarEmailDto = New EnviarEmailDto With
                    {
                        .Assunto = txt_Assunto.Text,
                        .Corpo = CorpoEmail(txt_Mensagem.Text, frm_Principal.Text),
                        .Destinatario = Ds_Contato,
                        .Remetente = txt_Rementente.Text,
                        .NomeRemetente = frm_Principal.st_Empresa.Text,
                        .Senha = Ds_Senha,
                        .Porta = Nr_Porta,
                        .UsaSsl = X_SSL,
                        .Host = Ds_Smtp,
                        .UsuarioSMTP = Ds_Conta_Email
                    }

                st_Status.Text = "Aguarde... Anexando Arquivos."
                Application.DoEvents()

                ' AnexosEmail adds every listed path to the DTO's attachment list, creating the
                ' list if it is Nothing.
                enviarEmailDto.Anexos = AnexosEmail(enviarEmailDto.Anexos.ToList)

                st_Status.Text = "Aguarde... Enviando Email."
                Application.DoEvents()

                Dim resposta As ServicoResposta = Nothing

                ' The async send runs on a thread-pool task, and Wait blocks the UI thread until
                ' it ends, so recipients are sent one after another. A failure in the task
                ' surfaces as an AggregateException and, with no Try here, reaches the handler in
                ' btn_Enviar_Click.
                Task.Run(
                    Async Function()
                        resposta = Await _envioEmailServico.EnviarEmailAsync(enviarEmailDto)
                    End Function).Wait()

                If resposta.IsSucesso Then
                    enviados += 1
                Else
                    ' Messages within one response are joined by CRLF, but the text from different
                    ' recipients is appended with no separator between them.
                    erros &= String.Join(vbCrLf, resposta.Erros.Select(Function(e) e.MensagemErro))
                End If
            End If
        Next

        ' At least one valid recipient is needed and all of them must succeed. For example, 3
        ' valid and 2 sent gives failure, and an empty or all-blank recipient field also gives
        ' failure.
        If validos > 0 AndAlso enviados = validos Then
            X_Email_Enviado_Sucesso = True

            MsgBox("E-mail Enviado com Sucesso!", vbInformation, My.Application.Info.Title)
        Else
            X_Email_Enviado_Sucesso = False

            Dim msg = "Não foi possível enviar e-mail."

            If Not String.IsNullOrEmpty(erros) Then
                msg &= $" Erro: {erros}"
            End If

            MsgBox(msg, vbInformation, "Atenção")
        End If

        ' The history is written after both outcomes, so failed attempts are recorded too.
        Grava_Historio_Email()

        Cursor = Cursors.Default

        st_Status.Text = "Pronto."

        ' Closing depends on the user's X_FECHAR_EMAIL setting. It comes after the history: on Mono a DoEvents there
        ' would take the quit that ends the closed dialog, whose caller would then wait on it unseen.
        If X_Email_Enviado_Sucesso AndAlso X_Fechar_Email Then Close()
    End Sub

    'Grava o histórico do e-mail enviado.
    Private Sub Grava_Historio_Email()
        Dim sqlParams, sqlAnexo As String
        Dim X_Result As Long
        Dim Cd_Email As Long

        Try
            Loading_Inicia()

            X_Result = 0
            Cd_Email = 0

            ' X_Result stores the outcome as 1 or 0 for the X_ENVIADO_SUCESSO column.
            If X_Email_Enviado_Sucesso = False Then
                X_Result = 0
            Else
                X_Result = 1
            End If

            st_Status.Text = "Aguarde... Gravando Histórico de Email Enviados."
            Application.DoEvents()

            ' The user code and the result are joined into the SQL text. The four text values go
            ' to the positional ? markers, so the Append order below must match the column order.
            sqlParams = "INSERT INTO DBO.TBL_EMAIL_ENVIADO (CD_USUARIO, CD_USUARIOAT, DS_ASSUNTO, DS_EMAIL_DESTINATARIO, DS_EMAIL_REMETENTE, DS_MENSAGEM, X_ENVIADO_SUCESSO) " &
                        "VALUES (" & Codigo_Usuario & "," & Codigo_Usuario & ", ?, ?, ?, ?, " & X_Result & ")"

            Dim cmdEmail As New ADODB.Command
            cmdEmail.ActiveConnection = CnBanco
            cmdEmail.CommandText = sqlParams
            ' Math.Max keeps each parameter size at least 1, so an empty text box still gives a
            ' valid size.
            cmdEmail.Parameters.Append(cmdEmail.CreateParameter("DS_ASSUNTO", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(txt_Assunto.Text)), txt_Assunto.Text))
            cmdEmail.Parameters.Append(cmdEmail.CreateParameter("DS_EMAIL_DESTINATARIO", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(txt_Destinatario.Text)), txt_Destinatario.Text))
            cmdEmail.Parameters.Append(cmdEmail.CreateParameter("DS_EMAIL_REMETENTE", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(txt_Rementente.Text)), txt_Rementente.Text))
            ' The message uses the long text type so that bodies of any length fit.
            cmdEmail.Parameters.Append(cmdEmail.CreateParameter("DS_MENSAGEM", ADODB.DataTypeEnum.adLongVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(txt_Mensagem.Text)), txt_Mensagem.Text))
            cmdEmail.Execute()
            cmdEmail = Nothing

            ' Cd_Email is read right after the insert and becomes the CD_EMAIL of every attachment
            ' row below.
            Cd_Email = Funcoes.Busca_Identity("TBL_EMAIL_ENVIADO")

            st_Status.Text = "Aguarde... Gravando Anexos do Email."
            Application.DoEvents()

            Dim rsx As New ADODB.Recordset
            sqlAnexo = ""
            ' X_Linha numbers only the files that still exist, so there are no gaps. For example,
            ' with three listed files and the second deleted, the rows get items 1 and 2.
            Dim X_Linha As Long = 1

            rsx.ActiveConnection = CnBanco
            rsx.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            If lst_Anexos.Items.Count >= 0 Then
                For i = 0 To lst_Anexos.Items.Count - 1
                    If (IO.File.Exists(lst_Anexos.Items.Item(i).ToString())) Then
                        With rsx
                            If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
                            ' This recordset is opened only as an updatable, pessimistically
                            ' locked target for AddNew, and it is reopened for each file.
                            sqlAnexo = "SELECT * FROM DBO.TBL_EMAIL_ENVIADO_ANEXO" _
                                & " WHERE CD_EMAIL = 0"

                            .Open(sqlAnexo, , ADODB.CursorTypeEnum.adOpenDynamic,
                                  ADODB.LockTypeEnum.adLockPessimistic)

                            sqlAnexo = String.Empty

                            .AddNew()

                            ' The whole file is read into a byte array sized to its length and
                            ' stored in IM_ANEXO.
                            Dim stream As New System.IO.FileStream(lst_Anexos.Items.Item(i).ToString(), IO.FileMode.Open, IO.FileAccess.Read)

                            Dim btArrayArquivo As Byte() = New [Byte](stream.Length - 1) {}
                            stream.Read(btArrayArquivo, 0, btArrayArquivo.Length)
                            stream.Close()

                            ' The stored name comes from the first case-sensitive substring that
                            ' matches, in this order. For example, "...\123-procNFe.xml" is stored
                            ' as "NFE-procNFe.xml", and any unmatched file becomes "Arquivo.pdf"
                            ' whatever its real type.
                            If lst_Anexos.Items.Item(i).ToString().IndexOf("Danfe.pdf") >= 0 Then
                                .Fields("DS_NOME_ARQUIVO").Value = "Danfe.pdf"
                            ElseIf lst_Anexos.Items.Item(i).ToString().IndexOf("Boleto.pdf") >= 0 Then
                                .Fields("DS_NOME_ARQUIVO").Value = "Boleto.pdf"
                            ElseIf lst_Anexos.Items.Item(i).ToString().IndexOf("Relatorio.pdf") >= 0 Then
                                .Fields("DS_NOME_ARQUIVO").Value = "Relatorio.pdf"
                            ElseIf lst_Anexos.Items.Item(i).ToString().IndexOf("Relatorio_Extra.pdf") >= 0 Then
                                .Fields("DS_NOME_ARQUIVO").Value = "Relatorio_Extra.pdf"
                            ElseIf lst_Anexos.Items.Item(i).ToString().IndexOf("-nfe_sign.xml") >= 0 Then
                                .Fields("DS_NOME_ARQUIVO").Value = "NFE-nfe_sign.xml"
                            ElseIf lst_Anexos.Items.Item(i).ToString().IndexOf("-procNFe.xml") >= 0 Then
                                .Fields("DS_NOME_ARQUIVO").Value = "NFE-procNFe.xml"
                            Else
                                .Fields("DS_NOME_ARQUIVO").Value = "Arquivo.pdf"
                            End If

                            .Fields("CD_EMAIL").Value = Cd_Email
                            .Fields("CD_ITEM").Value = X_Linha
                            .Fields("IM_ANEXO").Value = btArrayArquivo
                            .Update()
                        End With

                        X_Linha = X_Linha + 1
                    End If
                Next
            End If

            If rsx.State = ADODB.ObjectStateEnum.adStateOpen Then rsx.Close()
            rsx = Nothing

            Loading_Fim()

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine &
                        "Natureza do Evento: " &
                        System.Reflection.MethodInfo.GetCurrentMethod().Name,
                        Me.Name)
        End Try
    End Sub

    'Evento Click de btn_Enviar.
    Private Sub btn_Enviar_Click(sender As System.Object, e As System.EventArgs) Handles btn_Enviar.Click
        Try
            ' AndAlso runs the configuration query only while the port is unset, so later clicks
            ' reuse the loaded settings. A failed load stops the send.
            If Nr_Porta <= 0.0 AndAlso Not Get_Configuracao_Email() Then
                MsgBox("Email do Usuário não está Configurado!" & vbNewLine &
                        "Entre no Cadastro do Usuário para Corrigir.", vbExclamation, My.Application.Info.Title)
                Exit Sub
            End If

            ' Every required field is checked before Verifica_ErrorProvider, so all empty fields
            ' are flagged at once rather than one per click.
            If Trim(txt_Rementente.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Rementente, "O Email do Remetente é Obrigatório.")
            End If

            If Trim(txt_Destinatario.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Destinatario, "O Email do Destinatário é Obrigatório.")
            End If

            If Trim(txt_Assunto.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Assunto, "O Assunto deve é Obrigatório.")
            End If

            If Trim(txt_Mensagem.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Mensagem, "Os dados da mensagem é Obrigatório.")
            End If

            ' At least one attachment is required.
            If (lst_Anexos.Items.Count <= 0) Then
                Provider_Erro(frm_Principal.ErrorProvider, lst_Anexos, "O Anexo deve é Obrigatório.")
            End If

            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!",
                           vbExclamation, My.Application.Info.Title)
                Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            ' Only a form opened as "enviar_Email" sends mail. With any other caller, the checks
            ' run and nothing is sent.
            If (Me.Tag = "enviar_Email") Then
                Envia_EmailNFE(Ds_Smtp, Ds_Senha, Nr_Porta, X_SSL, txt_Destinatario.Text)
            End If

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine &
                        "Natureza do Evento: " &
                        System.Reflection.MethodInfo.GetCurrentMethod().Name,
                        Me.Name)
        End Try
    End Sub

    'Evento GotFocus de txt_Rementente.
    Private Sub txt_Rementente_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Rementente.GotFocus
        ' The focus handlers pass each box's hint text to ComFocus and hand the box back to
        ' SemFocus when it loses focus.
        ComFocus(txt_Rementente, "Email do Remetente.", 0)
    End Sub

    'Evento LostFocus de txt_Rementente.
    Private Sub txt_Rementente_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Rementente.LostFocus
        SemFocus(txt_Rementente, 1)
    End Sub

    'Evento Validating de txt_Rementente.
    Private Sub txt_Rementente_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Rementente.Validating
        Try
            ' A blank or whitespace-only entry sets the error, and any other text passes an empty
            ' message, so the same flag that btn_Enviar_Click checks is updated as the user leaves
            ' the box.
            If Trim(txt_Rementente.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Rementente, "O Email do Remetente é Obrigatório")
            Else
                Provider_Erro(frm_Principal.ErrorProvider, txt_Rementente, "")
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine &
                        "Natureza do Evento: " &
                        System.Reflection.MethodInfo.GetCurrentMethod().Name,
                        Me.Name)
        End Try
    End Sub

    'Evento GotFocus de txt_Destinatario.
    Private Sub txt_Destinatario_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Destinatario.GotFocus
        ComFocus(txt_Destinatario, "Email do Destinatário.", 0)
    End Sub

    'Evento LostFocus de txt_Destinatario.
    Private Sub txt_Destinatario_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Destinatario.LostFocus
        SemFocus(txt_Destinatario, 1)
    End Sub

    'Evento Validating de txt_Destinatario.
    Private Sub txt_Destinatario_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Destinatario.Validating
        Try
            ' Same rule as the sender box; the recipient list itself is not checked until it is
            ' split at send time.
            If Trim(txt_Destinatario.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Destinatario, "O Email do Destinatário é Obrigatório")
            Else
                Provider_Erro(frm_Principal.ErrorProvider, txt_Destinatario, "")
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine &
                        "Natureza do Evento: " &
                        System.Reflection.MethodInfo.GetCurrentMethod().Name,
                        Me.Name)
        End Try
    End Sub

    'Evento GotFocus de txt_Assunto.
    Private Sub txt_Assunto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Assunto.GotFocus
        ComFocus(txt_Assunto, "Assunto do Email.", 0)
    End Sub

    'Evento LostFocus de txt_Assunto.
    Private Sub txt_Assunto_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Assunto.LostFocus
        SemFocus(txt_Assunto, 1)
    End Sub

    'Evento Validating de txt_Assunto.
    Private Sub txt_Assunto_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Assunto.Validating
        Try
            ' Same blank check for the subject, using the shared ErrorProvider of the main form.
            If Trim(txt_Assunto.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Assunto, "O Assunto do Email é Obrigatório")
            Else
                Provider_Erro(frm_Principal.ErrorProvider, txt_Assunto, "")
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine &
                        "Natureza do Evento: " &
                        System.Reflection.MethodInfo.GetCurrentMethod().Name,
                        Me.Name)
        End Try
    End Sub

    'Evento GotFocus de txt_Mensagem.
    Private Sub txt_Mensagem_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Mensagem.GotFocus
        ComFocus(txt_Mensagem, "Dados da Mensagem de Envio.", 0)
    End Sub

    'Evento LostFocus de txt_Mensagem.
    Private Sub txt_Mensagem_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Mensagem.LostFocus
        SemFocus(txt_Mensagem, 1)
    End Sub

    'Evento Validating de txt_Mensagem.
    Private Sub txt_Mensagem_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Mensagem.Validating
        Try
            ' Same blank check for the body; note that Get_Email_Usuario may already have filled
            ' it with the header and footer.
            If Trim(txt_Mensagem.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Mensagem, "Os dados da menagem é Obrigatório")
            Else
                Provider_Erro(frm_Principal.ErrorProvider, txt_Mensagem, "")
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine &
                        "Natureza do Evento: " &
                        System.Reflection.MethodInfo.GetCurrentMethod().Name,
                        Me.Name)
        End Try
    End Sub

    Private Sub frm_Email_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        ' Loading happens on Shown rather than Load, so the form is visible while the status label
        ' reports each step.
        Get_Email_Usuario()
    End Sub

    Private Sub btn_Cancelar_Click(sender As System.Object, e As System.EventArgs) Handles btn_Cancelar.Click
        ' Cancel disposes the form at once, with no send and no history row.
        Dispose()
    End Sub

    Private Sub btn_Contatos_Click(sender As System.Object, e As System.EventArgs) Handles btn_Contatos.Click
        ' This form's name is stored before the contact search opens, so the search is told which
        ' form it was started from.
        Variaveis.frm_Nome = Me.Name
        Centra_Pesquisa(frm_PesqEmail_Contatos, "")
    End Sub

    Private Sub btn_Anexo_Click(sender As System.Object, e As System.EventArgs) Handles btn_Anexo.Click
        'Carrega o popup para escolher o arquivo.
        Try
            ' Only a non-blank, existing selection is added. Duplicates are not filtered, so
            ' picking the same file twice sends it twice and stores it twice.
            Dim Dlg = New OpenFileDialog
            Dlg.Title = "Selecione o Documento"
            Dlg.InitialDirectory = My.Application.Info.DirectoryPath
            Dlg.Filter = "Documento (*.*) |*.*"
            If Dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Trim(Dlg.FileName) <> "" Then
                    If System.IO.File.Exists(Dlg.FileName) Then
                        lst_Anexos.Items.Add(Dlg.FileName)
                    End If
                End If
            End If

            Dlg.FileName = ""

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine &
                        "Natureza do Evento: " &
                        System.Reflection.MethodInfo.GetCurrentMethod().Name,
                        Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Without an As clause the function returns Object. It is called once per recipient with that
    ''' DTO's own list and appends every listed path to it.
    ''' </summary>
    Private Function AnexosEmail(anexos As List(Of AnexoDto))
        If anexos Is Nothing Then anexos = New List(Of AnexoDto)

        For I = 0 To lst_Anexos.Items.Count - 1
            Dim anexoDto = New AnexoDto(CStr(lst_Anexos.Items(I)))
            anexos.Add(anexoDto)
        Next

        Return anexos
    End Function

    Private Function CorpoEmail(mensagem As String, nomeEmpresa As String) As String
        ' For example, message "Olá" becomes "Olá", CRLF, the main window caption, six CRLFs, then
        ' the fixed signature and site lines separated by a bare LF.
        mensagem &= vbCrLf & nomeEmpresa
        mensagem &= vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "Software - Mivorio Empresarial." & vbLf & "www.mivorioempresarial.com.br"
        Return mensagem
    End Function
End Class
