' Builds a one-event envEvento envelope for a recipient manifestation of an NF-e. The constructor
' stores the manifestation, issuer CNPJ, environment and UF, creates the envelope and fills it
' once through GerarEvento; ObterEvento then returns that same instance on every call.
Imports nMivorio_NFe
Imports Mivorio.Empresarial.Entities.Cereais.Manifesto

Public Class MdeAdapter
    Private ReadOnly eventoEnvio As envEvento = Nothing
    Private ReadOnly manifestacao As NfeManifestoDestinatario = Nothing
    Private ReadOnly nrCnpjEmissor As String = Nothing
    Private ReadOnly nrAmbiente As Tipos.TAmbiente = 2
    Private ReadOnly siglaUF As String = ""

    Public Sub New(manifestacao As NfeManifestoDestinatario, nrCnpjEmissor As String, nrAmbiente As Integer, siglaUf As String)
        Me.manifestacao = manifestacao
        Me.nrCnpjEmissor = nrCnpjEmissor
        ' The Integer is converted implicitly to Tipos.TAmbiente.
        Me.nrAmbiente = nrAmbiente
        Me.siglaUF = siglaUf
        ' The envelope must exist before GerarEvento, which sets its version and event.
        eventoEnvio = New envEvento()
        GerarEvento()
    End Sub

    Private Sub GerarEvento()
        Dim evento As New evento()
        Dim infEvento As New infEvento()
        Dim detEvento As New detEvento()

        ' E.g. event code 123 and key 456 give "ID12345601".
        infEvento.Id = $"ID{manifestacao.CodigoEvento}{manifestacao.ChaveNfe}01"        'IdLote = "ID" + nr_seq_evento + Nfe_id_nfe + "01"
        infEvento.cOrgao = "91"                                                         'Orgão Da Empresa = 35 (São Paulo) ou 91 (Ambiente Nacional)
        infEvento.tpAmb = nrAmbiente                                                    'Ambiente
        infEvento.CNPJ = nrCnpjEmissor                                                  'cnpj Da Empresa
        infEvento.chNFe = manifestacao.ChaveNfe                                         'Chave Da Nota
        infEvento.dhEvento = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss-03:00")         'Data E Hora Do Envio
        infEvento.tpEvento = CType(manifestacao.CodigoEvento, Tipos.TtpEvento)          'Codigo Do Evento
        infEvento.nSeqEvento = "1"
        infEvento.verEvento = manifestacao.DescricaoVersaoMde                           'Versão Do Evento
        ' detEvento is attached before xJust and versao are set; it is a reference, so those later
        ' assignments still reach the event.
        infEvento.detEvento = detEvento                                                 'Detalhes Do Evento
        detEvento.xJust = manifestacao.DescricaoJustificativa                           'Justificativa Do Evento

        ' "AN_4.0.0" is replaced by "1.00" on envelope, event and detail alike; any other value is
        ' copied to all three verbatim.
        If manifestacao.DescricaoVersaoMde = "AN_4.0.0" Then
            evento.versao = "1.00"
            detEvento.versao = "1.00"
            eventoEnvio.versao = "1.00"
        Else
            evento.versao = manifestacao.DescricaoVersaoMde
            eventoEnvio.versao = manifestacao.DescricaoVersaoMde
            detEvento.versao = manifestacao.DescricaoVersaoMde
        End If


        evento.infEvento = infEvento
        eventoEnvio.evento = evento
        ' Lot and sequence number are both fixed at "1", so each adapter yields one event in one
        ' lot.
        eventoEnvio.idLote = "1"              'Numero Do Lote

    End Sub

    Public Function ObterEvento() As envEvento
        Return eventoEnvio
    End Function
End Class
