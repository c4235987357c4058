Imports System.Reflection

Namespace Global.Mivorio.Mapper

    ''' <summary>
    ''' Copies the public properties of one object onto the same-named writable properties of
    ''' another, converting between nullable and plain types and between numbers and text.
    ''' </summary>
    Public NotInheritable Class Mapeador

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Maps origem onto destino (a new TDestino when destino is Nothing) and returns it.
        ''' </summary>
        Public Shared Function Mapear(Of TDestino As New, TOrigem)(origem As TOrigem, destino As TDestino) As TDestino
            If destino Is Nothing Then destino = New TDestino
            If origem Is Nothing Then Return destino

            For Each propriedadeOrigem In origem.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If Not propriedadeOrigem.CanRead OrElse propriedadeOrigem.GetIndexParameters().Length > 0 Then Continue For
                Dim propriedadeDestino = destino.GetType().GetProperty(propriedadeOrigem.Name, BindingFlags.Public Or BindingFlags.Instance)
                If propriedadeDestino Is Nothing OrElse Not propriedadeDestino.CanWrite Then Continue For

                Dim valor = propriedadeOrigem.GetValue(origem, Nothing)
                propriedadeDestino.SetValue(destino, Converter(valor, propriedadeDestino.PropertyType), Nothing)
            Next

            Return destino
        End Function

        Private Shared Function Converter(valor As Object, tipo As Type) As Object
            Dim tipoBase = If(Nullable.GetUnderlyingType(tipo), tipo)
            If valor Is Nothing OrElse (TypeOf valor Is String AndAlso tipoBase IsNot GetType(String) AndAlso CStr(valor).Trim() = "") Then
                Return If(tipo.IsValueType AndAlso Nullable.GetUnderlyingType(tipo) Is Nothing, Activator.CreateInstance(tipo), Nothing)
            End If
            If tipoBase.IsInstanceOfType(valor) Then Return valor
            If tipoBase.IsEnum Then Return [Enum].ToObject(tipoBase, Convert.ChangeType(valor, [Enum].GetUnderlyingType(tipoBase)))
            Return Convert.ChangeType(valor, tipoBase)
        End Function

    End Class

End Namespace
