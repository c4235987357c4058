Namespace Global.Mivorio.Empresarial.Bibliotecas.Criptografias

    ''' <summary>
    ''' Ciphers the password of the "Empresarial" connection string that IntegracaoLogin writes,
    ''' through the program's own Cryptografia (the cipher conexao.xml uses), so the repositories
    ''' read it back with Decifra.
    ''' </summary>
    Partial Public Class CriptografiaServico

        Public Function Cifra(texto As String) As String
            Return New Global.obviTec.Cryptografia().clsCrypto(texto, True)
        End Function

        Public Function Decifra(texto As String) As String
            Return New Global.obviTec.Cryptografia().clsCrypto(texto, False)
        End Function

    End Class

End Namespace
