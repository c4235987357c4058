Imports System.Security.Cryptography.X509Certificates

Namespace Global.Mivorio.Empresarial.Utilitarios.Seguranca

    ''' <summary>The user's personal certificate store (CurrentUser\My), looked up by thumbprint.</summary>
    Partial Public Class UtilitarioCertificadoDigital

        ''' <summary>
        ''' Opens CurrentUser\My read-only. The search passes validOnly False, so expired or
        ''' untrusted certificates with the thumbprint still count.
        ''' </summary>
        Public Shared Function CertificadoExisteNoStore(thumbprint As String) As Boolean
            Using store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
                store.Open(OpenFlags.ReadOnly)
                Return store.Certificates.Find(X509FindType.FindByThumbprint, thumbprint, False).Count > 0
            End Using
        End Function

        Public Shared Sub InstalarCertificadoSeNecessario(certificado As X509Certificate2)
            ' The add is skipped when a certificate with the same thumbprint is already present,
            ' so repeated calls install it once.
            If CertificadoExisteNoStore(certificado.Thumbprint) Then Return
            Using store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
                ' Add needs the store opened ReadWrite.
                store.Open(OpenFlags.ReadWrite)
                store.Add(certificado)
            End Using
        End Sub

        Public Shared Sub RemoverCertificado(thumbprint As String)
            Using store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
                store.Open(OpenFlags.ReadWrite)
                ' Find returns a separate collection, so removing from the store does not disturb
                ' this loop. Every certificate with the thumbprint is removed, and an unknown
                ' thumbprint removes nothing.
                For Each certificado In store.Certificates.Find(X509FindType.FindByThumbprint, thumbprint, False)
                    store.Remove(certificado)
                Next
            End Using
        End Sub

    End Class

End Namespace
