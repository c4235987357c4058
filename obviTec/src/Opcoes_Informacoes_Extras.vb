''' <summary>
''' Carries one Boolean flag, X_Adicionar, which stays False unless the second constructor supplies
''' a value.
''' </summary>
Public Class Opcoes_Informacoes_Extras

    Public X_Adicionar As Boolean = False

    Public Sub New()

        ' Chamada de construtor vazio
    End Sub
    Public Sub New(ByVal _X_Adicionar As Boolean)

        X_Adicionar = _X_Adicionar
    End Sub
End Class
