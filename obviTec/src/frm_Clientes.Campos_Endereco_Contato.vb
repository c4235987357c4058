' Handles the address and contact fields of the client form. Each text box gets focus hooks
' through ComFocus and SemFocus, and most also get a keystroke filter through Letras or Numeros.
' The city and region code boxes are checked against the database on Validating, and each can open
' its search form with the Cd_Campo_Pesq key or its button. Results are shown through
' Provider_Erro on frm_Principal.ErrorProvider, and caught exceptions go to Trata_Erros with the
' handler's name appended. Verifica_CNPJ_CPF_Duplicado looks in TBL_ENTIDADES for a client with
' the same CNPJ/CPF and, if the user agrees, loads it through Localizar.
Imports System.ComponentModel

Imports ADODB

Imports MRG.Controls.UI

Imports Mivorio.Empresarial

Imports Mivorio.ViaCep
Imports Mivorio.ViaCep.Exceptions

Imports Mivorio.SuporteOnline

Imports Mivorio.Empresarial.Design.ViewModels.Business

Partial Public Class frm_Clientes
    Inherits System.Windows.Forms.Form

#Region " Transações "

    ''' <summary>
    ''' Código do CIDADE.
    ''' </summary>
    Private Sub txt_Cidade_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Cidade.KeyDown

        Try

            ' When the key held in Cd_Campo_Pesq is pressed, the city search opens just as the
            ' button does, and the key event is passed on as the click's arguments.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Cidade_Click(sender, e)
            End If

        Catch ex As Exception
            ' Exceptions are not rethrown. The message and this handler's name, read by
            ' reflection, go to Trata_Erros, and the same pattern repeats in every Try block of
            ' this file.
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Limita os caracteres digitáveis.
    ''' </summary>
    Private Sub txt_Cidade_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Cidade.KeyPress
        ' The typed character is passed to Letras and its return value replaces the key, so the
        ' box receives the filtered character rather than the raw key.
        e.KeyChar = Letras(e.KeyChar)
    End Sub
    Private Sub txt_Cidade_LostFocus(sender As Object, e As EventArgs) Handles txt_Cidade.LostFocus
        Call SemFocus(txt_Cidade, 1)
    End Sub
    Private Sub txt_Cidade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Cidade.Validating

        Try

            ' While the box still holds txt_DescCampo, every check is skipped, and the label, the
            ' X_ESTRANGEIRA flag and the error marks stay as they were.
            If txt_Cidade.Text = txt_DescCampo Then
                Exit Sub
            End If

            ' A numeric text is taken as a city code and looked up. Any other text, including an
            ' empty box, goes to the search-and-clear branch below.
            If IsNumeric(txt_Cidade.Text) Then
                Dim rsCidade As New Recordset
                With rsCidade
                    .ActiveConnection = CnBanco
                    ' A client-side cursor makes ADO report the real RecordCount tested below;
                    ' with a server-side cursor the count can come back as -1.
                    .CursorLocation = CursorLocationEnum.adUseClient
                End With

                ' The code goes into the WHERE clause unquoted as a number, so this query is only
                ' built after IsNumeric has accepted the text.
                Dim SQL As String = "SELECT " &
                    "CD_CIDADE, " &
                    "DS_CIDADE, " &
                    "DS_UF, " &
                    "X_ESTRANGEIRA " &
                    "FROM DBO.SEL_ENDERECO_CIDADES " &
                    "WHERE CD_CIDADE = " & txt_Cidade.Text

                rsCidade.Open(SQL, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                SQL = String.Empty

                With rsCidade
                    ' With no match, validation is cancelled, so focus stays in txt_Cidade until a
                    ' valid code or a non-numeric text is entered.
                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "Nenhuma Cidade com este Código.")
                        lbl_Cidade.Text = ""
                        e.Cancel = True
                    Else
                        ' The label joins city and state with a slash; for example, DS_CIDADE
                        ' "Campinas" and DS_UF "SP" give "Campinas/SP".
                        lbl_Cidade.Text = .Fields("DS_CIDADE").Value & "/" & .Fields("DS_UF").Value
                        ' X_ESTRANGEIRA is form-level state set from the found row; this file only
                        ' resets it to False in the non-numeric branch below.
                        X_ESTRANGEIRA = .Fields("X_ESTRANGEIRA").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "")
                        ' Whenever a city is found, the error on txt_CEP is cleared as well as the
                        ' one on txt_Cidade.
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_CEP, "")
                    End If
                    .Close()
                End With

                ' The CEP search button state is refreshed after every lookup, whether or not the
                ' code was found.
                Me.ValidarBotaoBuscarCep()
            Else
                ' A non-empty, non-numeric text is handed to the city search form as its initial
                ' value, and frm_Nome records this form as the caller.
                If txt_Cidade.Text <> "" Then
                    frm_Nome = Me.Name
                    frm_PesqCidade.valorPesquisar = Me.txt_Cidade.Text
                    Call Centra_Pesquisa(frm_PesqCidade, "frm_Clientes")
                End If

                ' The text is tested again after the search call. If it is still not numeric (an
                ' empty box always lands here), the box, label and flag are reset and the required
                ' error is shown, but e.Cancel stays False, so focus may leave.
                If Not IsNumeric(txt_Cidade.Text) Then
                    txt_Cidade.Text = ""
                    lbl_Cidade.Text = ""
                    X_ESTRANGEIRA = False
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "Código do Cidade é Obrigatório.")
                End If

                Me.ValidarBotaoBuscarCep()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the city search form, setting frm_Nome first as the Validating path does, but it
    ''' passes "frm_Cidade" where that path passes "frm_Clientes".
    ''' </summary>
    Private Sub btn_Cidade_Click(sender As Object, e As EventArgs) Handles btn_Cidade.Click

        Try
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqCidade, "frm_Cidade")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Endereço das Empresa.
    ''' </summary>
    Private Sub txt_Endereco_GotFocus(sender As Object, e As EventArgs) Handles txt_Endereco.GotFocus
        ' The text is the help message handed to ComFocus. The last argument is 0 for the
        ' free-text fields here and 1 for the Regiao, Origem and Atividade code fields.
        Call ComFocus(txt_Endereco, "Endereço do Cliente.", 0)
    End Sub
    ''' <summary>
    ''' Limita os caracteres digitáveis.
    ''' </summary>
    Private Sub txt_Endereco_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Endereco.KeyPress
        ' Uses the same Letras filter as the city box.
        e.KeyChar = Letras(e.KeyChar)
    End Sub
    Private Sub txt_Endereco_LostFocus(sender As Object, e As EventArgs) Handles txt_Endereco.LostFocus
        Call SemFocus(txt_Endereco, 1)
    End Sub
    Private Sub txt_Numero_GotFocus(sender As Object, e As EventArgs) Handles txt_Numero.GotFocus
        Call ComFocus(txt_Numero, "Número do Endereço do Cliente.", 0)
    End Sub
    ''' <summary>
    ''' Limita os caracteres digitáveis.
    ''' </summary>
    Private Sub txt_Numero_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Numero.KeyPress
        ' Numero is filtered with Letras, not Numeros, so it follows the same character rules as
        ' the text fields.
        e.KeyChar = Letras(e.KeyChar)
    End Sub
    Private Sub txt_Numero_LostFocus(sender As Object, e As EventArgs) Handles txt_Numero.LostFocus
        ' Only some handlers in this file wrap ComFocus or SemFocus in Try; in those without it,
        ' an exception leaves the handler unhandled.
        Try
            Call SemFocus(txt_Numero, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_CxPostal_GotFocus(sender As Object, e As EventArgs) Handles txt_CxPostal.GotFocus
        Try
            Call ComFocus(txt_CxPostal, "Número da Caixa Postal.", 0)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Limita os caracteres digitáveis.
    ''' </summary>
    Private Sub txt_CxPostal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_CxPostal.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub
    Private Sub txt_CxPostal_LostFocus(sender As Object, e As EventArgs) Handles txt_CxPostal.LostFocus
        Try
            Call SemFocus(txt_CxPostal, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Complemento do Endereço das Empresa.
    ''' </summary>
    Private Sub txt_Complemento_GotFocus(sender As Object, e As EventArgs) Handles txt_Complemento.GotFocus
        Try
            Call ComFocus(txt_Complemento, "Complemento do Endereço.", 0)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Limita os caracteres digitáveis.
    ''' </summary>
    Private Sub txt_Complemento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Complemento.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub
    Private Sub txt_Complemento_LostFocus(sender As Object, e As EventArgs) Handles txt_Complemento.LostFocus
        Try
            Call SemFocus(txt_Complemento, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Bairro do Endereço das Empresa.
    ''' </summary>
    Private Sub txt_Bairro_GotFocus(sender As Object, e As EventArgs) Handles txt_Bairro.GotFocus
        Try
            Call ComFocus(txt_Bairro, "Descrição do Bairro.", 0)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Limita os caracteres digitáveis.
    ''' </summary>
    Private Sub txt_Bairro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Bairro.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub
    Private Sub txt_Bairro_LostFocus(sender As Object, e As EventArgs) Handles txt_Bairro.LostFocus
        Try
            Call SemFocus(txt_Bairro, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_InscMunicipal_GotFocus(sender As Object, e As EventArgs) Handles txt_InscMunicipal.GotFocus

        Try
            Call ComFocus(txt_InscMunicipal, "Número da Inscrição Municipal.", 0)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_InscMunicipal_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_InscMunicipal.KeyPress
        ' The character is passed to Numeros as its code (for example, '7' becomes 55), and the
        ' returned code is turned back into a character, so Numeros decides which keys survive.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_InscMunicipal_LostFocus(sender As Object, e As EventArgs) Handles txt_InscMunicipal.LostFocus

        Try
            Call SemFocus(txt_InscMunicipal, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' DDD do Telefone da Empresa.
    ''' </summary>
    Private Sub txT_DDD_GotFocus(sender As Object, e As EventArgs) Handles txt_DDD.GotFocus
        Call ComFocus(txt_DDD, "Número do DDD do Telefone.", 0)
    End Sub
    Private Sub txT_DDD_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_DDD.KeyPress
        ' Uses the same numeric filter as the Inscrição Municipal box, and the phone, fax and
        ' mobile boxes below use it too.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txT_DDD_LostFocus(sender As Object, e As EventArgs) Handles txt_DDD.LostFocus
        Call SemFocus(txt_DDD, 1)
    End Sub
    ''' <summary>
    ''' Número do Telefone.
    ''' </summary>
    Private Sub txt_Telefone_GotFocus(sender As Object, e As EventArgs) Handles txt_Telefone.GotFocus
        Call ComFocus(txt_Telefone, "Número do Telefone de Contato.", 0)
    End Sub
    Private Sub txt_Telefone_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Telefone.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txt_Telefone_LostFocus(sender As Object, e As EventArgs) Handles txt_Telefone.LostFocus
        Call SemFocus(txt_Telefone, 1)
    End Sub
    ''' <summary>
    ''' Número do FAX.
    ''' </summary>
    Private Sub txt_Fax_GotFocus(sender As Object, e As EventArgs) Handles txt_Fax.GotFocus
        Call ComFocus(txt_Fax, "Número do Fone/Fax de Contato.", 0)
    End Sub
    Private Sub txt_Fax_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Fax.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txt_Fax_LostFocus(sender As Object, e As EventArgs) Handles txt_Fax.LostFocus
        Call SemFocus(txt_Fax, 1)
    End Sub
    ''' <summary>
    ''' Número do Celular.
    ''' </summary>
    Private Sub txt_Celular_GotFocus(sender As Object, e As EventArgs) Handles txt_Celular.GotFocus
        Call ComFocus(txt_Celular, "Número do Celular p/ Contato.", 0)
    End Sub
    Private Sub txt_Celular_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Celular.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txt_Celular_LostFocus(sender As Object, e As EventArgs) Handles txt_Celular.LostFocus
        Call SemFocus(txt_Celular, 1)
    End Sub
    ''' <summary>
    ''' Site da Empresa.
    ''' </summary>
    Private Sub txt_Site_GotFocus(sender As Object, e As EventArgs) Handles txt_Site.GotFocus
        ' Site and Email have no KeyPress handler here, so any character can be typed into them.
        Call ComFocus(txt_Site, "Endereço Eletrônico para Contato.", 0)
    End Sub
    Private Sub txt_Site_LostFocus(sender As Object, e As EventArgs) Handles txt_Site.LostFocus
        Call SemFocus(txt_Site, 1)
    End Sub
    ''' <summary>
    ''' Email da Empresa.
    ''' </summary>
    Private Sub txt_Email_GotFocus(sender As Object, e As EventArgs) Handles txt_Email.GotFocus
        Call ComFocus(txt_Email, "Endereço de Email.", 0)
    End Sub
    Private Sub txt_Email_LostFocus(sender As Object, e As EventArgs) Handles txt_Email.LostFocus
        Call SemFocus(txt_Email, 1)
    End Sub
    ''' <summary>
    ''' Código da REGIÃO.
    ''' </summary>
    Private Sub txt_Regiao_GotFocus(sender As Object, e As EventArgs) Handles txt_Regiao.GotFocus
        ' The region code box passes 1 to ComFocus, as the other lookup-code fields do.
        Call ComFocus(txt_Regiao, "Código da Região.", 1)
    End Sub
    Private Sub txt_Regiao_LostFocus(sender As Object, e As EventArgs) Handles txt_Regiao.LostFocus
        Call SemFocus(txt_Regiao, 1)
    End Sub
    Private Sub txt_Regiao_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Regiao.KeyDown
        Try
            ' The search key opens the region lookup exactly as btn_Regiao does.
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Regiao_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Regiao_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Regiao.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txt_Regiao_Validating(sender As Object, e As CancelEventArgs) Handles txt_Regiao.Validating

        Try

            ' The same early exit as the city box when the text equals txt_DescCampo.
            If txt_Regiao.Text = txt_DescCampo Then
                Exit Sub
            End If

            ' Only a numeric text is looked up. Unlike the city, a non-numeric or empty region
            ' just clears the label and any error, without cancelling.
            If IsNumeric(txt_Regiao.Text) Then
                Dim rsRegiao As New Recordset
                With rsRegiao
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient
                End With

                Dim SQL As String = "SELECT " &
                    "CD_REGIAO, " &
                    "DS_REGIAO " &
                    "FROM DBO.TBL_REGIAO " &
                    "WHERE CD_REGIAO = " & txt_Regiao.Text

                ' The same client-cursor query pattern as the city check, reading only the region
                ' description.
                rsRegiao.Open(SQL, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                SQL = String.Empty

                With rsRegiao
                    ' An unknown code cancels validation and keeps focus in txt_Regiao.
                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Regiao, "Nenhuma Região com este Código.")
                        lbl_Regiao.Text = ""
                        e.Cancel = True
                    Else
                        lbl_Regiao.Text = .Fields("DS_REGIAO").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Regiao, "")
                    End If
                    .Close()
                End With
                rsRegiao = Nothing
            Else
                ' The region is optional here, so no required error is shown.
                lbl_Regiao.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Regiao, "")
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub btn_Regiao_Click(sender As Object, e As EventArgs) Handles btn_Regiao.Click

        Try
            frm_Nome = Me.Name
            ' Records this form in frm_Nome and opens the region search form.
            Call Centra_Pesquisa(frm_PesqRegiao, "frm_Regiao")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Código da ORIGEM.
    ''' </summary>
    Private Sub txt_Origem_GotFocus(sender As Object, e As EventArgs) Handles txt_Origem.GotFocus
        Try
            ' The origin code box passes 1 to ComFocus, like the region and activity code boxes.
            Call ComFocus(txt_Origem, "Código da Origem do Cliente.", 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Origem_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Origem.KeyDown
        Try
            ' The search key opens the origin lookup exactly as btn_Origem does.
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Origem_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Origem_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Origem.KeyPress
        ' The origin code is filtered through Numeros, as the region code is.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txt_Origem_LostFocus(sender As Object, e As EventArgs) Handles txt_Origem.LostFocus
        Try
            Call SemFocus(txt_Origem, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Nome do Contato da Empresa.
    ''' </summary>
    Private Sub txt_Contato_GotFocus(sender As Object, e As EventArgs) Handles txt_Contato.GotFocus
        Call ComFocus(txt_Contato, "Nome da Pessoa para Contato.", 0)
    End Sub
    ''' <summary>
    ''' Limita os caracteres digitáveis.
    ''' </summary>
    Private Sub txt_Contato_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Contato.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub
    Private Sub txt_Contato_LostFocus(sender As Object, e As EventArgs) Handles txt_Contato.LostFocus
        Call SemFocus(txt_Contato, 1)
    End Sub
    ''' <summary>
    ''' Código da Atividade.
    ''' </summary>
    Private Sub txt_Atividade_GotFocus(sender As Object, e As EventArgs) Handles txt_Atividade.GotFocus
        Try
            ' The activity code box passes 1 to ComFocus, like the other lookup-code fields.
            Call ComFocus(txt_Atividade, "Código da Atividade Econômica.", 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Atividade_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Atividade.KeyDown
        Try
            ' The search key opens the activity lookup exactly as btn_Atividade does.
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Atividade_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Limita os caracteres digitáveis.
    ''' </summary>
    Private Sub txt_Atividade_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Atividade.KeyPress
        ' Unlike the Regiao and Origem code boxes, Atividade is filtered with Letras instead of
        ' Numeros, and this file has no Validating handler for it.
        e.KeyChar = Letras(e.KeyChar)
    End Sub
    Private Sub txt_Atividade_LostFocus(sender As Object, e As EventArgs) Handles txt_Atividade.LostFocus
        Try
            Call SemFocus(txt_Atividade, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when a client with the same CNPJ/CPF (and the same IE, if one is typed)
    ''' exists and the user chooses to open it. Every other path, including a skipped check and a
    ''' caught exception, ends with the Boolean default False.
    ''' </summary>
    Private Function Verifica_CNPJ_CPF_Duplicado() As Boolean

        Try

            ' A numeric lbl_Cod means the form already shows a record code, so Exit Try skips the
            ' check and the function falls through to return False.
            If IsNumeric(lbl_Cod.Text) Then
                Exit Try
            End If

            frm_Principal.st_Status.Text = "Aguarde... Verificando CNPJ/CPF."
            ' DoEvents lets the status bar repaint with the waiting message before the query
            ' blocks the UI thread.
            Application.DoEvents()

            Dim rsCliente As New Recordset
            With rsCliente
                .ActiveConnection = CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient
            End With

            Dim rsSql As String
            ' Single quotes are doubled so the values stay inside the SQL string literals; for
            ' example, 12'3 becomes 12''3.
            Dim nrCnpj As String = Replace(txt_NrCNPJ.Text, "'", "''")
            Dim nrIe As String = Replace(txt_IE.Text, "'", "''")

            ' When an IE is typed, a match needs both CNPJ/CPF and IE to be equal, so the same
            ' CNPJ with a different IE is not reported. When the IE is blank, only CNPJ/CPF is
            ' compared.
            If Trim(txt_IE.Text) <> "" Then
                rsSql = "SELECT " &
                    "CD_ENTIDADE, " &
                    "NR_CPFCNPJ, " &
                    "DS_ENTIDADE, " &
                    "NR_IE " &
                    "FROM DBO.TBL_ENTIDADES " &
                    "WHERE (NR_CPFCNPJ = '" & nrCnpj & "') AND (NR_IE = '" & nrIe & "')"
            Else
                rsSql = "SELECT " &
                    "CD_ENTIDADE, " &
                    "NR_CPFCNPJ, " &
                    "DS_ENTIDADE, " &
                    "NR_IE " &
                    "FROM DBO.TBL_ENTIDADES " &
                    "WHERE (NR_CPFCNPJ = '" & nrCnpj & "')"
            End If

            rsCliente.Open(rsSql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
            rsSql = String.Empty
            ' The status text returns to "Pronto." as soon as the query has run, before any
            ' message is shown.
            frm_Principal.st_Status.Text = "Pronto."

            With rsCliente
                ' Only the first matching row's code and name appear in the message, and
                ' vbDefaultButton2 makes No the default answer.
                If .RecordCount > 0 Then
                    If MsgBox("CNPJ Já Cadastrado. Para a Entidade: " &
                            .Fields("CD_ENTIDADE").Value &
                            " - " & .Fields("DS_ENTIDADE").Value & vbCr & vbCr &
                            "Pesquisando Registro." & vbCrLf & vbCrLf &
                            "Confirma Localizar o Cadastro?",
                             vbQuestion + vbYesNo + vbDefaultButton2, My.Application.Info.Title) = vbYes Then

                        ' Focus moves to txt_Entidade, if it is enabled, before the found record
                        ' is loaded.
                        If txt_Entidade.Enabled = True Then
                            txt_Entidade.Focus()
                        End If
                        ' Codigo_Pesquisado carries the found code into Localizar. Then the key
                        ' named by Busca_Descricao_Tecla(Cd_Editar) is sent in braces, which is
                        ' the SendKeys form for a named key, to whatever has focus.
                        Codigo_Pesquisado = .Fields("CD_ENTIDADE").Value
                        Call Localizar()
                        Call SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Editar) & "}")
                        .Close()
                        Return True
                    Else
                        ' The user declined: the recordset is closed and the new entry goes on as
                        ' a non-duplicate.
                        .Close()
                        Return False
                    End If
                End If
                ' No row was found, so there is no duplicate to report.
                .Close()
                Return False
            End With

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function

    Private Sub txt_Fantasia_Validating(sender As Object, e As CancelEventArgs) Handles txt_Fantasia.Validating

        Try

            ' A blank or spaces-only Fantasia shows the required error but does not cancel, so
            ' focus may still leave the box.
            If Trim(txt_Fantasia.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Fantasia, "Nome Fantasia é Obrigatório.")
            Else
                ' Any non-blank text clears the Fantasia error.
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Fantasia, "")
                If txt_Fantasia.Text = "" Then
                    txt_Fantasia.Text = txt_Entidade.Text
                End If
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Bairro_Validating(sender As Object, e As CancelEventArgs) Handles txt_Bairro.Validating

        Try

            ' The Bairro is required in the same way: a blank or spaces-only value shows an error
            ' without cancelling, and any other text clears it.
            If Trim(txt_Bairro.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Bairro, "Nome do Bairro é Obrigatório.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Bairro, "")
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

End Class
