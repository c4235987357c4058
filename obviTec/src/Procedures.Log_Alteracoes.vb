' Records field-level change history for forms in a separate log database, and runs ADO queries
' whose results are copied into ADO.NET DataSets. Grava_Vetor_Dados_Tela compares two parallel
' arrays of entries and inserts one TBL_LOG row per changed slot through CnBanco_Log, wrapping
' values with Parametro_Texto. Conectar_Log opens CnBanco_Log from Conexao.XML, so it must run
' before logging or before Set_Data_Pesquisa is asked for origin 1. Set_Data_Pesquisa retries a
' query while Get_DeadLock recognises a deadlock; the other failures go to Trata_Erros instead of
' being thrown.
Imports System.Data.OleDb
Imports ADODB
Imports System.Xml
Imports Mivorio.Empresarial.BD
Imports Mivorio.Empresarial

Partial Module Procedures

    ''' <summary>
    ''' Both arrays must hold at least 501 entries (indices 0 to 500). Each non-empty entry is a
    ''' value, then "Separa_Nome_Campo", then a control name, and the same index in both arrays must
    ''' describe the same control.
    ''' </summary>
    Public Sub Grava_Vetor_Dados_Tela(ByVal Formulario As Form, ByVal Tabela As String, ByVal Chave_PK_Tabela As String, _
                                      ByVal Vetor_Dados_Atual() As String, ByVal Vetor_Dados_Anterior() As String, ByVal _login As String)

        Dim wcd_Dados_Anterior() As String
        Dim wcd_Dados_Atual() As String
        Dim Ws_Codigo_Form As String

        Dim Cp_i As Integer

        Try

            ' Without a log database, only the master login continues. Because the test uses And,
            ' a user gets through if either the name or the password matches the master one.
            If Not X_Database_Log Then
                If NomeUsuario <> Ds_Usuario_Master And SenhaUsuario <> Ds_Senha_Master Then
                    MsgBox("Banco de Dados de Log não Localizado!" & vbNewLine & "[Contate o Administrador do Sistema].",
                    vbExclamation, My.Application.Info.Title)
                    Exit Sub
                End If
            End If

            Cursor.Current = Cursors.WaitCursor

            ' Finds the first key control (txt_Codigo, lbl_Cod or lbl_ID) with a value in either
            ' array. If its old and new values differ, the screen holds a different record and
            ' nothing is logged; if they match, the scan stops and logging goes on. Example: old
            ' "15" and new "16" exits, while "15" and "15" continues.
            For Cp_i = 0 To 500

                ' In Visual Basic, comparing a String with Nothing treats Nothing as "", so empty
                ' entries are skipped as well as null ones.
                If Vetor_Dados_Atual(Cp_i) <> Nothing And Vetor_Dados_Anterior(Cp_i) <> Nothing Then
                    wcd_Dados_Atual = Split(Vetor_Dados_Atual(Cp_i), "Separa_Nome_Campo")
                    wcd_Dados_Anterior = Split(Vetor_Dados_Anterior(Cp_i), "Separa_Nome_Campo")
                    If wcd_Dados_Atual(1) = "txt_Codigo" Or wcd_Dados_Atual(1) = "lbl_Cod" Or wcd_Dados_Atual(1) = "lbl_ID" Then
                        If wcd_Dados_Anterior(0) <> "" Or wcd_Dados_Atual(0) <> "" Then
                            If wcd_Dados_Anterior(0) <> wcd_Dados_Atual(0) Then
                                Cursor.Current = Cursors.Default
                                Exit Sub
                            Else
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next

            frm_Principal.st_Status.Text = "Aguarde... Buscando Código do Formulário - Log."
            Application.DoEvents()

            ' When the lookup returns non-numeric text, such as when no row matches, the form code
            ' falls back to 0, which is kept as "0" in the string variable.
            Ws_Codigo_Form = Busca_Campo_Tabela("CD_FORMULARIO", "TBL_FORMULARIOS", "DS_NOMEFORM = '" & Formulario.Name & "'")
            If Not IsNumeric(Ws_Codigo_Form) Then Ws_Codigo_Form = 0

            For Cp_i = 0 To 500

                ' Only slots whose whole text changed are logged, one INSERT each. Identical old
                ' and new text writes nothing.
                If Vetor_Dados_Anterior(Cp_i) <> Vetor_Dados_Atual(Cp_i) Then

                    wcd_Dados_Atual = Split(Vetor_Dados_Atual(Cp_i), "Separa_Nome_Campo")
                    wcd_Dados_Anterior = Split(Vetor_Dados_Anterior(Cp_i), "Separa_Nome_Campo")

                    frm_Principal.st_Status.Text = "Aguarde... Gravando Log de Alterações."
                    Application.DoEvents()

                    Dim Cmd_Log As New ADODB.Command
                    Cmd_Log.ActiveConnection = CnBanco_Log
                    Cmd_Log.CommandTimeout = CnBanco_Log.CommandTimeout
                    Cmd_Log.CommandType = CommandTypeEnum.adCmdText
                    ' Codigo_Usuario and the form code go directly into the SQL text, while the
                    ' other nine values use positional "?" markers. The Append calls below must
                    ' therefore stay in column-list order.
                    Cmd_Log.CommandText = "INSERT INTO DBO.TBL_LOG " & _
                        "(    CD_USUARIO" & _
                        ",            CD_CHAVE_TABELA" & _
                        ",        CD_FORMULARIO" & _
                        ",           DS_FORMULARIO" & _
                        ",            DS_NOMEFORM" & _
                        ",               DS_DATABASE_LOG" & _
                        ",              DT_LOG" & _
                        ",         DS_CAMPO" & _
                        ",                      DS_DADOS_ATUAIS" & _
                        ",               DS_DADOS_ANTERIORES" & _
                        ",              DS_TABELA" & _
                        ",        DS_LOGIN)" & _
                        "VALUES                  (" & Codigo_Usuario & "," & _
                        "?," & _
                        Ws_Codigo_Form & ", " & _
                        "?," & _
                        "?, " & _
                        "?, " & _
                        "GETDATE()" & ", " & _
                        "?," & _
                        "?," & _
                        "?," & _
                        "?, " & _
                        "?)"

                    Cmd_Log.Parameters.Append(Parametro_Texto(Cmd_Log, Chave_PK_Tabela))
                    Cmd_Log.Parameters.Append(Parametro_Texto(Cmd_Log, Formulario.Text))
                    Cmd_Log.Parameters.Append(Parametro_Texto(Cmd_Log, Formulario.Name))
                    ' DS_DATABASE_LOG stores the catalog of the main connection CnBanco, not of
                    ' the log connection.
                    Cmd_Log.Parameters.Append(Parametro_Texto(Cmd_Log, CnBanco.DefaultDatabase))
                    Cmd_Log.Parameters.Append(Parametro_Texto(Cmd_Log, wcd_Dados_Atual(1)))
                    Cmd_Log.Parameters.Append(Parametro_Texto(Cmd_Log, wcd_Dados_Atual(0)))
                    Cmd_Log.Parameters.Append(Parametro_Texto(Cmd_Log, wcd_Dados_Anterior(0)))
                    Cmd_Log.Parameters.Append(Parametro_Texto(Cmd_Log, Tabela))
                    Cmd_Log.Parameters.Append(Parametro_Texto(Cmd_Log, _login))

                    Cmd_Log.Execute()


                End If

            Next

            Cursor.Current = Cursors.Default

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Sub

    Private Function Parametro_Texto(ByVal Cmd As ADODB.Command, ByVal Valor As String) As ADODB.Parameter
        ' A null value becomes an empty string. The declared size is the value's length but never
        ' below 1, so "abc" gives size 3 and "" gives size 1.
        Dim Ds_Valor As String = If(Valor, String.Empty)
        Return Cmd.CreateParameter("", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Ds_Valor.Length), Ds_Valor)
    End Function

    ''' <summary>
    ''' Cod_Origem 0 reads from CnBanco and 1 from CnBanco_Log; any other value leaves the recordset
    ''' without a connection. The rows end up as table Ds_Tabela inside the caller's DataSet.
    ''' </summary>
    Public Sub Set_Data_Pesquisa(ByVal SqlPesq As String, ByRef Ds_Dados As DataSet, ByVal Ds_Tabela As String, Optional ByVal Cod_Origem As Long = 0)


        Try

            Dim Rst_Dados As New ADODB.Recordset
            Dim Rst_Pesq As ADODB.Recordset

            Rst_Pesq = Rst_Dados

            Select Case Cod_Origem
                Case 0
                    Rst_Pesq.ActiveConnection = CnBanco
                Case 1
                    Rst_Pesq.ActiveConnection = CnBanco_Log
            End Select

            Rst_Pesq.CursorLocation = CursorLocationEnum.adUseClient

' Each deadlock makes Get_DeadLock wait one second and return True, so the open is retried with no
' limit on attempts. Any other error is reported there, and execution carries on to the fill.
Conn:
            Try
                Rst_Pesq.Open(SqlPesq, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
            Catch ex As Exception
                If Get_DeadLock(System.Reflection.MethodBase.GetCurrentMethod().Name, "", ex.Message) Then
                    GoTo Conn
                End If
            End Try


            SqlPesq = String.Empty

            'Passando do RecordSet para o DataSet

            Dim Dt_Adp As New OleDb.OleDbDataAdapter

            ' OleDbDataAdapter.Fill accepts an ADODB Recordset as its source object and fills, or
            ' adds, the table named Ds_Tabela.
            Dt_Adp.Fill(Ds_Dados, Rst_Pesq, Ds_Tabela)

            If Rst_Pesq.State = ADODB.ObjectStateEnum.adStateOpen Then Rst_Pesq.Close()
            Rst_Dados = Nothing

            Rst_Pesq = Nothing

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Sub

    ''' <summary>
    ''' Looks for the lowercase text "deadlock" in the message, case-sensitively. On a match it
    ''' pauses the thread for 1000 ms and returns True so the caller can retry. Otherwise it passes
    ''' the message, event name and form to Trata_Erros and returns False.
    ''' </summary>
    Public Function Get_DeadLock(ByVal Ds_Natureza_Evento As String, ByVal Ds_Formulario As String, ByVal Erro As String) As Boolean

        Try

            ' Trim turns the Boolean test into "True" or "False", and If converts it back, so it
            ' behaves as the plain comparison.
            If Trim(Erro.ToString().IndexOf("deadlock") < 0) Then
                Call Trata_Erros(Erro & vbNewLine & "Natureza do Evento: " & Ds_Natureza_Evento, Ds_Formulario)
                Return False
            Else
                Threading.Thread.Sleep(1000)
                Return True
            End If


        Catch
            ' Any failure here, such as Erro being Nothing, yields False without reporting.
            Return False
        End Try

    End Function

    Private Sub Conectar_Log(ByVal Ds_Database As String)

        Dim Ds_Conexao As String

        Try

            ' A blank database name connects to "Master".
            If Trim(Ds_Database) = "" Then
                Ds_Database = "Master"
            End If

            Dim X_Cripto As New Cryptografia

            Dim Xml_Doc As New Xml.XmlDocument
            Xml_Doc.Load(My.Application.Info.DirectoryPath & "\Conexao.XML")

            ' Children of the conection_ block are taken by position: 0 is the server address, 1
            ' is read and discarded, 2 is the user, and 3 is the encrypted password, decrypted
            ' with clsCrypto. The loop repeats the same assignments once per child. If the block
            ' is missing, the previous Endereco_Conexao, User_DB and Senha_DB are reused.
            Dim XNode As Xml.XmlNode = Xml_Doc.SelectSingleNode("//conection_" & NomeConexao)

            If Not (XNode Is Nothing) Then
                For xi As Integer = 0 To XNode.ChildNodes.Count - 1
                    Endereco_Conexao = XNode.ChildNodes.Item(0).InnerText.ToString()
                    XNode.ChildNodes.Item(1).InnerText.ToString()

                    User_DB = XNode.ChildNodes.Item(2).InnerText.ToString()
                    Senha_DB = X_Cripto.clsCrypto(XNode.ChildNodes.Item(3).InnerText.ToString, False)
                Next

            End If

            frm_Principal.st_Status.Text = "Conectando Servidor [Database Log]."
            Application.DoEvents()

            Ds_Conexao = "Provider=SQLOLEDB.1;Password = " & Senha_DB & _
                   ";Persist Security Info = True; User ID = " & User_DB & " ;Initial Catalog = " & _
                   Ds_Database & "; Data Source = " & Endereco_Conexao

            ' Any open log connection is closed and replaced by a new object, so later commands
            ' must take CnBanco_Log again rather than keep the old reference.
            If CnBanco_Log.State = ADODB.ObjectStateEnum.adStateOpen Then
                CnBanco_Log.Close()
            End If

            CnBanco_Log = New ADODB.Connection
            ' Grava_Vetor_Dados_Tela copies this 120-second CommandTimeout into each log insert.
            CnBanco_Log.ConnectionTimeout = 120
            CnBanco_Log.CommandTimeout = 120
            CnBanco_Log.CursorLocation = CursorLocationEnum.adUseClient

            CnBanco_Log.ConnectionString = Ds_Conexao

            CnBanco_Log.Open()

            ' The connection string holding the decrypted password is cleared once the connection
            ' is open.
            Ds_Conexao = String.Empty

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Sub

End Module
