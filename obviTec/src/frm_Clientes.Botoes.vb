' Partial form code for the client register's toolbar actions: new, edit, cancel, delete and
' print. It also loads button icons, fills address fields from a ViaCep lookup and applies the
' user's access rights. Get_Permissao_User opens TbPermissoes, and Controla_Botoes, Relatorio and
' the button guards read its flags afterwards, so that recordset must be open before any of them
' run. Controla_Botoes is the single place where field and button states change for each mode.
' Alterar and Excluir refuse to act when their button is disabled.
Imports ADODB
Imports System.Reflection

Partial Public Class frm_Clientes
    Inherits System.Windows.Forms.Form

    ''Verifica se for estrangeira

    Public WriteOnly Property Endereco As Mivorio.ViaCep.Endereco
        Set

            txt_CEP.Text = Value.CEP
            txt_Endereco.Text = Value.Logradouro
            txt_Bairro.Text = Value.Bairro
            txt_Complemento.Text = Value.Complemento

        End Set
    End Property

    ''' <summary>
    ''' Opens this user's permission row for this form into TbPermissoes. When the include, delete
    ''' and alter flags are all False, it appends a read-only marker to the window title.
    ''' </summary>
    Private Function Get_Permissao_User() As Byte

        Try

            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."

            ' Pumps pending messages so the status text is painted before the query blocks the UI
            ' thread.
            Application.DoEvents()

            Dim TxExecuta As String

            Dim tb = TbPermissoes
            tb.ActiveConnection = ConexaoBd.CnBanco
            tb.CursorLocation = CursorLocationEnum.adUseClient

            ' The row is matched by the form's Name and the logged user's code, so renaming the
            ' form changes which permissions apply.
            TxExecuta = "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE " & _
                        "(DS_NOMEFORM = '" & Name & "') AND " & _
                        "(CD_CODUSUARIO = " & Codigo_Usuario & ")"

            tb.Open(TxExecuta, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

            TxExecuta = String.Empty

            ' The flags are read through TbPermissoes, so Controla_Botoes sees the same row that
            ' was opened here.
            If TbPermissoes.Fields("X_INCLUIR").Value = False And
               TbPermissoes.Fields("X_EXCLUIR").Value = False And
               TbPermissoes.Fields("X_ALTERAR").Value = False Then

                Text = Text & " - SOMENTE LEITURA"

            End If

        Catch ex As Exception

            Call Trata_Erros(String.Concat(ex.Message, vbNewLine, "Natureza do Evento: ",
                                           MethodBase.GetCurrentMethod.Name), "")

        End Try

    End Function

    ''' <summary>
    ''' Assigns icons by fixed positions in the main form's shared image list, so adding or
    ''' reordering images there shifts these icons. An index outside the list raises an error, which
    ''' is shown in a message box.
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
            btn_Contas.Image = frm_Principal.img_Menus.Images(13)
            btn_Gerar_Contas_Clientes.Image = frm_Principal.img_Menus.Images(11)
            btn_Mascara_IE.Image = frm_Principal.img_Menus.Images(55)
            btn_Importar_Doc.Image = frm_Principal.img_Menus.Images(36)
            btn_Vincular_Conta_CTB.Image = frm_Principal.img_Menus.Images(10)

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Sets field and button states for a mode: 1 for a new record, 3 for editing, 4 for a saved or
    ''' displayed record. Any other value changes nothing but the status text. A user with none of
    ''' the three rights gets every field and edit button disabled, whatever the mode.
    ''' </summary>
    Private Sub Controla_Botoes(ByVal Comando As Byte)

        Try

            frm_Principal.st_Status.Text = "Aguarde... Configurando Menu."

            Application.DoEvents()

            If TbPermissoes.Fields("X_INCLUIR").Value = False And
               TbPermissoes.Fields("X_EXCLUIR").Value = False And
               TbPermissoes.Fields("X_ALTERAR").Value = False Then

                Call Habilita_Campo(Campo_Desabilitado, Me)

                btn_Novo.Enabled = False
                btn_Salvar.Enabled = False
                btn_Editar.Enabled = False
                btn_Excluir.Enabled = False

            Else

                Select Case Comando


                    ' New record: fields and Save/Delete follow the include right, and Delete here
                    ' acts as cancel for the unsaved entry.
                    Case 1

                        ''Novo Cadastro

                        If TbPermissoes.Fields("X_INCLUIR").Value = True Then

                            Call Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Excluir.Enabled = True

                        Else

                            Call Habilita_Campo(Campo_Desabilitado, Me)
                            btn_Salvar.Enabled = False
                            btn_Excluir.Enabled = False

                        End If

                        ' Resetting both snapshots to one element means the next mode-4 pass
                        ' stores a baseline without writing history, because its Length > 1 test
                        ' fails.
                        Vetor_Dados_Atual = New String(0) {}
                        Vetor_Dados_Anterior = New String(0) {}

                        btn_Novo.Enabled = False
                        btn_Editar.Enabled = False
                        btn_Cancelar.Enabled = True

                        ' Defaults for a fresh record: the second entry of the active combo, 0 for
                        ' the best day, and not foreign. Leftover validation marks are cleared.
                        cmb_Ativo.SelectedIndex = 1
                        txt_NrMelhor_Dia.Text = 0
                        X_ESTRANGEIRA = False
                        frm_Principal.ErrorProvider.Clear()

                        txt_IEProdutor_Rural.Enabled = False
                        lab_IEProdutor_Rural.Enabled = False

                        txt_IEProdutor_Rural.BackColor = SystemColors.ButtonFace


                    ' Edit mode only changes anything when the user has the alter right; otherwise
                    ' the form stays as it was.
                    Case 3

                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then

                            ''Alterando Cadastro

                            Call Habilita_Campo(Campo_Habilitado, Me)

                            btn_Salvar.Enabled = True
                            btn_Editar.Enabled = False

                            If TbPermissoes.Fields("X_EXCLUIR").Value = True Then

                                btn_Excluir.Enabled = True

                            Else

                                btn_Excluir.Enabled = False

                            End If

                            btn_Cancelar.Enabled = True

                            Replace(Replace(Replace(txt_NrCNPJ.Text, ".", ""), "/", ""), "-", "")

                            ' Rural producer registration is editable only when the producer combo
                            ' is not on its first entry, and the colour is switched to match.
                            If cmb_Produtor.SelectedIndex = 0 Then
                                txt_IEProdutor_Rural.Enabled = False
                                lab_IEProdutor_Rural.Enabled = False

                                txt_IEProdutor_Rural.BackColor = SystemColors.ButtonFace
                            Else
                                txt_IEProdutor_Rural.Enabled = True
                                lab_IEProdutor_Rural.Enabled = True

                                txt_IEProdutor_Rural.BackColor = SystemColors.Window
                            End If

                            ValidarBotaoBuscarCep()
                        End If

                    ' Read-only display after a save or a lookup: New and Edit follow the include
                    ' and alter rights, and Save, Delete and Cancel are off.
                    Case 4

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

                        ' Takes a snapshot of the screen values to compare with the previous one
                        ' for change history.
                        Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)

                        ' Example: after a lookup the previous snapshot is the earlier display, so
                        ' changed values are written against TBL_ENTIDADES under the record code
                        ' and current user. Right after mode 1 the length is 1, so nothing is
                        ' written.
                        If Vetor_Dados_Anterior.Length > 1 Then

                            Call Grava_Vetor_Dados_Tela(Me, "TBL_ENTIDADES",
                                                        lbl_Cod.Text, Vetor_Dados_Atual,
                                                        Vetor_Dados_Anterior,
                                                        frm_Principal.st_Usuario.Text)

                        End If

                        ' The current snapshot becomes the baseline for the next save.
                        Vetor_Dados_Anterior = Vetor_Dados_Atual


                End Select

            End If

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception

            Call Trata_Erros(String.Concat(ex.Message, vbNewLine, "Natureza do Evento: ",
                                           MethodBase.GetCurrentMethod.Name), "")

        End Try

    End Sub

    ''' <summary>
    ''' Prints the current client only. An unsaved record is saved first, and the report is
    ''' abandoned if it still has no numeric code afterwards.
    ''' </summary>
    Private Sub Relatorio()

        Try

            If Not IsNumeric(lbl_Cod.Text) Then
                Call Gravar(0)
                If Not IsNumeric(lbl_Cod.Text) Then Exit Sub
            Else
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                    ' A disabled Edit button here means the record is being edited, so the user is
                    ' offered a save before printing.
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

            ' The report formula filters on the displayed code, which has been checked as numeric
            ' above.
            Ds_Formula_Relatorio = "{SEL_CLIENTES.CD_ENTIDADE} = " & lbl_Cod.Text
            Call Centra_Relatorio("rel_Clientes.lay", "RELAÇÃO DE CLIENTES CADASTRADOS.",
                                  "Relatório de Clientes Cadastrados", False)

        Catch ex As Exception

            Call Trata_Erros(String.Concat(ex.Message, vbNewLine, "Natureza do Evento: ",
                                           MethodBase.GetCurrentMethod.Name), "")

        End Try

    End Sub

    ''' <summary>
    ''' Switches to edit mode only when Edit is enabled, so permission and mode rules from
    ''' Controla_Botoes cannot be bypassed.
    ''' </summary>
    Private Sub Alterar()

        Try

            If btn_Editar.Enabled = False Then Exit Sub

            Call Controla_Botoes(3)

            If txt_Entidade.Enabled = True Then txt_Entidade.Focus()

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception

            Call Trata_Erros(String.Concat(ex.Message, vbNewLine, "Natureza do Evento: ",
                                           MethodBase.GetCurrentMethod.Name), "")

        End Try

    End Sub

    ''' <summary>
    ''' Discards edits: a record with a numeric code is reloaded from the database through
    ''' Localizar, and an unsaved one is cleared and put back into new-record mode.
    ''' </summary>
    Private Sub Cancelar()

        Try

            ''Se for alteração volta ao que está no Banco
            If IsNumeric(lbl_Cod.Text) Then
                Codigo_Pesquisado = lbl_Cod.Text
                Call Localizar()
            Else
                Call Type_Cast(Me)
                Call Controla_Botoes(1)

            End If


        Catch ex As Exception

            Call Trata_Erros(String.Concat(ex.Message, vbNewLine, "Natureza do Evento: ",
                                           MethodBase.GetCurrentMethod.Name), "")

        End Try

    End Sub

    ''' <summary>
    ''' Deletes a saved client after confirmation, or drops an unsaved entry; both paths then call
    ''' Novo(2) to start a blank record.
    ''' </summary>
    Private Sub Excluir()

        Try

            ' Checks the button state so that the delete right set by Controla_Botoes is
            ' respected.
            If btn_Excluir.Enabled = False Then Exit Sub

            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."

            Application.DoEvents()

            If IsNumeric(lbl_Cod.Text) Then

                ' DefaultButton2 makes No the default, so pressing Enter does not delete.
                If MsgBox("Confirma Exclusão do Cliente : " & txt_Entidade.Text & "?",
                          MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                          My.Application.Info.Title) = MsgBoxResult.No Then
                    Exit Sub
                End If

                ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_ENTIDADES WHERE " &
                                    "(CD_ENTIDADE = " & lbl_Cod.Text & ")")
            Else

                If MsgBox("Cancelar Cadastro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo +
                          MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
                    Exit Sub
                End If

            End If

            Novo(2)

            If txt_Entidade.Enabled = True Then txt_Entidade.Focus()

            frm_Principal.st_Status.Text = "Pronto."
            frm_Principal.ErrorProvider.Clear()

        Catch ex As Exception

            Call Trata_Erros(String.Concat(ex.Message, vbNewLine, "Natureza do Evento: ",
                                           MethodBase.GetCurrentMethod.Name), "")

        End Try

    End Sub


End Class
