' Groups mail settings as public text fields; even the SSL flag and port are strings.
Option Strict Off
Imports Mivorio.Empresarial

Public Class DadosEmail
    Public email As String
    Public senha As String
    Public rodape As String
    Public cabecalho As String
    Public smtp As String
    Public ssl As String
    Public porta As String
End Class
