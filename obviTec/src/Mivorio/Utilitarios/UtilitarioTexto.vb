Namespace Global.Mivorio.Empresarial.Utilitarios

    ''' <summary>Text checks shared by the registration screens.</summary>
    Partial Public Class UtilitarioTexto

        ''' <summary>
        ''' True when the text holds a valid CNPJ: 14 digits (dots, slash and hyphen are ignored),
        ''' not all the same, whose two check digits match the module-11 rule.
        ''' </summary>
        Public Shared Function CnpjValido(cnpj As String) As Boolean
            If cnpj Is Nothing Then Return False
            Dim digitos = cnpj.Replace(".", "").Replace("/", "").Replace("-", "").Trim()
            If digitos.Length <> 14 OrElse Not digitos.All(AddressOf Char.IsDigit) Then Return False
            If digitos.Distinct().Count() = 1 Then Return False

            Dim pesos1 = {5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}
            Dim pesos2 = {6, 5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}
            Return DigitoVerificador(digitos.Substring(0, 12), pesos1) = Val(digitos(12)) AndAlso
                   DigitoVerificador(digitos.Substring(0, 13), pesos2) = Val(digitos(13))
        End Function

        Private Shared Function DigitoVerificador(numero As String, pesos As Integer()) As Integer
            Dim soma = 0
            For i = 0 To numero.Length - 1
                soma += Val(numero(i)) * pesos(i)
            Next
            Dim resto = soma Mod 11
            Return If(resto < 2, 0, 11 - resto)
        End Function

    End Class

End Namespace
