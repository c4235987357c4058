' Handles the toolbar, permissions, report and delete actions of the lots form. Get_Permissao_User
' opens TbPermissoes with this user's row for this form, and Controla_Botoes and Relatorio later
' read its X_INCLUIR, X_EXCLUIR and X_ALTERAR flags, so that recordset must be open first.
' Controla_Botoes sets which buttons and fields are enabled for command codes 1 (new), 3 (edit)
' and 4 (browse). Alterar, Cancelar and Excluir check the button state and then call it, or call
' Localizar or Novo. When the form goes back to browse mode, the values on screen are compared
' with an earlier snapshot so that changes to TBL_LOTES can be recorded.
Imports ADODB

Partial Public Class frm_Lotes
    Inherits System.Windows.Forms.Form

    Private Function Get_Permissao_User() As Byte
        'Verifica Permissão do Usuário Para Este Programa

        Try
            '-------------------------------------
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            ' DoEvents lets the status bar repaint before the query blocks the UI thread.
            Application.DoEvents()
            '-------------------------------------

            Dim Pesquisa_SQL As String

            TbPermissoes.ActiveConnection = CnBanco
            ' With a client-side cursor the row stays readable from the local recordset, because
            ' later methods keep reading TbPermissoes.Fields after this method returns.
            TbPermissoes.CursorLocation = CursorLocationEnum.adUseClient
            ' Permission rows are matched by the form's Name property, so renaming the form
            ' changes which rows this query finds.
            Pesquisa_SQL = "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = '" & Me.Name & "') AND (CD_CODUSUARIO = " & Codigo_Usuario & ")"
            TbPermissoes.Open(Pesquisa_SQL, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
            Pesquisa_SQL = String.Empty

            'Se Não Tiver Permissão de Nada, somente leitura
            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                ' This only marks the title. The controls are actually disabled in
                ' Controla_Botoes, which checks the same three flags.
                Me.Text = Me.Text + " - SOMENTE LEITURA"
            End If

        Catch ex As Exception
            ' The current method's name is added to the message so the error report shows where
            ' the failure happened.
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function
    Private Sub Carrega_Imagens()
        'Carrega Imagens de Botões, Menus, ... etc

        Try
            ' The icons come by position from the main form's shared image list (for example 56
            ' for history and 42 for import), so reordering that list changes these buttons'
            ' icons.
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
            btn_Importar_Doc.Image = frm_Principal.img_Menus.Images(42)
        Catch ex As Exception
            ' A bad index lands here and shows a plain message box, not the Trata_Erros report the
            ' other methods use.
            MsgBox(Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Only codes 1, 3 and 4 have a branch. Any other value, including 2, changes only the status
    ''' text.
    ''' </summary>
    Private Sub Controla_Botoes(ByVal Comando As Byte)
        '1 = Novo Registro
        '2 = Gravar Registro
        '3 = Editar
        '4 = Cancelar Cadastro/Exclusão
        Try
            frm_Principal.st_Status.Text = "Aguarde... Configurando Menu."
            Application.DoEvents()
            '------------------------------------------

            'Permissões do Usuário
            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                Call Habilita_Campo(Campo_Desabilitado, Me)
                btn_Novo.Enabled = False
                btn_Salvar.Enabled = False
                btn_Editar.Enabled = False
                btn_Excluir.Enabled = False
            Else
                Select Case Comando
                    Case 1
                        If TbPermissoes.Fields("X_INCLUIR").Value = True Then
                            Call Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Excluir.Enabled = True
                        Else
                            Call Habilita_Campo(Campo_Desabilitado, Me)
                            btn_Salvar.Enabled = False
                            btn_Excluir.Enabled = False
                        End If
                        ' Making both snapshots one-element arrays means the Length > 1 test in
                        ' case 4 is False until a real screen snapshot has been taken.
                        ReDim Vetor_Dados_Atual(0)
                        ReDim Vetor_Dados_Anterior(0)
                        btn_Novo.Enabled = False
                        btn_Editar.Enabled = False
                        btn_Cancelar.Enabled = True
                        Call Formata_Campos()
                        frm_Principal.ErrorProvider.Clear()
                    Case 3
                        ' If the user lacks alter permission, case 3 changes nothing and the form
                        ' stays in its current state.
                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                            Call Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Editar.Enabled = False
                            If TbPermissoes.Fields("X_EXCLUIR").Value = True Then
                                btn_Excluir.Enabled = True
                            Else
                                btn_Excluir.Enabled = False
                            End If
                            btn_Cancelar.Enabled = True
                        End If
                    Case 4
                        ' Browse state: the fields are locked, and Novo and Editar follow the
                        ' include and alter flags.
                        Call Habilita_Campo(Campo_Desabilitado, Me)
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
                        frm_Principal.ErrorProvider.Clear()
                        'Carrega Vetor com Dados Atuais da Tela
                        Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)
                        ' Example: after case 1, Vetor_Dados_Anterior has length 1, so the first
                        ' return to case 4 skips the history write and only stores a snapshot. A
                        ' later edit followed by case 4 compares the new screen values with that
                        ' snapshot and writes the differences for this lot code.
                        If Vetor_Dados_Anterior.Length > 1 Then
                            Grava_Vetor_Dados_Tela(Me, "TBL_LOTES", lbl_Cod.Text, Vetor_Dados_Atual, Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)
                        End If
                        'Atualiza Vetor de Dados Anterior
                        Vetor_Dados_Anterior = Vetor_Dados_Atual
                End Select
            End If
            '------------------------------------------
            frm_Principal.st_Status.Text = "Pronto."
            '------------------------------------------
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub Relatorio()
        'Monta Relatórios

        Try
            ' An unsaved record has no numeric code, so it is saved first. If the code is still
            ' not numeric afterwards, the save did not produce a record and the report is skipped.
            If IsNumeric(lbl_Cod.Text) = False Then
                Gravar(0)
                If IsNumeric(lbl_Cod.Text) = False Then
                    Exit Sub
                End If

            ElseIf TbPermissoes.Fields("X_ALTERAR").Value = True AndAlso btn_Editar.Enabled = False Then
                If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                    Gravar(0)
                End If
            End If

            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            Application.DoEvents()

            Call Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)

            ' At this point lbl_Cod.Text is numeric, so the report formula limits the report to
            ' the current lot.
            Ds_Formula_Relatorio = "{DBO.SEL_LOTES.CD_LOTE} = " & lbl_Cod.Text

            Call Centra_Relatorio("rel_Lotes.lay", "RELAÇÃO DE LOTES CADASTRADOS.", "Relatório de Lotes Cadastrados", False)

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub Alterar()
        'Habilita Modo de Edição do Registro

        Try

            ' If the button is disabled, calling Alterar does nothing, so any path into it follows
            ' the same permissions as the toolbar.
            If btn_Editar.Enabled = False Then
                Exit Sub
            End If

            Call Controla_Botoes(3)

            ' Focus is only moved when case 3 actually enabled the fields.
            If txt_Lote.Enabled = True Then txt_Lote.Focus()

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub Cancelar()
        'Cancela Cadastro

        Try
            ' A saved record is reloaded by its code through Localizar, which throws away edits.
            ' An unsaved form has its fields cleared by Type_Cast and goes back to new-record
            ' mode.
            If IsNumeric(lbl_Cod.Text) = True Then
                Codigo_Pesquisado = lbl_Cod.Text
                Call Localizar()
            Else
                Type_Cast(Me)
                Call Controla_Botoes(1)
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub Excluir()
        'Exclui Registro Atual

        Try
            ' This guard makes the action follow the button state, which Controla_Botoes sets from
            ' the delete permission.
            If btn_Excluir.Enabled = False Then
                Exit Sub
            End If

            '------------------------------------------
            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            Application.DoEvents()
            '------------------------------------------

            If IsNumeric(lbl_Cod.Text) = True Then
                ' DefaultButton2 makes "No" the default answer, so pressing Enter does not delete.
                If MsgBox("Confirma Exclusão do Lote : " & txt_Lote.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
                    Exit Sub
                End If
                ' The row is deleted directly by its numeric code, with no extra check.
                CnBanco.Execute("DELETE FROM DBO.TBL_LOTES WHERE (CD_LOTE = " & lbl_Cod.Text & ")")
            Else
                ' For a record that was never saved, nothing is deleted from the database. Only
                ' the user's confirmation is asked.
                If MsgBox("Cancelar Cadastro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' Both the deleted and the discarded case continue into Novo with argument 2.
            Call Novo(2)

            If txt_Lote.Enabled = True Then txt_Lote.Focus()

            '------------------------------------------
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
End Class
