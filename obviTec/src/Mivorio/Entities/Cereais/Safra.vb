Namespace Global.Mivorio.Empresarial.Entities.Cereais

    ''' <summary>A harvest (TBL_CEREAIS_SAFRAS).</summary>
    Partial Public Class Safra
        ''' <summary>
        ''' Codigo reads 0 and Descricao Nothing until they are assigned.
        ''' </summary>
        Public Property Codigo As Integer
        Public Property Descricao As String
    End Class

End Namespace
