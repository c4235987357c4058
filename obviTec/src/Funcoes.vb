Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' The program's shared functions: key names, the KeyPress filters, date and time checks, the
''' small look-ups over CnBanco, and the document checks (CPF, Inscrição Estadual).
''' </summary>
Public Module Funcoes

    ''' <summary>
    ''' What Busca_DataHora_Servidor returns. Callers also pass the plain numbers: 1 the date, 4 and
    ''' 5 the date and time.
    ''' </summary>
    Public Enum DataHoraServidor
        Data = 1
        Hora = 2
        DataHora = 4
    End Enum

#Region "Teclas"

    ''' <summary>
    ''' The name of a key code as SendKeys writes it between braces ("F2", "ESC", "PGDN", "A").
    ''' ComFocus shows it in the status bar. A code with no name gives "".
    ''' </summary>
    Public Function Busca_Descricao_Tecla(ByVal Tecla As Integer) As String

        Dim Cd_Tecla As Keys = CType(Tecla, Keys) And Keys.KeyCode

        Select Case Cd_Tecla
            Case Keys.F1 To Keys.F24
                Return "F" & (Cd_Tecla - Keys.F1 + 1)
            Case Keys.A To Keys.Z
                Return ChrW(Cd_Tecla)
            Case Keys.D0 To Keys.D9
                Return ChrW(Cd_Tecla)
            Case Keys.NumPad0 To Keys.NumPad9
                Return CStr(Cd_Tecla - Keys.NumPad0)
            Case Keys.Escape : Return "ESC"
            Case Keys.Enter : Return "ENTER"
            Case Keys.Tab : Return "TAB"
            Case Keys.Back : Return "BACKSPACE"
            Case Keys.Delete : Return "DELETE"
            Case Keys.Insert : Return "INSERT"
            Case Keys.Home : Return "HOME"
            Case Keys.End : Return "END"
            Case Keys.PageUp : Return "PGUP"
            Case Keys.PageDown : Return "PGDN"
            Case Keys.Up : Return "UP"
            Case Keys.Down : Return "DOWN"
            Case Keys.Left : Return "LEFT"
            Case Keys.Right : Return "RIGHT"
            Case Keys.Add : Return "ADD"
            Case Keys.Subtract : Return "SUBTRACT"
            Case Keys.Multiply : Return "MULTIPLY"
            Case Keys.Divide : Return "DIVIDE"
            Case Keys.Pause : Return "BREAK"
            Case Keys.Help : Return "HELP"
            Case Keys.PrintScreen : Return "PRTSC"
            Case Keys.CapsLock : Return "CAPSLOCK"
            Case Keys.NumLock : Return "NUMLOCK"
            Case Keys.Scroll : Return "SCROLLLOCK"
            Case Else : Return ""
        End Select

    End Function

    ''' <summary>
    ''' KeyPress filter of the code fields: digits and control keys (Backspace, Enter, Ctrl+C/V/X)
    ''' pass, any other key gives 0, the null character that the text box drops.
    ''' </summary>
    Public Function Numeros(ByVal KeyAscii As Integer) As Integer
        If KeyAscii < 32 Or (KeyAscii >= 48 And KeyAscii <= 57) Then Return KeyAscii
        Return 0
    End Function

    ''' <summary>
    ''' KeyPress filter of the value fields: as Numeros, plus the decimal comma.
    ''' </summary>
    Public Function NumerosD(ByVal KeyAscii As Integer) As Integer
        If KeyAscii = 44 Then Return KeyAscii
        Return Numeros(KeyAscii)
    End Function

    ''' <summary>
    ''' KeyPress filter of the report filters that take a list of codes: as Numeros, plus ";", the
    ''' separator the reports split the list on ("1;3;7").
    ''' </summary>
    Public Function NumerosP(ByVal KeyAscii As Integer) As Integer
        If KeyAscii = 59 Then Return KeyAscii
        Return Numeros(KeyAscii)
    End Function

    ''' <summary>
    ''' KeyPress filter of the text fields: letters become capitals, and "|" (which SemFocus strips
    ''' from pasted text) gives the null character that the text box drops.
    ''' </summary>
    Public Function Letras(ByVal KeyChar As Char) As Char
        If KeyChar = "|"c Then Return ChrW(0)
        Return Char.ToUpper(KeyChar, CultureInfo.GetCultureInfo("pt-BR"))
    End Function

#End Region

#Region "Conversões e Formatos"

    ''' <summary>
    ''' The value as an Integer; Nothing, DBNull or text that is not a whole number gives Padrao.
    ''' </summary>
    Public Function ToInteger(ByVal Valor As Object, Optional ByVal Padrao As Integer = 0) As Integer
        Dim Resultado As Integer
        If Valor Is Nothing OrElse IsDBNull(Valor) Then Return Padrao
        If Integer.TryParse(Trim(CStr(Valor)), NumberStyles.Integer, CultureInfo.InvariantCulture, Resultado) Then Return Resultado
        Return Padrao
    End Function

    ''' <summary>
    ''' Checks a typed date and writes it back as dd/MM/yyyy, clearing the field's error mark. Takes
    ''' the digits alone ("14122026", "141226") or with separators ("14/12/2026", "1/2/26"). A text
    ''' that is no date shows "Data Inválida!" and returns False, leaving the text as typed.
    ''' </summary>
    Public Function Format_Data(ByVal Campo As Control, ByVal Texto As String) As Boolean

        Dim Data As Date
        Dim Formatos() As String = {"ddMMyyyy", "ddMMyy", "d/M/yyyy", "d/M/yy", "d-M-yyyy", "d.M.yyyy"}

        If DateTime.TryParseExact(Trim(Texto), Formatos, CultureInfo.GetCultureInfo("pt-BR"), DateTimeStyles.None, Data) Then
            Campo.Text = Data.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
            Return True
        End If

        MsgBox("Data Inválida!", MsgBoxStyle.Exclamation, My.Application.Info.Title)
        Return False

    End Function

    ''' <summary>
    ''' Checks a typed time of day and writes it back as HH:mm (HH:mm:ss when seconds were typed),
    ''' clearing the field's error mark. Takes "930", "0930", "9:30", "093015", "09:30:15". Anything
    ''' else shows "Hora Inválida!" and returns False.
    ''' </summary>
    Public Function Format_Hora(ByVal Campo As Control, ByVal Texto As String) As Boolean

        Dim Hora As Date
        Dim Formatos() As String = {"HHmm", "HHmmss", "H:mm", "H:mm:ss"}

        Texto = Trim(Texto)
        ' Digits alone are read from the right: "930" is 09:30.
        If Regex.IsMatch(Texto, "^\d{3,6}$") Then Texto = Texto.PadLeft(If(Texto.Length > 4, 6, 4), "0"c)

        If DateTime.TryParseExact(Texto, Formatos, CultureInfo.InvariantCulture, DateTimeStyles.NoCurrentDateDefault, Hora) Then
            Campo.Text = Hora.ToString(If(Len(Replace(Texto, ":", "")) > 4, "HH:mm:ss", "HH:mm"), CultureInfo.InvariantCulture)
            Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
            Return True
        End If

        MsgBox("Hora Inválida!", MsgBoxStyle.Exclamation, My.Application.Info.Title)
        Return False

    End Function

