Namespace Global.Mivorio.Empresarial.Utilitarios

    Partial Public Class UtilitarioPdf

        ''' <summary>True when the bytes start with the PDF signature "%PDF-".</summary>
        Public Shared Function EhPdf(bytes As Byte()) As Boolean
            Dim assinatura As Byte() = System.Text.Encoding.ASCII.GetBytes("%PDF-")
            ' Nothing or fewer than five bytes gives False before any indexing, so bytes(i) below
            ' stays in range.
            If bytes Is Nothing OrElse bytes.Length < assinatura.Length Then Return False
            For i As Integer = 0 To assinatura.Length - 1
                ' Any mismatch in the first five bytes gives False; bytes after the signature are
                ' never examined.
                If bytes(i) <> assinatura(i) Then Return False
            Next
            Return True
        End Function

    End Class

End Namespace
