Namespace Global.Mivorio.Empresarial.Entities.Materiais

    ''' <summary>A material: product or service (TBL_MATERIAIS).</summary>
    Partial Public Class Material
        Public Property Codigo As Long
        Public Property Descricao As String
        Public Property CodigoUnidade As Integer
        Public Property ValorVenda As Decimal
    End Class

    ''' <summary>A unit of measure of materials (TBL_MATERIAIS_UNIDADES).</summary>
    Partial Public Class MaterialUnidade
        Public Property Codigo As Integer
        Public Property Abreviatura As String
        Public Property Descricao As String
    End Class

End Namespace
