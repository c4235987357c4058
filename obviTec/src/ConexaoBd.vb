''' <summary>
''' The program's database connections and the values they were opened with. IntegracaoLogin opens
''' CnBanco (the main database) and CnBanco_Log (the change-history database) at login.
''' </summary>
Public Module ConexaoBd

    Public CnBanco As ADODB.Connection = New ADODB.ConnectionClass
    Public CnBanco_Log As ADODB.Connection = New ADODB.ConnectionClass

    Public Endereco_Conexao As String = ""
    Public User_DB As String = ""
    Public Senha_DB As String = ""

    ''' <summary>
    ''' The server's session id of CnBanco. The login row in TBL_USUARIOS_LOGIN is matched on it at
    ''' logout; 0 means unknown and no logout is written.
    ''' </summary>
    Public Cd_SPID_BD As Long

End Module
