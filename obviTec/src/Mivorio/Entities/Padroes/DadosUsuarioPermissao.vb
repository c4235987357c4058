Namespace Global.Mivorio.Empresarial.Entities.Padroes

    ''' <summary>What a user may do on a form (TBL_USUARIOS_PERMISSOES).</summary>
    Partial Public Class DadosUsuarioPermissao
        Public Property Incluir As Boolean
        Public Property Excluir As Boolean
        Public Property Alterar As Boolean
    End Class

End Namespace
