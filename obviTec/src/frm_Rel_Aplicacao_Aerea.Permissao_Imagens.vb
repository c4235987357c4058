' Sets up the report form's access and appearance from the main form's shared status bar and image
' list. Get_Permissao_User reads this form's permission row for the current user and marks the
' title read-only when no change rights are granted. Carrega_Imagens and Formata_Campos only
' assign button images and update status text.
Imports ADODB
Partial Public Class frm_Rel_Aplicacao_Aerea
    Inherits System.Windows.Forms.Form


#Region "OK - Get Permissão Usuário"
    Private Function Get_Permissao_User() As Byte
        Dim Strsql As String

        Try

            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            ' Lets the status bar repaint before the query blocks the UI thread.
            Application.DoEvents()

            With TbPermissoes
                .ActiveConnection = ConexaoBd.CnBanco
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient

                ' Doubling single quotes keeps the form name a valid SQL string literal.
                Strsql = "SELECT * " &
                         "FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = '" & Replace(Name, "'", "''") & "') " &
                                "AND (CD_CODUSUARIO = " & Codigo_Usuario & ")"

                .Open(Strsql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                Strsql = String.Empty

                ' Only the first row is read; a single True flag leaves the title unchanged. With
                ' no matching row, reading fields raises an error, which the Catch reports.
                If ((TbPermissoes.Fields("X_INCLUIR").Value = False) And
                        (TbPermissoes.Fields("X_EXCLUIR").Value = False) And
                            (TbPermissoes.Fields("X_ALTERAR").Value = False)) Then
                    Text &= " - SOMENTE LEITURA"
                End If

            End With

        Catch ex As Exception
            ' Reports the message together with the failing method's name.
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Function
#End Region
#Region "OK - Caregga Imagens"
    Private Sub Carrega_Imagens()
        Try
            bar_Menu.ImageList = frm_Principal.img_Menus
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_Executar.Image = frm_Principal.img_Menus.Images(20)
            btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9) 'Carrega Imagem
        Catch
            ' Failures here show a message box instead of going to Trata_Erros.
            MsgBox(Err.Description)
        End Try
    End Sub
#End Region
#Region "OK - Formata Campos"
    Private Sub Formata_Campos()
        Try

            frm_Principal.st_Status.Text = "Aguarde... Formatando Campos."
            Application.DoEvents()

            frm_Principal.st_Status.Text = "Pronto."


        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

End Class
