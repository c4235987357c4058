Namespace Global.Mivorio.Empresarial.Entities.Cereais.Manifesto

    ''' <summary>A recipient's manifest of an NF-e received (the event MdeAdapter builds).</summary>
    Partial Public Class NfeManifestoDestinatario
        Public Property ChaveNfe As String
        Public Property CodigoEvento As Integer
        Public Property DescricaoVersaoMde As String
        Public Property DescricaoJustificativa As String
    End Class

End Namespace
