' Reads the current user's permission row for this form and assigns the toolbar pictures. The
' permission check marks the caption as read-only when insert, delete and edit are all denied. It
' uses the shared connection CnBanco, the recordset TbPermissoes and the main form's status bar.
' The pictures come from frm_Principal's image list.
Imports ADODB
Imports System
Imports System.Data.Odbc
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Object

Imports System.Linq
Imports System.ComponentModel

Partial Public Class frm_Cereais_Tabela_Descontos
    Inherits System.Windows.Forms.Form

    Private Function Get_Permissao_User() As Byte
        Try

            'Verifica se o Usuário Corrente tem Permissão de Acesso ao Sistema
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            ' Lets the status bar text repaint before the query blocks the UI thread.
            Application.DoEvents()

            Dim wStr_Sql As String

            With TbPermissoes
                .ActiveConnection = CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient
                ' Filters the permissions view by this form's Name and the logged-in user's code.
                wStr_Sql = "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = '" & Name & "') AND (CD_CODUSUARIO = " & Codigo_Usuario & ")"
                .Open(wStr_Sql, , _
                    CursorTypeEnum.adOpenDynamic, _
                    LockTypeEnum.adLockReadOnly)

                wStr_Sql = String.Empty
                ' Only the first returned record is examined, and all three flags must be False
                ' for the read-only suffix.
                If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                    Me.Text = Me.Text & " - SOMENTE LEITURA"
                End If
            End With
        Catch Exc As Exception
            ' Reflection supplies this method's name as the error context.
            Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function

    ''' <summary>
    ''' Each button takes a fixed index of frm_Principal.img_Menus, so reordering that list changes
    ''' the icons here.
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
            ' Indexes are not contiguous, so the list needs at least 57 images.
            btn_Historico_Alteracoes.Image = frm_Principal.img_Menus.Images(56)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)

            btn_Copiar.Image = frm_Principal.img_Menus.Images(31)

        Catch Exc As Exception
            ' A failed lookup stops the assignments at that button and shows the error text.
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub

End Class
