Namespace Global.Mivorio.Empresarial.Entities.Entidades

    ''' <summary>An entity: client, producer, supplier or carrier (TBL_ENTIDADES).</summary>
    Partial Public Class Entidade
        Public Property Codigo As Integer
        Public Property Nome As String
        Public Property CpfCnpj As String
        Public Property AliquotaFunrural As Decimal
        Public Property AliquotaSenar As Decimal
        ''' <summary>The Funrural and Senar rates under the names the note items read.</summary>
        Public ReadOnly Property Funrural As Decimal
            Get
                Return AliquotaFunrural
            End Get
        End Property
        Public ReadOnly Property Senar As Decimal
            Get
                Return AliquotaSenar
            End Get
        End Property
    End Class

End Namespace
