''' <summary>
''' Pairs the codigoEntidade and codigoUnidadeProdutiva integers with their description strings.
''' </summary>
Public Class DadosProdutor
    Public codigoEntidade As Integer
    Public descricaoEntidade As String
    Public codigoUnidadeProdutiva As Integer
    Public descricaoUnidadeProdutiva As String
End Class
