Imports System.Reflection

Partial Public Class frm_Transportador
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each click opens a fresh lookup window holding a new WebBrowser, on the page chosen by the
    ''' two-letter code in Ds_UF. Both objects are kept in the shared fields frm_PesqInscricoes and
    ''' web, so later clicks and the attached handlers work on the latest pair only.
    ''' </summary>
    Private Sub btn_Validar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Validar.Click
        Try
            ' A window the user already closed is disposed and is simply replaced. One still open
            ' is closed first, so a second click does not leave the earlier window alongside the
            ' new one.
            If frm_PesqInscricoes.IsDisposed = True Then
                frm_PesqInscricoes = New Form
                web = New WebBrowser
            Else
                frm_PesqInscricoes.Close()
                frm_PesqInscricoes = New Form
                web = New WebBrowser
            End If

            ' Each listed code has its own page. Any other value, including a blank Ds_UF, falls
            ' to Case Else and opens the general page.
            Select Case Ds_UF
                Case "AC"
                    web.Navigate("http://sefaznet.ac.gov.br/portalsefaz/servlet/hpfsinco")
                Case "AL"
                    web.Navigate("http://www.sefaz.al.gov.br/asp/sintegra/sintegra.asp?estado=AL")
                Case "AP"
                    web.Navigate("http://www.sintegra.ap.gov.br/")
                Case "AM"
                    web.Navigate("http://www.sefaz.am.gov.br/sintegra/sintegra0.asp")
                Case "BA"
                    web.Navigate("http://www.sefaz.ba.gov.br/Sintegra/sintegra.asp?estado=BA")
                Case "CE"
                    web.Navigate("http://www.sefaz.ce.gov.br/Sintegra/Sintegra.Asp?estado=CE")
                Case "DF"
                    web.Navigate("http://www.fazenda.df.gov.br/area.cfm?id_area=110")
                Case "ES"
                    web.Navigate("http://www.sintegra.es.gov.br/")
                Case "GO"
                    web.Navigate("http://www.sefaz.go.gov.br/sintegra/sintegra.asp")
                Case "MA"
                    web.Navigate("http://www.sefaz.ma.gov.br/sintegra/sintegra.asp")
                Case "MT"
                    web.Navigate("http://www.sefaz.mt.gov.br/sid/consulta/infocadastral/consultar/publica")
                Case "MS"
                    web.Navigate("http://www.sintegra.ms.gov.br/sintegra.asp?estado=ms")
                Case "MG"
                    web.Navigate("http://www.sintegra.fazenda.mg.gov.br/")
                Case "PA"
                    web.Navigate("http://www.sefa.pa.gov.br/sintegra/consultapublica/index.cfm?fuseaction=inicio")
                Case "PB"
                    web.Navigate("http://sintegra.receita.pb.gov.br/sintegra/sintegra.asp?estado=pb")
                Case "PR"
                    web.Navigate("http://www.sintegra.fazenda.pr.gov.br/sintegra/")
                Case "PE"
                    web.Navigate("http://www.sintegra.sefaz.pe.gov.br/")
                Case "PI"
                    web.Navigate("http://web.sintegra.sefaz.pi.gov.br/")
                Case "RJ"
                    web.Navigate("http://www.fazenda.rj.gov.br/projetoCPS")
                Case "RN"
                    web.Navigate("http://ww3.set.rn.gov.br/sintegra")
                Case "RS"
                    web.Navigate("http://www.sefaz.rs.gov.br/asp/SEF_root/inf/sintegra_entrada.asp")
                Case "RO"
                    web.Navigate("http://www.sefin.ro.gov.br/sint_consul.asp")
                Case "RR"
                    web.Navigate("http://sintegra.sefaz.rr.gov.br/")
                Case "SC"
                    web.Navigate("http://sistemas.sef.sc.gov.br/sintegra")
                Case "SP"
                    web.Navigate("http://pfeserv1.fazenda.sp.gov.br/sintegrapfe/sintegra.html")
                Case "SE"
                    web.Navigate("http://www.sefaz.se.gov.br/sintegra")
                Case "TO"
                    web.Navigate("http://sintegra.sefaz.to.gov.br/")
                Case "SU"
                    web.Navigate("http://www.suframa.gov.br/sintegra")
                Case Else
                    web.Navigate("http://www.sintegra.gov.br/")
            End Select
            web.Dock = DockStyle.Fill
            ' The handlers are attached to the objects created on this click. Since each click
            ' makes new instances, no object ever carries the same handler twice.
            AddHandler web.DocumentCompleted, AddressOf web_DocumentCompleted
            AddHandler frm_PesqInscricoes.FormClosed, AddressOf frm_PesqInscricoes_Closed
            ' MdiParent is set before Show, so the window opens inside the main form at 500 by 350
            ' instead of as a separate top-level window.
            frm_PesqInscricoes.MdiParent = frm_Principal
            frm_PesqInscricoes.Size = New Size(500, 350)
            frm_PesqInscricoes.WindowState = FormWindowState.Normal
            ' The state code goes into the caption only when it has non-blank text. For example,
            ' "RS" gives "SINTEGRA - RS", while blank gives "SINTEGRA".
            If Trim(Ds_UF) <> "" Then
                frm_PesqInscricoes.Text = "SINTEGRA" & " - " + Ds_UF
            Else
                frm_PesqInscricoes.Text = "SINTEGRA"
            End If
            frm_PesqInscricoes.Controls.Add(web)
            frm_PesqInscricoes.Show()
            ' A window that comes up minimized is restored so the page can be seen.
            If frm_PesqInscricoes.WindowState = FormWindowState.Minimized Then
                frm_PesqInscricoes.WindowState = FormWindowState.Normal
            End If
        Catch ex As Exception
            ' Failures are reported through Trata_Erros with the method name and are not rethrown,
            ' so the form stays usable.
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Hyphens are removed before the length is measured, so a value already formatted as
    ''' "1234-5678" counts as 8 digits and comes out the same when checked again.
    ''' </summary>
    Private Sub txt_Telefone_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Telefone.Validating
        Try
            ' Text equal to txt_DescCampo skips all checks and formatting. The same early exit
            ' guards the other phone fields, txt_Origem and txt_Codigo.
            If txt_Telefone.Text = txt_DescCampo Then Exit Sub
            If Len(txt_Telefone.Text) > 0 Then
                txt_Telefone.Text = Replace(txt_Telefone.Text, "-", "")
                ' The first test reduces to a length of exactly 8. For example, "12345678" becomes
                ' "1234-5678".
                If Len(txt_Telefone.Text) >= 8 And Len(txt_Telefone.Text) = 8 Then
                    txt_Telefone.Text = Mid(txt_Telefone.Text, 1, 4) & "-" & _
                       Mid(txt_Telefone.Text, 5, 8)
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Telefone, "")
                ElseIf Len(txt_Telefone.Text) >= 8 And Len(txt_Telefone.Text) = 11 Then
                    txt_Telefone.Text = Mid(txt_Telefone.Text, 1, 4) & "-" & _
                       Mid(txt_Telefone.Text, 5, 11)
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Telefone, "")
                ElseIf Len(txt_Telefone.Text) <> 9 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Telefone, _
                       "Nr. de Telefone Informado é Inválido.")
                    e.Cancel = True
                End If
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Telefone, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Cell numbers accept any length of 8 or more. A 9-digit number splits 5 then 4, so
    ''' "912345678" becomes "91234-5678". Every other accepted length splits after the fourth digit.
    ''' </summary>
    Private Sub txt_Celular_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Celular.Validating
        Try
            If txt_Celular.Text = txt_DescCampo Then Exit Sub
            If Len(txt_Celular.Text) > 0 Then
                txt_Celular.Text = Replace(txt_Celular.Text, "-", "")
                If Len(txt_Celular.Text) >= 8 Then
                    If Len(txt_Celular.Text) = 9 Then
                        txt_Celular.Text = Mid(txt_Celular.Text, 1, 5) & "-" & _
                           Mid(txt_Celular.Text, 6, 8)
                    Else
                        ' Mid takes at most 8 characters after the hyphen. For example, 10 digits
                        ' "1234567890" give "1234-567890", while a 13-digit entry keeps only 12
                        ' digits.
                        txt_Celular.Text = Mid(txt_Celular.Text, 1, 4) & "-" & _
                           Mid(txt_Celular.Text, 5, 8)
                    End If
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Celular, "")
                ElseIf Len(txt_Celular.Text) < 8 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Celular, _
                       "Nr. de Telefone Celular Informado é Inválido.")
                    e.Cancel = True
                End If
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Celular, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fax uses the same 4-digit split for every length of 8 or more. There is no 5-digit case like
    ''' the cell field has.
    ''' </summary>
    Private Sub txt_Fax_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Fax.Validating
        Try
            If txt_Fax.Text = txt_DescCampo Then Exit Sub
            If Len(txt_Fax.Text) > 0 Then
                txt_Fax.Text = Replace(txt_Fax.Text, "-", "")
                If Len(txt_Fax.Text) >= 8 Then
                    txt_Fax.Text = Mid(txt_Fax.Text, 1, 4) & "-" & _
                       Mid(txt_Fax.Text, 5, 8)
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Fax, "")
                ElseIf Len(txt_Fax.Text) < 8 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Fax, _
                       "Nr. de Telefone Fax Informado é Inválido.")
                    e.Cancel = True
                End If
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Fax, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' The address error is flagged but e.Cancel is never set, so focus can leave the field. The
    ''' save is blocked later because Gravar checks the ErrorProvider before writing.
    ''' </summary>
    Private Sub txt_Endereco_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Endereco.Validating
        Try
            If Trim(txt_Endereco.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Endereco, _
                   "O Endereço não pode ficar em branco.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Endereco, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Letra_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Letra.KeyPress
        ' Each typed character is replaced by whatever Letras returns for it. txt_RG and
        ' txt_Contato use the same filter.
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Only numeric text triggers a lookup. Any other text, including blank, clears the label and
    ''' the error without cancelling, and Gravar later stores such a value as NULL in CD_ORIGEM.
    ''' </summary>
    Private Sub txt_Origem_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Origem.Validating
        Try
            Dim Cd_Sql As String
            If txt_Origem.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Origem.Text) = True Then
                ' The status text is set and DoEvents is called so the message paints before the
                ' query blocks the UI thread.
                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Origem."
                System.Windows.Forms.Application.DoEvents()
                Dim frs_Lotes As New ADODB.Recordset
                With frs_Lotes
                    .ActiveConnection = CnBanco
                    ' A client-side cursor is used so that RecordCount returns the real row count,
                    ' which the found/not-found test below depends on.
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    Cd_Sql = "SELECT CD_ORIGEM, DS_ORIGEM FROM DBO.TBL_ENTIDADES_ORIGENS WHERE CD_ORIGEM = " & txt_Origem.Text
                    Call Abrir_RecordSet(MethodBase.GetCurrentMethod.Name, Me.Name, 0, frs_Lotes, Cd_Sql)
                    Cd_Sql = String.Empty
                    ' An unknown code clears the description label, flags the field and keeps
                    ' focus there until a valid code or non-numeric text is entered.
                    If .RecordCount = 0 Then
                        lbl_Origem.Text = ""
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Origem, _
                           "Nenhuma Origem com este Código.")
                        e.Cancel = True
                    Else
                        lbl_Origem.Text = .Fields("DS_ORIGEM").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Origem, "")
                    End If
                    ' The recordset is closed after every lookup and then released, so a new one
                    ' is created on each validation.
                    .Close()
                End With
                frs_Lotes = Nothing
                frm_Principal.st_Status.Text = "Pronto."
            Else
                lbl_Origem.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Origem, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_RG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_RG.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_RNTRC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_RNTRC.KeyPress
        ' The character code goes through Numeros and is converted back to a character.
        ' txt_Codigo, txt_NrlINSS and txt_NrPIS use the same filter.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub btn_Importar_Doc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Importar_Doc.Click
        ' Runs only when lbl_Cod holds a numeric code, meaning a saved record is loaded. The
        ' form's name is stored in frm_Chamou before the import window opens.
        If IsNumeric(lbl_Cod.Text) Then
            frm_Chamou = Me.Name
            Call Centra_Pesquisa_Sem_Maximizar(frm_Importar_Arquivos)
        End If
    End Sub

    Private Sub txt_Contato_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Contato.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Codigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Codigo.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Loads an existing carrier by the typed code. The query also requires X_TRANSPORTADOR = 1,
    ''' which Gravar sets on every entity it saves, so entities not saved as carriers are not found.
    ''' </summary>
    Private Sub txt_Codigo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Codigo.Validating
        Try
            Dim Cd_Sql As String
            If txt_Codigo.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Codigo.Text) Then
                Dim frs_Cadastros As New ADODB.Recordset
                With frs_Cadastros
                    frm_Principal.st_Status.Text = "Aguarde... Pesquisando Dados."
                    System.Windows.Forms.Application.DoEvents()
                    .ActiveConnection = CnBanco
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    Cd_Sql = "SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES " & _
                       "WHERE (CD_ENTIDADE = " & txt_Codigo.Text & ") AND (X_TRANSPORTADOR = 1)"
                    Call Abrir_RecordSet(MethodBase.GetCurrentMethod.Name, Me.Name, 0, frs_Cadastros, Cd_Sql)
                    Cd_Sql = String.Empty
                    ' When the code exists, it is handed to Localizar through Codigo_Pesquisado,
                    ' the same path Gravar uses to reload after saving.
                    If .RecordCount > 0 Then
                        Codigo_Pesquisado = .Fields("CD_ENTIDADE").Value
                        Call Localizar()
                    Else
                        MsgBox("Nenhum Registro Localizado!" & vbNewLine & _
                           "O Código Digitado é Utilizado Apenas para Pesquisa.", _
                           MsgBoxStyle.Exclamation, My.Application.Info.Title)
                        ' Focus is returned first, then the text is cleared and Novo(0) runs. The
                        ' form is thus reset for a new entry instead of keeping a code that has no
                        ' record.
                        If txt_Codigo.Enabled Then txt_Codigo.Focus()
                        txt_Codigo.Text = ""
                        Novo(0)
                    End If
                    .Close()
                End With
                frs_Cadastros = Nothing
            End If
            ' The status goes back to "Pronto." even when the text was not numeric and no query
            ' ran.
            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_ClassificarEntidade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ClassificarEntidade.Click
        ' Opens only for a saved record. This button and the next ones set frm_Nome, not
        ' frm_Chamou as the import button does.
        If IsNumeric(lbl_Cod.Text) Then
            frm_Nome = Me.Name
            ' A new classification form is created on each click.
            Call Centra_Pesquisa_Sem_Maximizar(New nMivorioEmpresarial.frm_Classificar_Entidades)
        End If
    End Sub

    Private Sub btn_Historico_Alteracoes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Historico_Alteracoes.Click
        If IsNumeric(lbl_Cod.Text) Then
            frm_Nome = Me.Name
            ' The history window uses the shared frm_PesqLog_Alteracoes instance and opens through
            ' Centra_Pesquisa, unlike the other buttons here.
            Call Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub

    Private Sub btn_Contatos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Contatos.Click
        Try
            ' Without a numeric lbl_Cod there is no saved record, and the click does nothing.
            If IsNumeric(lbl_Cod.Text) = False Then Exit Sub
            frm_Nome = Me.Name
            Call Centra_Detalhamento(New nMivorioEmpresarial.frm_Contatos)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Cadastro_Veiculos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cadastro_Veiculos.Click
        Try
            If IsNumeric(lbl_Cod.Text) = False Then Exit Sub
            frm_Nome = Me.Name
            ' A new vehicle detail form is created on each click, and frm_Nome is set just before
            ' it opens.
            Call Centra_Detalhamento(New nMivorioEmpresarial.frm_Transportador_Veiculos_Detalhamento)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_NrlINSS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NrlINSS.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_NrPIS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NrPIS.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub btn_Importar_Cadastro_Receita_Federal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Importar_Cadastro_Receita_Federal.Click
        ' Both import buttons share ChamarFormularioConsultarCnpj. Only the
        ' EReceitaGovImportacaoCnpj value differs: ConsultaReceitaWs here and ConsultaSefazRs
        ' below.
        ChamarFormularioConsultarCnpj(Mivorio.Empresarial.Negocios.Faturamento.Enums.EReceitaGovImportacaoCnpj.ConsultaReceitaWs)
    End Sub

    Private Sub btn_Importar_Cadastro_Sefaz_RS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Importar_Cadastro_Sefaz_RS.Click
        ChamarFormularioConsultarCnpj(Mivorio.Empresarial.Negocios.Faturamento.Enums.EReceitaGovImportacaoCnpj.ConsultaSefazRs)
    End Sub

End Class
