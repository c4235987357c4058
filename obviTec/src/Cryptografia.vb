Imports System.Security.Cryptography
Imports System.Text

Public Class Cryptografia
  Private myKey As String = "CHAVE_CRIPTOGRAFIA"
  Private myKeyHash As String = "CHAVE_HASH"
  Private des As New TripleDESCryptoServiceProvider 'Algorithmo TripleDES
  Private hashmd5 As New MD5CryptoServiceProvider 'objeto MD5


  Public Function clsCrypto(texto As String, Operacao As Boolean) As String
    Try
      If Operacao = True Then
        Return Cifra(texto)
      Else
        Return DeCifra(texto)
      End If
    Catch ex As Exception
      Return ""
    End Try

  End Function

  Public Function clsCryptHash(texto As String)
    Return CifraHash(texto)
  End Function


  Private Function DeCifra(texto As String) As String
    Dim decrypted() As Byte
    Dim encrypted() As Byte

    Try
      'Algoritmo MD5
      des.Key = hashmd5.ComputeHash((New ASCIIEncoding).GetBytes(myKey))
      des.Mode = CipherMode.ECB
      'Instancia a interface ICryptoTransform
      Dim desdencrypt As ICryptoTransform = des.CreateDecryptor()
      'Texto a ser Decifrado
      encrypted = Convert.FromBase64String(texto)
      'Obter a string Decifrada.
      decrypted = desdencrypt.TransformFinalBlock(encrypted, 0, encrypted.Length)

      Return (New ASCIIEncoding).GetString(decrypted)
    Catch ex As Exception
      Return ""
    End Try

  End Function

  Private Function Cifra(texto As String) As String
    Dim encrypted() As Byte
    Dim decrypted() As Byte
    Try
      'Algoritmo MD5
      des.Key = hashmd5.ComputeHash((New ASCIIEncoding).GetBytes(myKey))
      des.Mode = CipherMode.ECB

      'Instancia a interface ICryptoTransform
      Dim desEncrypt As ICryptoTransform = des.CreateEncryptor()

      'Texto a ser Cifrado
      Dim buff As New ASCIIEncoding : decrypted = buff.GetBytes(texto)
      'Obter a string Cifrada.
      encrypted = desEncrypt.TransformFinalBlock(decrypted, 0, decrypted.Length)

      Return Convert.ToBase64String(encrypted) 'A função base64 converte o fluxo de bytes em uma String

    Catch ex As Exception
      Return ""
    End Try
  End Function

  Private Function CifraHash(texto As String) As String
    Dim encrypted() As Byte
    Dim decrypted() As Byte

    Try
      'Algoritmo MD5
      des.Key = hashmd5.ComputeHash((New ASCIIEncoding).GetBytes(myKeyHash))
      des.Mode = CipherMode.ECB


      'Instancia a interface ICryptoTransform
      Dim desEncrypt As ICryptoTransform = des.CreateEncryptor()

      'Texto a ser Cifrado
      Dim buff As New ASCIIEncoding : decrypted = buff.GetBytes(texto)
      'Obter a string Cifrada.
      encrypted = desEncrypt.TransformFinalBlock(decrypted, 0, decrypted.Length)

      Dim Senha As String = Convert.ToBase64String(encrypted)
      Return GetString(hashmd5.ComputeHash((New ASCIIEncoding).GetBytes(Senha)))

    Catch ex As Exception
      Return ""
    End Try
  End Function
  Private Function GetString(ByVal bytes() As Byte)
    Dim sOutput As String = String.Empty

    Return String.Join(sOutput, bytes.Select(Function(b) b.ToString("X2")))

  End Function
End Class
