' Checks the current user's rights on this form, loads the menu button images from the main form's
' shared image list, and formats the services field. The permission check queries a view filtered
' by this form's name and the user code, and marks the title read-only when all three edit flags
' are false. Progress is shown on the main form's status bar.
Imports ADODB
Partial Public Class frm_Rel_Agricola_OLD
    Inherits System.Windows.Forms.Form

    Private Function Get_Permissao_User() As Byte
        Try
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            ' Lets the status text repaint before the query blocks the UI thread.
            Application.DoEvents()

            Dim Sql_SELECT As String

            With TbPermissoes
                .ActiveConnection = ConexaoBd.CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient

                Sql_SELECT = "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = '" & Me.Name & "') AND (CD_CODUSUARIO = " & Codigo_Usuario & ")"

                .Open(Sql_SELECT, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                Sql_SELECT = String.Empty

                ' Only the first returned row is read; with no rows ADO raises an error, which
                ' goes to Trata_Erros.
                If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                    Me.Text = Me.Text & " - SOMENTE LEITURA"
                End If
            End With
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    Private Sub Carrega_Imagens()
        Try
            'Botões do Menu
            Me.bar_Menu.ImageList = frm_Principal.img_Menus
            Me.btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            Me.btn_Executar.Image = frm_Principal.img_Menus.Images(20)
            Me.btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            Me.btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub Formata_Campos()
        Try
            frm_Principal.st_Status.Text = "Aguarde... Formatando Campos."
            Application.DoEvents()

            ' Non-numeric text is left as typed, and the status stays "Formatando".
            If Not IsNumeric(txt_Servicos.Text) Then Exit Sub
            ' "Standard" gives thousands separators and two decimals, e.g. 1234.5 becomes
            ' "1,234.50" under an en-US culture.
            txt_Servicos.Text = Format(txt_Servicos.Text, "Standard")

            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

End Class
