' Checks the current user's rights for this form, loads toolbar icons from the main form's shared
' image list, and reports progress on the main form's status bar. The permission check reads a
' permissions view filtered by this form's Name and Codigo_Usuario, and marks the title read-only
' when insert, delete and alter are all denied. Errors go to Trata_Erros with the failing method's
' name.
Imports ADODB

Partial Public Class frm_Rel_Aplicacao_Aerea_OLD
    Inherits System.Windows.Forms.Form

#Region "Variaveis"
#End Region

#Region "Subrotinas"

#Region "Reconhecimento de Permissões"
    Private Function Get_Permissao_User() As Byte
        Try
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            ' DoEvents lets the status text repaint before the blocking database query runs.
            Application.DoEvents()

            With TbPermissoes
                .ActiveConnection = ConexaoBd.CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient

                Dim Ls_Sql As String
                ' The filter uses Me.Name, so renaming the form changes which permission rows
                ' match.
                Ls_Sql = "SELECT" & _
                            " *" & _
                        " FROM" & _
                            " DBO.SEL_PESQUISA_PERMISSOES_USUARIOS" & _
                        " WHERE" & _
                            " (DS_NOMEFORM = '" & Me.Name & "')" & _
                            " AND (CD_CODUSUARIO = " & Codigo_Usuario & ")"

                .Open(Ls_Sql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                Ls_Sql = String.Empty

                ' Only the current (first) row is read; with no matching row the field reads raise
                ' an error that the Catch passes to Trata_Erros. Any one allowed action leaves the
                ' title unchanged.
                If TbPermissoes.Fields("X_INCLUIR").Value = False And _
                   TbPermissoes.Fields("X_EXCLUIR").Value = False And _
                   TbPermissoes.Fields("X_ALTERAR").Value = False Then
                    Me.Text += " - SOMENTE LEITURA"
                End If
            End With
        Catch ex As Exception
            Call Trata_Erros(ex.Message & _
                             vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function
#End Region

#Region "Carrega as Imagens e Icones para o Form"
    Private Sub Carrega_Imagens()
        Try
            bar_Menu.ImageList = frm_Principal.img_Menus

            ' Icons are picked by position, so reordering img_Menus changes these buttons.
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_Executar.Image = frm_Principal.img_Menus.Images(20)
            btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch
            MsgBox(Err.Description)
        End Try
    End Sub
#End Region

#Region "Máscaras do Sistema"
    Private Sub Formata_Campos()
        Try
            frm_Principal.st_Status.Text = "Aguarde... Formatando Campos."
            Application.DoEvents()

            ' No work runs between the two messages, so the status returns to ready at once.
            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & _
                             vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#End Region

End Class