#End Region

#Region "Consultas"

    ''' <summary>
    ''' The first column of the first row of SQL on CnBanco (CnBanco_Log when bancoLog is True).
    ''' No row or a NULL gives valorPadrao.
    ''' </summary>
    Public Function retornarValorConsulta(Of T)(ByVal sql As String, ByVal valorPadrao As T, Optional ByVal bancoLog As Boolean = False) As T

        Dim Rst As ADODB.Recordset = If(bancoLog, CnBanco_Log, CnBanco).Execute(sql)

        Try
            If Rst.State = ADODB.ObjectStateEnum.adStateOpen AndAlso Not Rst.EOF Then
                If Not IsDBNull(Rst.Fields(0).Value) Then Return CType(Rst.Fields(0).Value, T)
            End If
            Return valorPadrao
        Finally
            If Rst.State = ADODB.ObjectStateEnum.adStateOpen Then Rst.Close()
        End Try

    End Function

    ''' <summary>
    ''' The value of Campo in the first row of Tabela that meets Filtro (a WHERE clause the caller
    ''' builds), as text. No row or a NULL gives "".
    ''' </summary>
    Public Function Busca_Campo_Tabela(ByVal Campo As String, ByVal Tabela As String, ByVal Filtro As String) As String

        Try
            Dim Sql As String = "SELECT " & Campo & " FROM " & Tabela
            If Trim(Filtro) <> "" Then Sql &= " WHERE " & Filtro
            Return CStr(retornarValorConsulta(Of Object)(Sql, "", False))

        Catch ex As Exception
            Procedures.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

        Return ""

    End Function

    ''' <summary>
    ''' How many rows of Tabela meet Filtro (a WHERE clause the caller builds).
    ''' </summary>
    Public Function Busca_Count(ByVal Tabela As String, ByVal Filtro As String) As Long

        Try
            Dim Sql As String = "SELECT COUNT(*) FROM " & Tabela
            If Trim(Filtro) <> "" Then Sql &= " WHERE " & Filtro
            Return CLng(retornarValorConsulta(Of Object)(Sql, 0, False))

        Catch ex As Exception
            Procedures.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

        Return 0

    End Function

    ''' <summary>
    ''' True when Tabela has at least one row that meets Filtro. The reports ask it of their
    ''' temporary table before they open.
    ''' </summary>
    Public Function Busca_RecordCount(ByVal Tabela As String, ByVal Filtro As String) As Boolean
        Return Busca_Count(Tabela, Filtro) > 0
    End Function

    ''' <summary>
    ''' The last identity value generated for Tabela (IDENT_CURRENT), read after a new row is
    ''' written to show its code.
    ''' </summary>
    Public Function Busca_Identity(ByVal Tabela As String) As Long

        Try
            Dim Rst As ADODB.Recordset = Executar_Consulta(CnBanco, "SELECT IDENT_CURRENT(?)", Tabela)
            Dim Valor As Object = If(Rst.EOF, Nothing, Rst.Fields(0).Value)
            Rst.Close()
            If IsNumeric(Valor) Then Return CLng(Valor)

        Catch ex As Exception
            Procedures.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

        Return 0

    End Function

    ''' <summary>
    ''' The database server's clock, so every workstation stamps the same time. Opcao Data (1) gives
    ''' the date at midnight, Hora (2) the time as HH:mm, anything else (4, 5) the date and time.
    ''' </summary>
    Public Function Busca_DataHora_Servidor(ByVal Opcao As DataHoraServidor) As Object

        Dim Agora As Date = CDate(retornarValorConsulta(Of Object)("SELECT GETDATE()", Now, False))

        Select Case Opcao
            Case DataHoraServidor.Data
                Return Agora.Date
            Case DataHoraServidor.Hora
                Return Agora.ToString("HH:mm", CultureInfo.InvariantCulture)
            Case Else
                Return Agora
        End Select

    End Function

    ''' <summary>
    ''' True when the record on screen can be located: its code is in Tabela's key Campo. Tipo 0
    ''' takes the key as a number (a code that is not a number, as on a new record, is never
    ''' found); any other Tipo compares it as text.
    ''' </summary>
    Public Function Verifica_Localizar(ByVal Codigo As String, ByVal Tabela As String, ByVal Campo As String, ByVal Tipo As Integer) As Boolean

        Try
            If Tipo = 0 And Not IsNumeric(Codigo) Then Return False

            Dim Rst As ADODB.Recordset = Executar_Consulta(CnBanco, "SELECT COUNT(*) FROM " & Tabela & " WHERE (" & Campo & " = ?)", If(Tipo = 0, CObj(CLng(Codigo)), CObj(Codigo)))
            Dim Total As Long = CLng(Rst.Fields(0).Value)
            Rst.Close()
            Return Total > 0

        Catch ex As Exception
            Procedures.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Opens TbPermissoes on the user's rights over the form (X_INCLUIR, X_ALTERAR, X_EXCLUIR in
    ''' SEL_PESQUISA_PERMISSOES_USUARIOS). With none of the three the title says " - SOMENTE
    ''' LEITURA".
    ''' </summary>
    Public Sub Get_Permissao_Usuario(ByRef TbPermissoes As ADODB.Recordset, ByVal Formulario As Form)

        Try
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            Application.DoEvents()

            If TbPermissoes IsNot Nothing AndAlso TbPermissoes.State = ADODB.ObjectStateEnum.adStateOpen Then TbPermissoes.Close()

            TbPermissoes = Executar_Consulta(CnBanco, "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = ?) AND (CD_CODUSUARIO = ?)",
                                             Formulario.Name, Codigo_Usuario)

            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                Formulario.Text = Formulario.Text & " - SOMENTE LEITURA"
            End If

        Catch ex As Exception
            Procedures.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Formulario.Name)
        End Try

    End Sub

    ''' <summary>
    ''' The condition, starting with " AND", that keeps an entity search to the entities of the
    ''' current branch when the system validates clients by branch (X_Validar_Clientes_Filial).
    ''' DS_FILIAL_ENTIDADE holds the entity's branches as "1;3;7"; an empty list means every
    ''' branch. Without the setting it is "".
    ''' </summary>
    Public Function Get_Filtro_Entidade_Filial(ByVal Formulario As Form) As String
        If Not X_Validar_Clientes_Filial Then Return ""
        Return " AND (COALESCE(DS_FILIAL_ENTIDADE, '') = '' OR CONCAT(';', DS_FILIAL_ENTIDADE, ';') LIKE '%;" & Codigo_Filial & ";%')"
    End Function

    ''' <summary>
    ''' Compares the local column Tabela.Coluna with the reference definition (Tipo_Dado as
    ''' frm_Erros writes it, e.g. "varchar(50)" or "decimal(18, 2)"; Nulo "NULL" or "NOT NULL";
    ''' Padrao the default, "" for none). True when they match. Nome_Constraint receives the name
    ''' of the column's default constraint (DF_Tabela_Coluna) when the reference has a default, "" when
    ''' it has none.
    ''' </summary>
    Public Function Get_DataType_Coluna_Tabela_Local(ByVal Tipo_Dado As String, ByVal Nulo As String, ByVal Padrao As String,
                                                     ByVal Tabela As String, ByVal Coluna As String, ByRef Nome_Constraint As String) As Boolean

        Nome_Constraint = If(Trim(Padrao) <> "", "DF_" & Tabela & "_" & Coluna, "")

        Dim Rst As ADODB.Recordset = Executar_Consulta(CnBanco, "SELECT DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, NUMERIC_PRECISION, NUMERIC_SCALE, IS_NULLABLE, COLUMN_DEFAULT " &
                                                       "FROM INFORMATION_SCHEMA.COLUMNS WHERE (UPPER(TABLE_NAME) = UPPER(?)) AND (UPPER(COLUMN_NAME) = UPPER(?))", Tabela, Coluna)
        Try
            If Rst.EOF Then Return False

            Dim Tipo_Local As String = CStr(Rst.Fields("DATA_TYPE").Value)
            Select Case LCase(Tipo_Local)
                Case "char", "varchar", "nchar", "nvarchar", "binary", "varbinary", "character varying", "character"
                    Tipo_Local &= "(" & IIf(Rst.Fields("CHARACTER_MAXIMUM_LENGTH").Value.ToString() = "-1", "max", Rst.Fields("CHARACTER_MAXIMUM_LENGTH").Value) & ")"
                Case "decimal", "numeric"
                    Tipo_Local &= "(" & Rst.Fields("NUMERIC_PRECISION").Value & ", " & Rst.Fields("NUMERIC_SCALE").Value & ")"
            End Select

            Dim Nulo_Local As String = If(UCase(CStr(Rst.Fields("IS_NULLABLE").Value)) = "YES", "NULL", "NOT NULL")
            Dim Padrao_Local As String = If(IsDBNull(Rst.Fields("COLUMN_DEFAULT").Value), "", CStr(Rst.Fields("COLUMN_DEFAULT").Value))

            Return String.Equals(Trim(Tipo_Local), Trim(Tipo_Dado), StringComparison.OrdinalIgnoreCase) AndAlso
                   String.Equals(Nulo_Local, Trim(Nulo), StringComparison.OrdinalIgnoreCase) AndAlso
                   String.Equals(Padrao_Local, Trim(Padrao), StringComparison.OrdinalIgnoreCase)
        Finally
            Rst.Close()
        End Try

    End Function

    ''' <summary>
    ''' Runs SQL with "?" markers on Cn, each marker taking the next value, and returns the rows.
    ''' </summary>
    Friend Function Executar_Consulta(ByVal Cn As ADODB.Connection, ByVal Sql As String, ByVal ParamArray Valores() As Object) As ADODB.Recordset

        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = Cn
        Cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        Cmd.CommandText = Sql

        For Each Valor As Object In Valores
            If TypeOf Valor Is String Then
                Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(Valor)), Valor))
            ElseIf TypeOf Valor Is Date Then
                Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adDBTimeStamp, ADODB.ParameterDirectionEnum.adParamInput, , Valor))
            Else
                Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adBigInt, ADODB.ParameterDirectionEnum.adParamInput, , Valor))
            End If
        Next

        Return Cmd.Execute()

    End Function

#End Region

#Region "Pesquisas"

    ''' <summary>
    ''' Prepares the search text before a search: spaces in excess are dropped. With X_Obrigatorio
    ''' an empty text asks for one and returns False, so no search runs.
    ''' </summary>
    Public Function Get_Texto_Pesquisa(ByVal Campo As Control, ByVal X_Obrigatorio As Boolean) As Boolean

        Campo.Text = Trim(Regex.Replace(Campo.Text, " +", " "))

        If X_Obrigatorio AndAlso Campo.Text = "" Then
            MsgBox("Informe o Texto para Pesquisa.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Campo.Focus()
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' For a "CONTENDO" search: the words of the typed text may stand apart, so in the filter the
    ''' text's spaces become "%" ("MILHO SACA" finds "MILHO EM SACA").
    ''' </summary>
    Public Function Monta_Filtro_Like(ByVal Filtro As String, ByVal Campo As Control) As String

        Dim Texto As String = Replace(Trim(Campo.Text), "'", "''")
        If Texto = "" OrElse Not Texto.Contains(" ") Then Return Filtro

        Return Filtro.Replace(Texto, Regex.Replace(Texto, " +", "%"))

    End Function

#End Region

#Region "Validações"

    ''' <summary>True while Verifica_ErrorProvider runs the Validating of the field being edited.</summary>
    Friend Validando_Campo_Ativo As Boolean

    ''' <summary>
    ''' True while any control of the form, at any depth, still has an error set in Provider. A save leaves no
    ''' field, so a marked field being edited is validated first, as leaving it would (Mono doesn't implement
    ''' ContainerControl.Validate). While it still holds what it was marked with, it keeps that mark, as the save's own
    ''' checks, run before, would set it again.
    ''' </summary>
    Public Function Verifica_ErrorProvider(ByVal Formulario As Control, ByVal Provider As ErrorProvider) As Boolean

        Dim Ativo As Control = Controle_Ativo(Formulario), Texto As String = Nothing
        Dim Mensagem As String = If(Ativo Is Nothing, "", Provider.GetError(Ativo))
        If Mensagem <> "" Then
            Validando_Campo_Ativo = True
            GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ativo, {New ComponentModel.CancelEventArgs})
            Validando_Campo_Ativo = False
            If Texto_Marcado.TryGetValue(Ativo, Texto) AndAlso Ativo.Text = Texto Then Provider.SetError(Ativo, Mensagem)
        End If

        Return Tem_Erro(Formulario, Provider)

    End Function

    Private Function Tem_Erro(ByVal Formulario As Control, ByVal Provider As ErrorProvider) As Boolean

        For Each Controle As Control In Formulario.Controls.Cast(Of Control)().ToList()
            ' Mono's ErrorProvider puts its own icon windows among the form's controls; asking them adds more.
            If Controle.GetType().DeclaringType Is GetType(ErrorProvider) Then Continue For
            If Provider.GetError(Controle) <> "" Then Return True
            If Controle.HasChildren AndAlso Tem_Erro(Controle, Provider) Then Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' Checks a CPF's two check digits. Dots and dashes are ignored; eleven equal digits are not a
    ''' CPF.
    ''' </summary>
    Public Function CPFVALIDO(ByVal CPF As String) As Boolean

        Dim Digitos As String = Regex.Replace(If(CPF, ""), "[^0-9]", "")

        If Digitos.Length <> 11 OrElse New String(Digitos(0), 11) = Digitos Then Return False

        For Posicao As Integer = 9 To 10
            Dim Soma As Integer = 0
            For i As Integer = 0 To Posicao - 1
                Soma += Val(Digitos(i)) * (Posicao + 1 - i)
            Next
            Dim Digito As Integer = (Soma * 10) Mod 11
            If Digito = 10 Then Digito = 0
            If Digito <> Val(Digitos(Posicao)) Then Return False
        Next

        Return True

    End Function

    ''' <summary>
    ''' Checks an Inscrição Estadual against the state's rule. Returns "" when it is valid (and for
    ''' "ISENTO"), otherwise the message the field shows.
    ''' </summary>
    Public Function CheckIE(ByVal IE As String, ByVal UF As String) As String

        Dim Inscricao As String = UCase(Trim(If(IE, "")))
        If Inscricao = "ISENTO" Then Return ""

        Dim Digitos As String = Regex.Replace(Inscricao, "[^0-9]", "")
        If Digitos = "" Or Regex.IsMatch(Inscricao, "[^0-9./\-P ]") Then Return "Inscrição Estadual Inválida."

        If InscricaoValida(Digitos, UCase(Trim(UF)), Inscricao.StartsWith("P")) Then Return ""

        Return "Inscrição Estadual Inválida para " & UCase(Trim(UF)) & "."

    End Function

    ''' <summary>
    ''' The Inscrição Estadual written with its state's mask, e.g. PR "12345678-90", RS
    ''' "123/4567890". "ISENTO", a state with no mask or a number of another length stays as given.
    ''' </summary>
    Public Function Mascara_IE(ByVal UF As String, ByVal IE As String) As String

        Dim Inscricao As String = Trim(If(IE, ""))
        If UCase(Inscricao) = "ISENTO" Then Return UCase(Inscricao)

        Dim Digitos As String = Regex.Replace(Inscricao, "[^0-9]", "")
        Dim Mascara As String = ""

        Select Case UCase(Trim(UF))
            Case "AC" : Mascara = "99.999.999/999-99"
            Case "AL", "AM", "ES", "MA", "PB", "PI", "RN", "SE", "MS" : Mascara = "99999999-9"
            Case "AP", "RR", "CE", "PA" : Mascara = "99999999-9"
            Case "BA" : Mascara = If(Digitos.Length = 9, "9999999-99", "999999-99")
            Case "DF" : Mascara = "99999999999-99"
            Case "GO" : Mascara = "99.999.999-9"
            Case "MG" : Mascara = "999.999.999/9999"
            Case "MT" : Mascara = "9999999999-9"
            Case "PE" : Mascara = If(Digitos.Length = 9, "9999999-99", "99.9.999.9999999-9")
            Case "PR" : Mascara = "99999999-99"
            Case "RJ" : Mascara = "99.999.99-9"
            Case "RO" : Mascara = "9999999999999-9"
            Case "RS" : Mascara = "999/9999999"
            Case "SC" : Mascara = "999.999.999"
            Case "SP" : Mascara = If(UCase(Inscricao).StartsWith("P"), "P-99999999.9/999", "999.999.999.999")
            Case "TO" : Mascara = If(Digitos.Length = 11, "99.99.999999-9", "99.999.999-9")
        End Select

        If Mascara = "" OrElse Digitos.Length <> Mascara.Count(Function(c) c = "9"c) Then Return Inscricao

        Dim Resultado As New System.Text.StringBuilder
        Dim Proximo As Integer = 0
        For Each Caractere As Char In Mascara
            If Caractere = "9"c Then
                Resultado.Append(Digitos(Proximo))
                Proximo += 1
            Else
                Resultado.Append(Caractere)
            End If
        Next

        Return Resultado.ToString()

    End Function

    ''' <summary>
    ''' Weighted sum of the digits from the left, each times the weight at the same place.
    ''' </summary>
    Private Function Soma_Pesos(ByVal Digitos As String, ByVal Pesos() As Integer) As Integer
        Dim Soma As Integer = 0
        For i As Integer = 0 To Pesos.Length - 1
            Soma += Val(Digitos(i)) * Pesos(i)
        Next
        Return Soma
    End Function

    ''' <summary>
    ''' Check digit "11 - remainder", where 10 and 11 become 0.
    ''' </summary>
    Private Function Digito_Modulo11(ByVal Soma As Integer) As Integer
        Dim Digito As Integer = 11 - (Soma Mod 11)
        Return If(Digito >= 10, 0, Digito)
    End Function

    ''' <summary>
    ''' The states' check-digit rules for the Inscrição Estadual (digits only). A state with no rule
    ''' here is checked only for having digits.
    ''' </summary>
    Private Function InscricaoValida(ByVal D As String, ByVal UF As String, ByVal Produtor_Rural_SP As Boolean) As Boolean

        Dim Pesos8() As Integer = {9, 8, 7, 6, 5, 4, 3, 2}

        Select Case UF

            Case "AC"
                If D.Length <> 13 Or Not D.StartsWith("01") Then Return False
                Dim D1 As Integer = Digito_Modulo11(Soma_Pesos(D, {4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}))
                Dim D2 As Integer = Digito_Modulo11(Soma_Pesos(D, {5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}))
                Return D1 = Val(D(11)) And D2 = Val(D(12))

            Case "AL"
                If D.Length <> 9 Or Not D.StartsWith("24") Then Return False
                Dim Resto As Integer = (Soma_Pesos(D, Pesos8) * 10) Mod 11
                Return If(Resto = 10, 0, Resto) = Val(D(8))

            Case "AP"
                If D.Length <> 9 Or Not D.StartsWith("03") Then Return False
                Dim Numero As Long = CLng(D.Substring(0, 8))
                Dim P As Integer = 0, Dd As Integer = 0
                If Numero >= 3000001 And Numero <= 3017000 Then
                    P = 5 : Dd = 0
                ElseIf Numero >= 3017001 And Numero <= 3019022 Then
                    P = 9 : Dd = 1
                End If
                Dim Digito As Integer = 11 - ((P + Soma_Pesos(D, Pesos8)) Mod 11)
                If Digito = 10 Then Digito = 0
                If Digito = 11 Then Digito = Dd
                Return Digito = Val(D(8))

            Case "AM", "CE", "ES", "MA", "MS", "PA", "PB", "PI", "SE", "RR" 
                If D.Length <> 9 Then Return False
                If UF = "MS" And Not D.StartsWith("28") Then Return False
                If UF = "PA" And Not D.StartsWith("15") Then Return False
                If UF = "MA" And Not D.StartsWith("12") Then Return False
                If UF = "RR" Then Return (Soma_Pesos(D, {1, 2, 3, 4, 5, 6, 7, 8}) Mod 9) = Val(D(8)) And D.StartsWith("24")
                Return Digito_Modulo11(Soma_Pesos(D, Pesos8)) = Val(D(8))

            Case "BA"
                If D.Length <> 8 And D.Length <> 9 Then Return False
                Dim N As Integer = D.Length
                Dim Base As String = D.Substring(0, N - 2)
                Dim Modulo As Integer = If("679".Contains(D(If(N = 9, 1, 0))), 11, 10)
                Dim Pesos2(N - 3) As Integer
                For i As Integer = 0 To N - 3 : Pesos2(i) = N - 1 - i : Next
                Dim Dv2 As Integer = Modulo - (Soma_Pesos(Base, Pesos2) Mod Modulo)
                If Dv2 >= 10 Then Dv2 = 0
                Dim Pesos1(N - 2) As Integer
                For i As Integer = 0 To N - 2 : Pesos1(i) = N - i : Next
                Dim Dv1 As Integer = Modulo - (Soma_Pesos(Base & Dv2, Pesos1) Mod Modulo)
                If Dv1 >= 10 Then Dv1 = 0
                Return Dv1 = Val(D(N - 2)) And Dv2 = Val(D(N - 1))

            Case "DF"
                If D.Length <> 13 Or Not D.StartsWith("07") Then Return False
                Dim D1 As Integer = Digito_Modulo11(Soma_Pesos(D, {4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}))
                Dim D2 As Integer = Digito_Modulo11(Soma_Pesos(D, {5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}))
                Return D1 = Val(D(11)) And D2 = Val(D(12))

            Case "GO"
                If D.Length <> 9 Or Not {"10", "11", "15", "20"}.Contains(D.Substring(0, 2)) Then Return False
                If D.Substring(0, 8) = "11094402" Then Return D(8) = "0"c Or D(8) = "1"c
                Dim Resto As Integer = Soma_Pesos(D, Pesos8) Mod 11
                Dim Numero As Long = CLng(D.Substring(0, 8))
                Dim Digito As Integer
                If Resto = 0 Then
                    Digito = 0
                ElseIf Resto = 1 Then
                    Digito = If(Numero >= 10103105 And Numero <= 10119997, 1, 0)
                Else
                    Digito = 11 - Resto
                End If
                Return Digito = Val(D(8))

            Case "MG"
                If D.Length <> 13 Then Return False
                Dim Base As String = D.Substring(0, 3) & "0" & D.Substring(3, 8)
                Dim Algarismos As String = ""
                For i As Integer = 0 To 11
                    Algarismos &= CStr(Val(Base(i)) * If(i Mod 2 = 0, 1, 2))
                Next
                Dim Soma As Integer = 0
                For Each c As Char In Algarismos : Soma += Val(c) : Next
                Dim D1 As Integer = ((Soma \ 10) + 1) * 10 - Soma
                If D1 = 10 Then D1 = 0
                Dim D2 As Integer = Digito_Modulo11(Soma_Pesos(D.Substring(0, 11) & D1, {3, 2, 11, 10, 9, 8, 7, 6, 5, 4, 3, 2}))
                Return D1 = Val(D(11)) And D2 = Val(D(12))

            Case "MT"
                If D.Length > 11 Then Return False
                D = D.PadLeft(11, "0"c)
                Return Digito_Modulo11(Soma_Pesos(D, {3, 2, 9, 8, 7, 6, 5, 4, 3, 2})) = Val(D(10))

            Case "PE"
                If D.Length = 9 Then
                    Dim D1 As Integer = Digito_Modulo11(Soma_Pesos(D, {8, 7, 6, 5, 4, 3, 2}))
                    Dim D2 As Integer = Digito_Modulo11(Soma_Pesos(D, {9, 8, 7, 6, 5, 4, 3, 2}))
                    Return D1 = Val(D(7)) And D2 = Val(D(8))
                ElseIf D.Length = 14 Then
                    Dim Digito As Integer = 11 - (Soma_Pesos(D, {5, 4, 3, 2, 1, 9, 8, 7, 6, 5, 4, 3, 2}) Mod 11)
                    If Digito > 9 Then Digito -= 10
                    Return Digito = Val(D(13))
                End If
                Return False

            Case "PR"
                If D.Length <> 10 Then Return False
                Dim D1 As Integer = Digito_Modulo11(Soma_Pesos(D, {3, 2, 7, 6, 5, 4, 3, 2}))
                Dim D2 As Integer = Digito_Modulo11(Soma_Pesos(D, {4, 3, 2, 7, 6, 5, 4, 3, 2}))
                Return D1 = Val(D(8)) And D2 = Val(D(9))

            Case "RJ"
                If D.Length <> 8 Then Return False
                Return Digito_Modulo11(Soma_Pesos(D, {2, 7, 6, 5, 4, 3, 2})) = Val(D(7))

            Case "RN"
                If (D.Length <> 9 And D.Length <> 10) Or Not D.StartsWith("20") Then Return False
                Dim Pesos(D.Length - 2) As Integer
                For i As Integer = 0 To D.Length - 2 : Pesos(i) = D.Length - i : Next
                Dim Digito As Integer = (Soma_Pesos(D, Pesos) * 10) Mod 11
                If Digito = 10 Then Digito = 0
                Return Digito = Val(D(D.Length - 1))

            Case "RO"
                If D.Length = 14 Then
                    Dim Digito As Integer = 11 - (Soma_Pesos(D, {6, 5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}) Mod 11)
                    If Digito >= 10 Then Digito -= 10
                    Return Digito = Val(D(13))
                End If
                Return False

            Case "RS"
                If D.Length <> 10 Then Return False
                Return Digito_Modulo11(Soma_Pesos(D, {2, 9, 8, 7, 6, 5, 4, 3, 2})) = Val(D(9))

            Case "SC"
                If D.Length <> 9 Then Return False
                Return Digito_Modulo11(Soma_Pesos(D, Pesos8)) = Val(D(8))

            Case "SP"
                If Produtor_Rural_SP Then
                    If D.Length <> 12 Then Return False
                    Return (Soma_Pesos(D, {1, 3, 4, 5, 6, 7, 8, 10}) Mod 11) Mod 10 = Val(D(8))
                End If
                If D.Length <> 12 Then Return False
                Dim D1 As Integer = (Soma_Pesos(D, {1, 3, 4, 5, 6, 7, 8, 10}) Mod 11) Mod 10
                Dim D2 As Integer = (Soma_Pesos(D, {3, 2, 10, 9, 8, 7, 6, 5, 4, 3, 2}) Mod 11) Mod 10
                Return D1 = Val(D(8)) And D2 = Val(D(11))

            Case "TO"
                If D.Length = 11 Then
                    If Not {"01", "02", "03", "99"}.Contains(D.Substring(2, 2)) Then Return False
                    D = D.Substring(0, 2) & D.Substring(4)
                End If
                If D.Length <> 9 Then Return False
                Return Digito_Modulo11(Soma_Pesos(D, Pesos8)) = Val(D(8))

        End Select

        Return True

    End Function

#End Region

End Module
