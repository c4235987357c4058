' Drives the toolbar of the vehicle form: it loads button images, switches buttons and fields on
' or off from the user's permission row, and runs edit, cancel, delete and report actions. Every
' permission check reads the X_INCLUIR, X_ALTERAR and X_EXCLUIR fields of TbPermissoes, so that
' recordset must already hold the row for this form and user before Controla_Botoes or Relatorio
' runs. lbl_Cod.Text holds the record key: a numeric value means a stored vehicle, anything else
' means a new, unsaved entry. Controla_Botoes(4) compares the Vetor_Dados_Atual and
' Vetor_Dados_Anterior screen snapshots to record change history.
Imports ADODB
Imports nMivorio.TabOrder.TabOrder
Partial Public Class frmTransportadorVeiculos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens TbPermissoes for this form's Name and Codigo_Usuario, then marks the caption read-only
    ''' when the row grants no insert, delete or alter rights.
    ''' </summary>
    Private Function Get_Permissao_User_OLD() As Byte
        Try

            With frm_Principal
                ' DoEvents lets the status bar repaint before the query blocks the UI thread.
                .st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
                Application.DoEvents()
            End With

            With TbPermissoes
                .ActiveConnection = CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient
            End With

            Dim LsSQL As String

            ' The filter pairs the form name with the user code, and the fields below are read
            ' from whichever row the recordset is positioned on.
            LsSQL = "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = '" & Name & "') AND " & "(CD_CODUSUARIO = " & Codigo_Usuario & ")"

            Abrir_RecordSet(System.Reflection.MethodInfo.GetCurrentMethod.Name, Name, 0, TbPermissoes, LsSQL)

            LsSQL = String.Empty

            ' The read-only suffix is added only when all three flags are False; any single
            ' granted right leaves the caption unchanged.
            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                Text += " - SOMENTE LEITURA"

            End If

        Catch erro As Exception
            Trata_Erros(erro.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Name)
        End Try
    End Function
    ''' <summary>
    ''' Takes the button images by fixed position from the main form's shared image list; the
    ''' history button uses position 50.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            bar_Menu.ImageList = frm_Principal.img_Menus

            btn_Novo.Image = frm_Principal.img_Menus.Images.Item(0)
            btn_Editar.Image = frm_Principal.img_Menus.Images.Item(1)
            btn_Excluir.Image = frm_Principal.img_Menus.Images.Item(2)

            btn_Pesquisar.Image = frm_Principal.img_Menus.Images.Item(3)
            btn_Imprimir.Image = frm_Principal.img_Menus.Images.Item(4)

            btn_Salvar.Image = frm_Principal.img_Menus.Images.Item(5)
            btn_Cancelar.Image = frm_Principal.img_Menus.Images.Item(6)

            btn_Ajuda.Image = frm_Principal.img_Menus.Images.Item(7)
            btn_Informacao.Image = frm_Principal.img_Menus.Images.Item(8)

            btn_Sair.Image = frm_Principal.img_Menus.Images.Item(9)

            ' If the list is too short, the exception goes to Trata_Erros and the button keeps no
            ' image.
            btn_Historico_Alteracoes.Image = frm_Principal.img_Menus.Images.Item(50)
        Catch erro As Exception
            Trata_Erros(erro.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Name)
        End Try
    End Sub
    ''' <summary>
    ''' Applies a form state: 1 is new, 3 is edit and 4 is the initial or browse state. Case 2 has
    ''' no statements and Visual Basic cases do not fall through, so Comando 2 or any unknown value
    ''' changes nothing and only resets the status text.
    ''' </summary>
    Private Sub Controla_Botoes(ByVal Comando As Byte)
        Try

            With frm_Principal
                .st_Status.Text = "Aguarde... Configurando Menu."
                Application.DoEvents()
            End With

            ' A user with no insert, alter or delete right gets locked fields and buttons whatever
            ' Comando asks for.
            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                Habilita_Campo(Campo_Desabilitado, Me)
                btn_Novo.Enabled = False
                btn_Salvar.Enabled = False
                btn_Editar.Enabled = False
                btn_Excluir.Enabled = False

            Else

                Select Case Comando
                    Case 1 'Novo

                        If TbPermissoes.Fields("X_INCLUIR").Value = True Then
                            Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            ' Delete is enabled on a new entry because Excluir treats a
                            ' non-numeric key as "cancel this entry", not as a database delete.
                            btn_Excluir.Enabled = True
                        Else
                            Habilita_Campo(Campo_Desabilitado, Me)
                            btn_Salvar.Enabled = False
                            btn_Excluir.Enabled = False

                        End If

                        Configura_Campos(Me)

                        ' Shrinking both snapshots to one element marks "no previous state", so
                        ' the next Case 4 skips the history write for a record that has only just
                        ' been created.
                        ReDim Vetor_Dados_Atual(0)
                        ReDim Vetor_Dados_Anterior(0)

                        btn_Novo.Enabled = False
                        btn_Editar.Enabled = False
                        btn_Cancelar.Enabled = True
                        ' Preselects the second entry of cmb_Ativo for every new record.
                        cmb_Ativo.SelectedIndex = 1
                        frm_Principal.ErrorProvider.Clear()

                        Formata_Campos()

                    Case 3 'Editar

                        ' Without alter permission this branch leaves every control as it was.
                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                            Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Editar.Enabled = False
                            Configura_Campos(Me)
                            If TbPermissoes.Fields("X_EXCLUIR").Value = True Then
                                btn_Excluir.Enabled = True
                            Else
                                btn_Excluir.Enabled = False
                            End If
                            btn_Cancelar.Enabled = True
                        End If

                    Case 2 'Salvar
                    Case 4 'Inicial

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
                        frm_Principal.ErrorProvider.Clear()

                        Formata_Campos()

                        ' Takes the current screen values and writes history only when an earlier
                        ' snapshot exists. For example, right after Novo the previous array has
                        ' Length 1, so nothing is written; after loading an existing record it is
                        ' longer and the differences are saved.
                        Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)
                        If Vetor_Dados_Anterior.Length > 1 Then
                            Grava_Vetor_Dados_Tela(Me, "TBL_ENTIDADES_VEICULOS", lbl_Cod.Text, Vetor_Dados_Atual, Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)
                        End If
                        ' The current snapshot becomes the baseline for the next comparison.
                        Vetor_Dados_Anterior = Vetor_Dados_Atual
                End Select

            End If

            frm_Principal.st_Status.Text = "Pronto."
        Catch erro As Exception
            Trata_Erros(erro.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Name)
        End Try
    End Sub
    ''' <summary>
    ''' Prints the current vehicle and saves it first when needed.
    ''' </summary>
    Private Sub Relatorio()
        Try
            ' An unsaved entry must be saved to get a numeric key; if saving leaves the key
            ' non-numeric, no report is produced.
            If Not IsNumeric(lbl_Cod.Text) Then
                Gravar(0)

                If Not IsNumeric(lbl_Cod.Text) Then
                    Exit Sub
                End If

            Else
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                    ' A disabled Edit button means the record is in edit mode, since Case 3
                    ' disables it, so unsaved changes are offered for saving.
                    If btn_Editar.Enabled = False Then
                        If MsgBox("Salvar Registro?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbYes Then
                            Gravar(0)
                        End If
                    End If
                End If
            End If

            With frm_Principal
                .st_Status.Text = "Aguarde... Configurando Relatório."
                Application.DoEvents()
            End With

            Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)

            ' Restricts the report to this vehicle. For example, key 15 produces
            ' "{SEL_ENTIDADES_VEICULOS.CD_VEICULO} = 15".
            Ds_Formula_Relatorio = "{SEL_ENTIDADES_VEICULOS.CD_VEICULO} = " & lbl_Cod.Text

            Centra_Relatorio("rel_Veiculos.lay", "RELAÇÃO DE VEÍCULOS CADASTRADOS.",
                             "Relatório de Veículos Cadastrados", False)

        Catch erro As Exception
            Trata_Erros(erro.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Name)
        End Try
    End Sub
    Private Sub Alterar()
        Try
            ' Checking the button state stops shortcuts or other callers from editing when
            ' permissions or the current state forbid it.
            If btn_Editar.Enabled = False Then
                Exit Sub
            End If

            Controla_Botoes(3)

            ' Focus is set only if Controla_Botoes actually enabled the field.
            If txt_Transportador.Enabled = True Then
                txt_Transportador.Focus()
            End If

            frm_Principal.st_Status.Text = "Pronto."
        Catch erro As Exception
            Trata_Erros(erro.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Name)
        End Try
    End Sub
    ''' <summary>
    ''' A stored record is reloaded from the database through Localizar, which discards the edits;
    ''' an unsaved entry is reset and restarted in new mode.
    ''' </summary>
    Private Sub Cancelar()
        Try
            If IsNumeric(lbl_Cod.Text) Then

                Codigo_Pesquisado = lbl_Cod.Text

                Localizar()
            Else
                Type_Cast(Me)
                Controla_Botoes(1)
            End If
        Catch erro As Exception
            Trata_Erros(erro.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Name)
        End Try
    End Sub
    Private Sub Excluir()
        Try
            ' The same button-state guard as Alterar keeps deletion tied to the permission setup.
            If btn_Excluir.Enabled = False Then
                Exit Sub
            End If

            With frm_Principal
                .st_Status.Text = "Aguarde... Excluíndo Dados."
                Application.DoEvents()
            End With

            If IsNumeric(lbl_Cod.Text) Then

                ' vbDefaultButton2 makes No the default, so pressing Enter does not delete.
                If MsgBox("Confirma Exclusão do Veículo : " & txt_Veiculo.Text & "?",
                          vbYesNo + vbQuestion + vbDefaultButton2, My.Application.Info.Title) = vbNo Then
                    Exit Sub
                End If

                Loading_Inicia()

                ' Deletes only the row whose CD_VEICULO matches the displayed key.
                FuncoesClientesInscricoesProdutor.Deleta_Dados("TBL_ENTIDADES_VEICULOS", "(CD_VEICULO = " & lbl_Cod.Text & ")")
            Else
                If MsgBox("Cancelar Cadastro?",
                          vbYesNo + vbQuestion + vbDefaultButton2, My.Application.Info.Title) = vbNo Then
                    Exit Sub
                End If

            End If

            ' Both the delete path and the cancel-entry path end by resetting the form through
            ' Novo(2).
            Novo(2)

            If txt_Transportador.Enabled = True Then
                txt_Transportador.Focus()
            End If

            frm_Principal.st_Status.Text = "Pronto."
        Catch erro As Exception
            Trata_Erros(erro.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Name)
        End Try
    End Sub

End Class
