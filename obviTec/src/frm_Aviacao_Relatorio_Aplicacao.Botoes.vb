' Drives the toolbar of the application-report form. It reads the current user's permission row
' for this form, sets the toolbar icons, and switches buttons and fields between browse, new and
' edit states. Get_Permissao_User has to run before Controla_Botoes and Relatorio, because it
' opens the shared TbPermissoes recordset whose X_INCLUIR, X_ALTERAR and X_EXCLUIR flags those
' methods read. Alterar and Cancelar both go through Controla_Botoes with a command code, and
' Relatorio makes sure the record has a code before printing it filtered by that code.
Imports ADODB
Imports System.ComponentModel
Imports Microsoft.VisualBasic.DateAndTime

Partial Public Class frm_Aviacao_Relatorio_Aplicacao
    Inherits System.Windows.Forms.Form

#Region "Controle de Botoes"

    ''' <summary>
    ''' Opens TbPermissoes for this form's name and the logged-in user's code, and leaves it open so
    ''' later button logic can read the same row.
    ''' </summary>
    Private Function Get_Permissao_User() As Byte
        Try

            ' DoEvents lets the status bar repaint before the query runs.
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            Application.DoEvents()

            Dim SQL As String
            With TbPermissoes
                .ActiveConnection = ConexaoBd.CnBanco
                ' A client-side, read-only cursor is used because the permission row is only read,
                ' never updated here.
                .CursorLocation = CursorLocationEnum.adUseClient
                SQL = "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = '" & Me.Name & "') AND (CD_CODUSUARIO = " & Codigo_Usuario & ")"
                .Open(SQL, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                SQL = String.Empty

                ' Marks the caption as read-only only when all three flags are False. Any single
                ' granted permission leaves the title unchanged.
                If (TbPermissoes.Fields("X_INCLUIR").Value = False) And (TbPermissoes.Fields("X_EXCLUIR").Value = False) And (TbPermissoes.Fields("X_ALTERAR").Value = False) Then
                    Me.Text &= " - SOMENTE LEITURA"
                End If
            End With

        Catch Ex As Exception
            ' If the query returns no row, reading Fields raises an error, and this handler
            ' reports it together with the method name.
            Trata_Erros(Ex.Message + Constants.vbNewLine + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name(), "")
        End Try
    End Function

    ''' <summary>
    ''' Takes every toolbar icon from the main form's shared image list by fixed index, so
    ''' reordering that list changes these buttons' images.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            bar_Menu.ImageList = frm_Principal.img_Menus
            btn_Novo.Image = frm_Principal.img_Menus.Images(0)
            btn_Editar.Image = frm_Principal.img_Menus.Images(1)
            btn_Excluir.Image = frm_Principal.img_Menus.Images(2)
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Imprimir.Image = frm_Principal.img_Menus.Images(4)
            btn_Salvar.Image = frm_Principal.img_Menus.Images(5)
            btn_Cancelar.Image = frm_Principal.img_Menus.Images(6)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            btn_Historico_Alteracoes.Image = frm_Principal.img_Menus.Images(56)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
            btn_Detalhamento.Image = frm_Principal.img_Menus.Images(18)
        Catch Ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Comando selects the state: 1 is new record, 3 is edit and 4 is cancel. Any other value only
    ''' updates the status text.
    ''' </summary>
    Private Sub Controla_Botoes(ByVal Comando As Byte)
        Try
            frm_Principal.st_Status.Text = "Aguarde... Configurando Menu."
            Application.DoEvents()

            'Le as permissões do usuário e configura...
            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                ' With no permission at all, every field and the New, Save, Edit and Delete
                ' buttons are disabled whatever Comando is. The Cancel button is left as it was.
                Habilita_Campo(Campo_Desabilitado, Me)
                btn_Novo.Enabled = False
                btn_Salvar.Enabled = False
                btn_Editar.Enabled = False
                btn_Excluir.Enabled = False
            Else

                Select Case Comando
                    Case 1      'Novo...
                        If TbPermissoes.Fields("X_INCLUIR").Value = True Then
                            Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Excluir.Enabled = True
                            ' Only a user allowed to insert gets the server date stamped into the
                            ' new record.
                            txt_Data_Lancamento.Text = Busca_DataHora_Servidor(1)
                        Else
                            Habilita_Campo(Campo_Desabilitado, Me)
                            btn_Salvar.Enabled = False
                            btn_Excluir.Enabled = False
                        End If

                        ' Resetting both snapshots to one element means the next Cancel sees
                        ' Vetor_Dados_Anterior.Length = 1 and skips writing a change history.
                        ReDim Vetor_Dados_Atual(0), Vetor_Dados_Anterior(0)

                        btn_Novo.Enabled = False
                        btn_Editar.Enabled = False
                        btn_Cancelar.Enabled = True

                        frm_Principal.st_Status.Text = "Buscando dados da Filial."
                        Application.DoEvents()
                        ed_Filial.Text = Codigo_Filial
                        Dim e As New CancelEventArgs
                        ' Calls the validation handler directly with a fresh CancelEventArgs, so
                        ' the branch lookup runs as if the user had left ed_Filial.
                        ed_Filial_Validating(Me, e)
                        txt_DescCampo = ""

                        ' A new record always starts with status 1, shown as PENDENTE.
                        ed_Status.Text = 1
                        lbl_Status.Text = "PENDENTE"

                        Formata_Campos()
                        frm_Principal.ErrorProvider.Clear()

                    Case 3      'Alterar...
                        ' Without X_ALTERAR this case changes nothing, so the form stays in browse
                        ' state.
                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                            Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Editar.Enabled = False
                            If TbPermissoes.Fields("X_EXCLUIR").Value = True Then
                                btn_Excluir.Enabled = True
                            Else
                                btn_Excluir.Enabled = False
                            End If
                            btn_Cancelar.Enabled = True
                        End If

                    Case 4      'Cancelar...

                        Habilita_Campo(Campo_Desabilitado, Me)

                        If TbPermissoes.Fields("X_INCLUIR").Value = True Then
                            btn_Novo.Enabled = True
                        Else
                            btn_Novo.Enabled = False
                        End If
                        btn_Salvar.Enabled = False
                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                            btn_Editar.Enabled = True
                        Else
                            btn_Editar.Enabled = False
                        End If
                        btn_Excluir.Enabled = False
                        btn_Cancelar.Enabled = False

                        Formata_Campos()
                        frm_Principal.ErrorProvider.Clear()

                        ' Compares the screen before and after editing. For example, after a
                        ' record was loaded the previous snapshot holds several values, so Length
                        ' > 1 and the differences are written for TBL_AVIACAO_RELATORIO_APLICACAO.
                        ' The current snapshot then becomes the baseline for the next edit.
                        Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)
                        If (Vetor_Dados_Anterior.Length > 1) Then
                            Grava_Vetor_Dados_Tela(Me, "TBL_AVIACAO_RELATORIO_APLICACAO", lbl_Cod.Text, Vetor_Dados_Atual, Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)
                        End If
                        Vetor_Dados_Anterior = Vetor_Dados_Atual

                End Select
            End If

            frm_Principal.st_Status.Text = "Pronto."
        Catch Ex As Exception
            Trata_Erros(Ex.Message + Constants.vbNewLine + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name(), "")
        End Try
    End Sub
#End Region

#Region "Botões de Ação"

#Region "Relatório"
    Private Sub Relatorio()
        Try
            'Se o registro estiver em edicao, salva o registro antes de imprimir o relatorio...
            If Not IsNumeric(lbl_Cod.Text) Then
                Call Gravar(0)
                If Not IsNumeric(lbl_Cod.Text) Then
                    Exit Sub
                End If
            Else
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                    ' Edit is disabled while the record is being edited, so the user is asked
                    ' whether to save first. 4 + 32 is the Yes/No buttons with the question icon.
                    If Not (btn_Editar.Enabled) Then
                        If MsgBox("Salvar Registro?", (4 + 32), My.Application.Info.Title) = vbYes Then
                            Call Gravar(0)
                        End If
                    End If
                End If
            End If

            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            Application.DoEvents()

            Call Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)

            ' Filters the report to the current record. For example, code 15 gives
            ' "{SEL_AVIACAO_RELATORIO_APLICACAO.CD_RELATORIO} = 15".
            Ds_Formula_Relatorio = "{SEL_AVIACAO_RELATORIO_APLICACAO.CD_RELATORIO} = " & lbl_Cod.Text & ""
            Call Centra_Relatorio("rel_Aplicacao.lay", "RELAÇÃO DOS RELATÓRIOS DE APLICAÇÃO.", "Relatório de Aplicação", False)
        Catch Ex As Exception
            Trata_Erros(Ex.Message + Constants.vbNewLine + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name(), "")
        End Try
    End Sub
#End Region

#Region "Alterar"
    Private Sub Alterar()
        Try
            ' Checking the button's state keeps any caller from entering edit mode when
            ' permissions have disabled Edit.
            If Not (btn_Editar.Enabled) Then
                Exit Sub
            End If

            Call Controla_Botoes(3)
            ' Focus is set only if command 3 actually enabled the fields.
            If txt_Numero_Relatorio.Enabled Then
                txt_Numero_Relatorio.Focus()
            End If

            frm_Principal.st_Status.Text = "Pronto."
        Catch Ex As Exception
            Trata_Erros(Ex.Message + Constants.vbNewLine + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name(), "")
        End Try
    End Sub
#End Region


#Region "Cancelar"

    Private Sub Cancelar()

        Try
            'Verifica se algum registro está carregado...
            If IsNumeric(lbl_Cod.Text) Then
                Codigo_Pesquisado = lbl_Cod.Text
                Call Localizar()
            Else
                Call Type_Cast(Me)
                Call Controla_Botoes(1)
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message + Constants.vbNewLine + "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name(), "")
        End Try
    End Sub
#End Region

#End Region

End Class
