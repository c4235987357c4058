' Edits conexao.xml in the application folder, which holds one element per named database
' connection (conection_<name> with ip, bd, user and password children) plus an extras element
' that holds the updater path. Load fills the text boxes from the block named by NomeConexao and
' from extras. Save checks the required fields through the ErrorProvider on frm_Principal. It then
' creates the file, rewrites the NomeConexao block in place, or appends a new block just before
' the closing config line. Passwords go through Cryptografia.clsCrypto with True when written and
' False when read back. The test button opens the shared CnBanco connection with the values typed
' in the form, not the ones in the file.
Imports System.Xml
Imports System.IO
Imports obviTec.nMivorioMaquinaCereais

Public Class frm_Login_Configuracao

    ''' <summary>
    ''' Empty fields get an error set here, but errors on filled fields are only cleared by the
    ''' Validating handlers. Verifica_ErrorProvider therefore sees every error still standing on the
    ''' form. When it returns True, nothing is written and focus moves to a flagged field. Any
    ''' exception, including the missing-&lt;/config&gt; one below, ends up in Trata_Erros and
    ''' leaves the form open, because the Dispose calls are skipped.
    ''' </summary>
    Private Sub btn_Gravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Gravar.Click
        Try
            Dim Conexao As New Cryptografia

            If Trim(txt_Conexao.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Conexao, "Nome da Conexão é Obrigatório.")
            End If

            If Trim(txt_IP.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_IP, "Endereço/Caminho da Conexão é Obrigatório.")
            End If

            If Trim(txt_Database.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Database, "Nome da Base de Dados é Obrigatória.")
            End If

            If Trim(txt_Usuario.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Usuario, "Nome do Usuário da Base de Dados é Obrigatório.")
            End If

            If Trim(txt_Senha.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Senha, "Senha da Base de Dados é Obrigatório.")
            End If

            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
                Call Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            ' First save: the whole file is written by hand, including the extras block. Later
            ' saves depend on its layout: children in the order ip, bd, user, password, and a
            ' closing config tag on its own line.
            If File.Exists(My.Application.Info.DirectoryPath + "\conexao.xml") = False Then

                Dim fi As StreamWriter = File.CreateText(My.Application.Info.DirectoryPath + "\conexao.xml")
                fi.WriteLine("<?xml version=""1.0"" encoding=""utf-8""?>")
                fi.WriteLine("<config>")
                ' The connection name, with accents removed, becomes part of the element name
                ' itself. Later lookups therefore use the XPath "//conection_" & name, which is
                ' why txt_Conexao_KeyPress blocks spaces.
                fi.WriteLine("<conection_" & TirarAcento(txt_Conexao.Text) & ">")
                ' SecurityElement.Escape turns <, >, &, quotes and apostrophes into entities so
                ' the typed text stays element content.
                fi.WriteLine("<ip>" & System.Security.SecurityElement.Escape(TirarAcento(txt_IP.Text)) & "</ip>")
                fi.WriteLine("<bd>" & TirarAcento(txt_Database.Text) & "</bd>")
                fi.WriteLine("<user>" & System.Security.SecurityElement.Escape(txt_Usuario.Text) & "</user>")
                ' The stored value is the clsCrypto output with True. The form's Load handler
                ' passes the stored text back with False to refill txt_Senha.
                fi.WriteLine("<password>" & Conexao.clsCrypto(txt_Senha.Text, True) & "</password>")
                fi.WriteLine("</conection_" & TirarAcento(txt_Conexao.Text) & ">")
                fi.WriteLine("<extras>")
                fi.WriteLine("<dir_atualizador>" & System.Security.SecurityElement.Escape(txt_Atualizador.Text) & "</dir_atualizador>")
                fi.WriteLine("</extras>")
                fi.WriteLine("</config>")
                fi.Close()
                ' Exit Sub after Dispose keeps execution from reaching the second Dispose at the
                ' end of the Try block.
                Me.Dispose()
                Exit Sub

            Else

                ' Existing file: the extras block is updated and saved first. After that, the
                ' connection block is either updated or appended.
                Dim fileName As String = My.Application.Info.DirectoryPath + "\conexao.xml"
                Dim doc As New XmlDocument
                doc.Load(fileName)
                Dim rootNode As XmlNode = doc.SelectSingleNode("//extras")
                If Not rootNode Is Nothing Then
                    ' The loop runs once per child of extras, and each pass writes child 0 and
                    ' saves. A file created by this form has one child, so there is one write. A
                    ' blank path is stored as the default updater path.
                    Dim total As Integer = rootNode.ChildNodes.Count - 1
                    For i As Integer = 0 To total
                        If Trim(txt_Atualizador.Text) <> "" Then
                            rootNode.ChildNodes.Item(0).InnerText = txt_Atualizador.Text
                        Else
                            rootNode.ChildNodes.Item(0).InnerText = "C:\nMivorioEmp\nAtualizador.exe"
                        End If
                        doc.Save(fileName)
                    Next
                End If

                ' Only a name equal to NomeConexao, whose block exists, updates a block in place.
                ' Any other name appends a new block, even if a block with that name already exists.
                If txt_Conexao.Text = NomeConexao AndAlso Not doc.SelectSingleNode("//conection_" & NomeConexao) Is Nothing Then
                    ' The file is reloaded into a second document, so it includes the extras
                    ' change saved above. Children are addressed by position 0 to 3, matching the
                    ' order in which they are written. A block whose children were reordered or
                    ' had extra nodes would get values in the wrong elements.
                    Dim delNodefileName As String = My.Application.Info.DirectoryPath + "\conexao.xml"
                    Dim delNodedoc As New XmlDocument
                    delNodedoc.Load(delNodefileName)
                    Dim delNodeRoot As XmlNode = delNodedoc.SelectSingleNode("//conection_" & NomeConexao)
                    If Not delNodeRoot Is Nothing Then
                        ' Text assigned through InnerText is escaped by XmlDocument when saved, so
                        ' no SecurityElement.Escape call is needed on this path.
                        delNodeRoot.ChildNodes.Item(0).InnerText = TirarAcento(txt_IP.Text)
                        delNodeRoot.ChildNodes.Item(1).InnerText = TirarAcento(txt_Database.Text)
                        delNodeRoot.ChildNodes.Item(2).InnerText = txt_Usuario.Text
                        delNodeRoot.ChildNodes.Item(3).InnerText = Conexao.clsCrypto(txt_Senha.Text, True)
                        delNodedoc.Save(delNodefileName)
                    End If
                Else

                    ' Append path. Every line before a line exactly equal to "</config>" is
                    ' copied. There is no trimming, so an indented or combined closing tag is
                    ' never matched and the throw below fires.
                    Dim Last As StreamReader = New StreamReader(My.Application.Info.DirectoryPath + "\conexao.xml")
                    Dim line As String = String.Empty
                    Dim FullFile As String = String.Empty

                    If File.Exists(My.Application.Info.DirectoryPath + "\conexao.xml") = True Then
                        Do
                            line = Last.ReadLine()
                            If line Is Nothing Then
                                Last.Close()
                                ' Reaching end of file without the closing line closes the reader
                                ' before throwing. That leaves the file untouched and reports the
                                ' error through the Catch block.
                                Throw New InvalidDataException("Linha </config> não encontrada em conexao.xml.")
                            ElseIf line = "</config>" Then
                                Last.Close()
                                Exit Do
                            Else
                                ' Each kept line gets vbCrLf, and WriteLine(FullFile) adds one
                                ' more line break. For example, with "<config>" and "</extras>"
                                ' kept, FullFile ends in "</extras>" & vbCrLf. That produces one
                                ' blank line before the new conection_ block.
                                FullFile = FullFile + line + vbCrLf
                            End If
                        Loop
                        ' CreateText truncates the file, so the reader must already be closed (at
                        ' the "</config>" match). Otherwise its open handle would block the write.
                        Dim fi As StreamWriter = File.CreateText(My.Application.Info.DirectoryPath + "\conexao.xml")
                        fi.WriteLine(FullFile)
                        fi.WriteLine("<conection_" & TirarAcento(txt_Conexao.Text) & ">")
                        fi.WriteLine("<ip>" & System.Security.SecurityElement.Escape(TirarAcento(txt_IP.Text)) & "</ip>")
                        fi.WriteLine("<bd>" & TirarAcento(txt_Database.Text) & "</bd>")
                        fi.WriteLine("<user>" & System.Security.SecurityElement.Escape(txt_Usuario.Text) & "</user>")
                        fi.WriteLine("<password>" & Conexao.clsCrypto(txt_Senha.Text, True) & "</password>")
                        fi.WriteLine("</conection_" & TirarAcento(txt_Conexao.Text) & ">")
                        ' The new block and a fresh closing tag replace the old closing line, so
                        ' the block lands after extras, still inside config.
                        fi.WriteLine("</config>")
                        fi.Close()
                    End If
                End If

            End If

            ' Both update paths for an existing file close the form here.
            Me.Dispose()

        Catch ex As System.Exception
            ' Every handler reports failures the same way: the exception message plus the name of
            ' the running method, through Trata_Erros.
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    Private Sub frm_Login_Configuracao_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Enter (13) is swallowed so it does nothing here. Esc (27) closes the form without saving.
    ''' </summary>
    Private Sub frm_Login_Configuracao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                Case 13
                    e.Handled = True
                Case 27
                    Me.Close()
            End Select
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    ''' <summary>
    ''' The build time from GetLinkerTime is put in a label that Ctrl+D in the KeyDown handler makes
    ''' visible.
    ''' </summary>
    Private Sub frm_Login_Configuracao_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lblUltimaCompilação.Text = GetLinkerTime(System.Reflection.Assembly.GetExecutingAssembly, Nothing)

            ' With no file, the fields stay empty and the next save takes the create-file branch.
            If File.Exists(My.Application.Info.DirectoryPath + "\conexao.xml") = False Then
                Exit Sub
            Else
                Dim Conexao As New Cryptografia

                Dim itens As XmlDocument = New XmlDocument
                itens.Load(My.Application.Info.DirectoryPath + "\Conexao.XML")
                ' Only the block named by NomeConexao is read. Its children are read by position,
                ' matching the order used on save.
                Dim lstItens As XmlNode = itens.SelectSingleNode("//conection_" & NomeConexao)

                If Not lstItens Is Nothing Then
                    Dim total As Integer = lstItens.ChildNodes.Count - 1
                    ' Each pass sets the same five values, so the result matches a single pass for
                    ' any child count of at least four.
                    For i As Integer = 0 To total
                        txt_Conexao.Text = NomeConexao
                        txt_IP.Text = lstItens.ChildNodes.Item(0).InnerText.ToString
                        txt_Database.Text = lstItens.ChildNodes.Item(1).InnerText.ToString
                        txt_Usuario.Text = lstItens.ChildNodes.Item(2).InnerText.ToString
                        ' clsCrypto with False turns the stored password back into the text the
                        ' user typed. Save calls it with True.
                        txt_Senha.Text = Conexao.clsCrypto(lstItens.ChildNodes.Item(3).InnerText.ToString, False)
                    Next
                End If

                Dim lstItens_ As XmlNode = itens.SelectSingleNode("//extras")

                If Not lstItens_ Is Nothing Then
                    Dim total As Integer = lstItens_.ChildNodes.Count - 1
                    For i As Integer = 0 To total
                        ' A blank stored updater path is shown as the same default path that save
                        ' writes.
                        If Trim(lstItens_.ChildNodes.Item(0).InnerText.ToString) <> "" Then
                            txt_Atualizador.Text = lstItens_.ChildNodes.Item(0).InnerText.ToString
                        Else
                            txt_Atualizador.Text = "C:\nMivorioEmp\nAtualizador.exe"
                        End If
                    Next
                End If

                ' The password is masked only after it has been filled from the file. Ctrl key
                ' combinations in KeyDown also set this.
                txt_Senha.UseSystemPasswordChar = True

            End If
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    ''' <summary>
    ''' Cancel closes the form without writing anything.
    ''' </summary>
    Private Sub cmd_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Cancelar.Click
        Try
            Me.Close()
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

#Region "txt_Conexao"

    Private Sub txt_Conexao_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Conexao.GotFocus
        Try
            Call ComFocus(txt_Conexao, "Nome da Conexão do Sistema.", 0)
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    ''' <summary>
    ''' A space is refused because the name becomes part of an XML element name, where a space would
    ''' end the tag name. The character still goes through Letras after that.
    ''' </summary>
    Private Sub txt_Conexao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Conexao.KeyPress
        If e.KeyChar = ChrW(Keys.Space) Then
            e.Handled = True
        End If
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Conexao_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Conexao.LostFocus
        Try
            Call SemFocus(txt_Conexao, 1)
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    ''' <summary>
    ''' The check is skipped when the text equals txt_DescCampo. Otherwise the error is set or
    ''' cleared on the same ErrorProvider that the save check inspects.
    ''' </summary>
    Private Sub txt_Conexao_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Conexao.Validating
        Try
            If txt_Conexao.Text = txt_DescCampo Then Exit Sub
            If Trim(txt_Conexao.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Conexao, "Nome da Conexão é Obrigatório.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Conexao, "")
            End If
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

#End Region

#Region "txt_IP"

    Private Sub txt_IP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_IP.GotFocus
        Try
            Call ComFocus(txt_IP, "Endereço/Caminho da Conexão.", 0)
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the connection name, spaces are not blocked here, and the value is only passed
    ''' through Letras.
    ''' </summary>
    Private Sub txt_IP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_IP.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_IP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_IP.LostFocus
        Try
            Call SemFocus(txt_IP, 1)
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the connection-name check. The error set here matches the message used by
    ''' the save check for this field.
    ''' </summary>
    Private Sub txt_IP_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_IP.Validating
        Try
            If txt_IP.Text = txt_DescCampo Then Exit Sub
            If Trim(txt_IP.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_IP, "Endereço/Caminho da Conexão é Obrigatório.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_IP, "")
            End If
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

#End Region

#Region "txt_Database"

    Private Sub txt_Database_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Database.GotFocus
        Try
            Call ComFocus(txt_Database, "Nome da Base de Dados.", 0)
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    Private Sub txt_Database_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Database.LostFocus
        Try
            Call SemFocus(txt_Database, 1)
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the error here is what lets a field that was flagged at save time pass the next
    ''' save.
    ''' </summary>
    Private Sub txt_Database_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Database.Validating
        Try
            If txt_Database.Text = txt_DescCampo Then Exit Sub
            If Trim(txt_Database.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Database, "Nome da Base de Dados é Obrigatório.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Database, "")
            End If
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

#End Region

#Region "txt_Usuario"

    Private Sub txt_Usuario_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Usuario.GotFocus
        Try
            Call ComFocus(txt_Usuario, "Nome do Usuário do Banco de Dados.", 0)
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    Private Sub txt_Usuario_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Usuario.LostFocus
        Try
            Call SemFocus(txt_Usuario, 1)
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    ''' <summary>
    ''' The message set here differs from the save check's message for this field. Either one counts
    ''' as an error for Verifica_ErrorProvider.
    ''' </summary>
    Private Sub txt_Usuario_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Usuario.Validating
        Try
            If txt_Usuario.Text = txt_DescCampo Then Exit Sub
            If Trim(txt_Usuario.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Usuario, "Nome do Usuário do Banco de Dados.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Usuario, "")
            End If
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

#End Region

#Region "txt_Senha"

    Private Sub txt_Senha_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Senha.GotFocus
        Try
            Call ComFocus(txt_Senha, "Senha do Usuário do Banco de Dados.", 0)
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    Private Sub txt_Senha_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Senha.LostFocus
        Try
            Call SemFocus(txt_Senha, 1)
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the other fields. An empty password keeps the save from writing the file.
    ''' </summary>
    Private Sub txt_Senha_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Senha.Validating
        Try
            If txt_Senha.Text = txt_DescCampo Then Exit Sub
            If Trim(txt_Senha.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Senha, "Senha do Usuário do Banco de Dados.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Senha, "")
            End If
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The connection string is built from the typed values, not from conexao.xml, so settings can
    ''' be tested before saving. Any open CnBanco is closed first. After a successful test, the
    ''' shared connection stays open on these settings with 120-second connection and command
    ''' timeouts. A failed Open throws and is reported through Trata_Erros.
    ''' </summary>
    Private Sub btn_Testar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Testar.Click
        Try
            Dim Sql As String = "Provider=SQLOLEDB.1;Password = " + txt_Senha.Text + ";Persist Security Info = True; User ID = " + txt_Usuario.Text + " ;Initial Catalog = " + txt_Database.Text + "; Data Source = " + txt_IP.Text
            Dim Acao As String = String.Empty
            If CnBanco.State = ADODB.ObjectStateEnum.adStateOpen Then CnBanco.Close()
            CnBanco.ConnectionTimeout = 120
            CnBanco.CommandTimeout = 120
            CnBanco.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            CnBanco.ConnectionString = Sql
            CnBanco.Open()
            Sql = String.Empty
            MsgBox("Teste de Conexão Realizado com Sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.Title)
        Catch ex As System.Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name(), "")
        End Try
    End Sub

    ''' <summary>
    ''' The comparison needs Control held alone, so Ctrl+Shift+D does not show the build labels. Any
    ''' Control-only key re-masks the password.
    ''' </summary>
    Private Sub frm_Login_Configuracao_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If Control.ModifierKeys = Keys.Control Then

            Select Case e.KeyCode
                Case Keys.D
                    lblCompilacao.Visible = True
                    lblUltimaCompilação.Visible = True
            End Select

            txt_Senha.UseSystemPasswordChar = True
        End If

    End Sub
End Class
