' Drives the toolbar of the carrier registration form: it loads button icons, switches buttons and
' fields between browse, new and edit states, and runs the report, edit, cancel and delete
' actions. Every decision reads the shared permission recordset TbPermissoes, whose X_INCLUIR,
' X_ALTERAR and X_EXCLUIR flags must already be loaded before Controla_Botoes, Relatorio or the
' actions run. Controla_Botoes is the hub that the actions call with a command code. Changes are
' audited by comparing screen snapshots held in Vetor_Dados_Anterior and Vetor_Dados_Atual. The
' entity code shown in lbl_Cod is what decides whether a record is already stored, which is the
' case when the code is numeric.
Imports ADODB
Imports MRG.Controls.UI
Imports Mivorio.Empresarial.BD.ConexaoBd
Imports Mivorio.Empresarial.Bibliotecas.Procedures
Imports Mivorio.Empresarial.Bibliotecas.Variaveis
Imports Mivorio.Empresarial.Repositorio
Imports obviTec.FuncoesClientesInscricoesProdutor
Partial Public Class frm_Transportador
    Inherits System.Windows.Forms.Form

    '******************************************************************************** 
    '* VARIAVEIS DO FORMULÁRIO                                                      * 
    '******************************************************************************** 

    Private Function Get_Permissao_User_OLD() As Byte
        ' Loads this user's permission row for this form into the shared TbPermissoes recordset,
        ' which the button logic reads later. If inclusion, deletion and alteration are all
        ' denied, the form title gets a read-only suffix.
        Try
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            ' Lets the status bar repaint before the database query blocks the UI thread.
            Application.DoEvents()

            With TbPermissoes
                .ActiveConnection = CnBanco
                ' A client-side cursor keeps the rows readable after the query, so later calls can
                ' read the Fields values repeatedly.
                .CursorLocation = CursorLocationEnum.adUseClient
            End With

            Dim DsSQL As String = "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS " &
                                  "WHERE (DS_NOMEFORM = '" & Me.Name & "') AND " &
                                  "(CD_CODUSUARIO = " & Codigo_Usuario & ")"

            Call Abrir_RecordSet(System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name, 0, TbPermissoes, DsSQL)
            DsSQL = String.Empty
            ' Only the first row's flags are read, so a single row per form and user is assumed.
            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then Me.Text = Me.Text & " - SOMENTE LEITURA"

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " &
                             System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Function


    Private Sub Carrega_Imagens()
        Try
            ' The indices are positions in the main form's shared image list and must follow its
            ' order; an index past its end raises an error that goes to Trata_Erros.
            Me.bar_Menu.ImageList = frm_Principal.img_Menus
            Me.btn_Novo.Image = frm_Principal.img_Menus.Images(0)
            Me.btn_Editar.Image = frm_Principal.img_Menus.Images(1)
            Me.btn_Excluir.Image = frm_Principal.img_Menus.Images(2)
            Me.btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            Me.btn_Imprimir.Image = frm_Principal.img_Menus.Images(4)
            Me.btn_Salvar.Image = frm_Principal.img_Menus.Images(5)
            Me.btn_Cancelar.Image = frm_Principal.img_Menus.Images(6)
            Me.btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            Me.btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            Me.btn_Sair.Image = frm_Principal.img_Menus.Images(9)
            Me.btn_Importar_Doc.Image = frm_Principal.img_Menus.Images(36)
            Me.btn_SRF.Image = frm_Principal.img_Menus.Images(50)
            Me.btn_Detalhamento.Image = frm_Principal.img_Menus.Images(10)
            Me.btn_Historico_Alteracoes.Image = frm_Principal.img_Menus.Images(49)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " &
                             System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub Controla_Botoes(ByVal Comando As Byte)
        'Ações dos BOTOES PESQUISAR - NOVO - EDITAR - CANCELAR - EXCLUIR - SALVAR:
        Try
            frm_Principal.st_Status.Text = "Aguarde... Configurando Menu."
            Application.DoEvents()

            ' With no write rights at all, everything is locked and the method exits before the
            ' command is handled, whatever Comando asks for. On this path the status text is not
            ' set to "Pronto.".
            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And
           TbPermissoes.Fields("X_ALTERAR").Value = False Then
                Call Habilita_Campo(Campo_Desabilitado, Me)                  'DESABILITA TODOS OS CAMPOS DO FORMULÁRIO            
                btn_Novo.Enabled = False
                btn_Salvar.Enabled = False
                btn_Editar.Enabled = False
                btn_Excluir.Enabled = False
                Exit Sub
            End If

            ' Only codes 1 (new), 3 (edit) and 4 (cancel) are handled; any other value, such as
            ' the 2 passed to Novo by Excluir, matches no case and only resets the status text.
            Select Case Comando
                Case 1                                          'NOVO
                    If TbPermissoes.Fields!X_INCLUIR.Value = True Then
                        Call Habilita_Campo(Campo_Habilitado, Me)              'HABILITA TODOS OS CAMPOS DO FORMULÁRIO
                        btn_Salvar.Enabled = True
                        btn_Excluir.Enabled = True
                    Else
                        Call Habilita_Campo(Campo_Desabilitado, Me)
                        btn_Salvar.Enabled = False
                        btn_Excluir.Enabled = False
                        btn_SRF.Enabled = False
                    End If
                    Call Configura_Campos(Me)                   'LIMPA OS CAMPOS DO FORMULÁRIO
                    ' ReDim (0) leaves one-element arrays, which is the marker for "no saved
                    ' snapshot": case 4 writes an audit entry only when the previous snapshot has
                    ' more than one element, so cancelling a new record logs nothing.
                    ReDim Vetor_Dados_Atual(0)
                    ReDim Vetor_Dados_Anterior(0)
                    btn_Novo.Enabled = False
                    btn_Editar.Enabled = False
                    btn_Cancelar.Enabled = True
                    cmb_Ativo.SelectedIndex = 1
                    Ds_UF = ""
                    frm_Principal.ErrorProvider.Clear()
                Case 3                                          'EDITAR
                    ' Without alteration rights this case does nothing, so the form stays in its
                    ' current state.
                    If TbPermissoes.Fields!X_ALTERAR.Value = True Then
                        Call Habilita_Campo(Campo_Habilitado, Me)              'HABILITA TODOS OS CAMPOS DO FORMULÁRIO
                        btn_Salvar.Enabled = True
                        btn_Editar.Enabled = False

                        Call Configura_Campos(Me)               'CARREGA OS DADOS DO FORMULÁRIO PARA ALTERAÇÃO

                        If TbPermissoes.Fields!X_EXCLUIR.Value = True Then
                            btn_Excluir.Enabled = True
                        Else
                            btn_Excluir.Enabled = False
                        End If
                        btn_Cancelar.Enabled = True

                        ' Strips the mask punctuation and counts digits: "123.456.789-09" becomes
                        ' 11 digits and enables the individual-person group, while
                        ' "12.345.678/0001-90" gives 14 digits and disables it.
                        If Len(Replace(Replace(Replace(txt_NrCNPJ.Text, ".", ""), "/", ""), "-", "")) = 11 Then
                            gb_PessoaFisica.Enabled = True
                        Else
                            gb_PessoaFisica.Enabled = False
                        End If

                        ' The code of an existing record cannot be edited, and Alterar relies on
                        ' this to move focus to txt_Entidade.
                        txt_Codigo.Enabled = False

                    End If
                Case 4  'CANCELAR
                    Call Habilita_Campo(Campo_Desabilitado, Me)
                    If TbPermissoes.Fields!X_INCLUIR.Value = True Then
                        btn_Novo.Enabled = True
                    Else
                        btn_Novo.Enabled = False
                    End If
                    btn_Salvar.Enabled = False
                    If TbPermissoes.Fields!X_ALTERAR.Value = True Then
                        btn_Editar.Enabled = True
                    Else
                        btn_Editar.Enabled = False
                    End If
                    btn_Excluir.Enabled = False
                    btn_Cancelar.Enabled = False
                    frm_Principal.ErrorProvider.Clear()

                    ' Captures the screen as it is now, so it can be compared with the earlier
                    ' snapshot and then become the new baseline.
                    Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)

                    If Vetor_Dados_Anterior.Length > 1 Then Call Grava_Vetor_Dados_Tela(Me, "TBL_ENTIDADES", lbl_Cod.Text, Vetor_Dados_Atual, Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)

                    ' The current snapshot becomes the baseline, so the next cancel only logs
                    ' changes made after this point.
                    Vetor_Dados_Anterior = Vetor_Dados_Atual

            End Select
            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " &
                             System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub Relatorio()
        Try
            ' A record without a numeric code has not been stored yet, so it is saved first. If
            ' the code is still not numeric afterwards, the save did not happen and no report is
            ' shown.
            If IsNumeric(lbl_Cod.Text) = False Then
                Gravar(0)

                If IsNumeric(lbl_Cod.Text) = False Then
                    Exit Sub
                End If
            Else

                If TbPermissoes.Fields!X_ALTERAR.Value = True Then
                    ' A disabled Edit button together with alteration rights means the form is in
                    ' edit mode with possibly unsaved changes, so the user is offered a save
                    ' before printing.
                    If btn_Editar.Enabled = False Then
                        If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                            Call Gravar(0)
                        End If
                    End If
                End If

            End If


            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            Application.DoEvents()

            Call Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)

            ' Filters the report to the current record; a code of 42 gives
            ' "{SEL_TRANSPORTADORES.CD_ENTIDADE} = 42".
            Ds_Formula_Relatorio = "{SEL_TRANSPORTADORES.CD_ENTIDADE} = " & lbl_Cod.Text

            Call Centra_Relatorio("rel_Transportador.lay", "RELAÇÃO DE TRANSPORTADORES CADASTRADOS.", "Relatório de Transportadores Cadastrados", False) 'MANTER O ZERO '0' PARA CHAMAR O FORMULÁRIO (RELATÓRIO) SEM PERMISSÃO PARA EXPORTAÇÃO

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " &
                             System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub Alterar()
        Try
            ' The button state doubles as a permission and state guard, so keyboard shortcuts or
            ' other callers cannot edit while editing is unavailable.
            If btn_Editar.Enabled = False Then
                Exit Sub
            End If
            Call Controla_Botoes(3)

            ' After Controla_Botoes(3) with alteration rights, txt_Codigo is disabled, so focus
            ' normally lands on txt_Entidade.
            If txt_Codigo.Enabled = True Then
                txt_Codigo.Focus()
            Else
                txt_Entidade.Focus()
            End If
            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " &
                            System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub Cancelar()
        Try
            ' A stored record is reloaded through Localizar using Codigo_Pesquisado, which
            ' discards the edits. An unsaved record is cleared instead, and the form restarts in
            ' new-record mode.
            If IsNumeric(lbl_Cod.Text) = True Then
                Codigo_Pesquisado = lbl_Cod.Text
                Localizar()
            Else
                Call Type_Cast(Me)                          'LIMPA OS CAMPOS DO FORMULÁRIO
                Call Controla_Botoes(1)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " &
                             System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub Excluir()
        Try
            ' Same guard as Alterar: deletion only proceeds when the current state and permissions
            ' have enabled the button.
            If btn_Excluir.Enabled = False Then
                Exit Sub
            End If

            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            Application.DoEvents()

            If IsNumeric(lbl_Cod.Text) Then
                ' DefaultButton2 makes "No" the default answer, so pressing Enter does not delete.
                If MsgBox("Confirma Exclusão do Transportador : " & txt_Entidade.Text & "?",
                          MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                          My.Application.Info.Title) = vbNo Then
                    Exit Sub
                End If

                Call Loading_Inicia()

                ' Documents attached to this form and record are removed before the entity row
                ' that they reference.
                Call Deleta_Dados("TBL_BIBLIOTECA_DOCUMENTOS", "(DS_FORM = '" & Me.Name & "' AND CD_REFERENCIA = " & lbl_Cod.Text & ")") 'Deleta Dados Bibliotecas de Documentos

                Call Deleta_Dados("TBL_ENTIDADES", "(CD_ENTIDADE = " & lbl_Cod.Text & ")")
            Else
                ' An unsaved record has nothing stored to delete, so the user is only asked
                ' whether to abandon the entry.
                If MsgBox("Cancelar Cadastro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                          My.Application.Info.Title) = vbNo Then
                    Exit Sub
                End If
            End If

            ' Both branches end here, resetting the form for a fresh entry.
            Call Novo(2)

            If txt_Codigo.Enabled = True Then
                txt_Codigo.Focus()
            End If
            frm_Principal.st_Status.Text = "Pronto."
            frm_Principal.ErrorProvider.Clear()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " &
                             System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub


End Class
