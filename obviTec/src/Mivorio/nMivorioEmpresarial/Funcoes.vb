Namespace Global.nMivorioEmpresarial

    ''' <summary>
    ''' The checks the files call as nMivorioEmpresarial.Funcoes: they are obviTec's Funcoes rules.
    ''' </summary>
    Public NotInheritable Class Funcoes

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Checks a CPF's two check digits (obviTec.Funcoes.CPFVALIDO).
        ''' </summary>
        Public Shared Function CPF_Valido(ByVal CPF As String) As Boolean
            Return Global.obviTec.Funcoes.CPFVALIDO(CPF)
        End Function

        ''' <summary>
        ''' KeyPress filter of a value field that knows the field's text: as obviTec's NumerosD,
        ''' but a second decimal comma gives 0, the null character that the text box drops.
        ''' </summary>
        Public Shared Function NumerosD(ByVal KeyAscii As Integer, ByVal Texto As String) As Integer
            If KeyAscii = 44 AndAlso If(Texto, "").Contains(",") Then Return 0
            Return Global.obviTec.Funcoes.NumerosD(KeyAscii)
        End Function

    End Class

End Namespace
