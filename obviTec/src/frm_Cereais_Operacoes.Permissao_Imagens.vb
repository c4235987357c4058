' Checks the current user's access rights for this form and loads the toolbar button images from
' the main form's shared image list. The permission query fills the ADODB recordset TbPermissoes
' through the shared connection, and the caption gets a read-only suffix when insert, delete and
' edit are all denied. Errors from the permission check go to Trata_Erros, and errors from loading
' images go to a message box.
Imports ADODB
Imports System.Reflection

Partial Public Class frm_Cereais_Operacoes
    Inherits Form

    'Recordset

    '//
    '//Declaração de Rotina com Comando SQL para verificar as Permissões de acesso do Usuário
    '//
    Private Function Get_Permissao_User() As Byte
        Dim SQL As String
        Try
            ' The status text and DoEvents let the main form repaint before the query runs.
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            Application.DoEvents()

            With TbPermissoes
                .ActiveConnection = ConexaoBD.CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient
                ' Single quotes in the form name are doubled so it stays one SQL literal; rows are
                ' filtered by form name and current user code.
                SQL = "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = '" & Replace(Me.Name, "'", "''") & "') AND (CD_CODUSUARIO = " & Variaveis.Codigo_Usuario & ")"
                .Open(SQL, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                SQL = String.Empty
                '
                'Validação de Leitura
                '
                If TbPermissoes.Fields("X_INCLUIR").Value = False And
                    TbPermissoes.Fields("X_EXCLUIR").Value = False And
                    TbPermissoes.Fields("X_ALTERAR").Value = False Then
                    ' The suffix is added only when all three flags are false; any single true
                    ' flag leaves the caption unchanged.
                    Me.Text = Me.Text & " - SOMENTE LEITURA"
                End If
                '
            End With
        Catch Err As Exception
            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function


    '//
    '//Declaração de Rotina para carregar Imagens do Menu Botão da Barra de Botão
    '//
    Private Sub Carrega_Imagens()
        Try
            With frm_Principal
                bar_Menu.ImageList = .img_Menus
                ' Images are picked by fixed index, and the history button uses index 56, so
                ' img_Menus needs at least 57 images or the indexer throws into the Catch.
                Me.btn_Novo.Image = .img_Menus.Images(0)
                Me.btn_Editar.Image = .img_Menus.Images(1)
                Me.btn_Excluir.Image = .img_Menus.Images(2)
                Me.btn_Pesquisar.Image = .img_Menus.Images(3)
                Me.btn_Imprimir.Image = .img_Menus.Images(4)
                Me.btn_Salvar.Image = .img_Menus.Images(5)
                Me.btn_Cancelar.Image = .img_Menus.Images(6)
                Me.btn_Ajuda.Image = .img_Menus.Images(7)
                Me.btn_Informacao.Image = .img_Menus.Images(8)
                Me.btn_Historico_Alteracoes.Image = .img_Menus.Images(56)
                Me.btn_Sair.Image = .img_Menus.Images(9)
            End With
        Catch
            MsgBox(Err.Description)
        End Try
    End Sub

End Class
