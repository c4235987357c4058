' The one place where obviTec's SQL Server dialect meets PostgreSQL (stand-in for SQL Server through SQLOLEDB):
' the ADO connection string becomes an Npgsql one, the T-SQL forms that no schema object can take are rewritten,
' and result sets are read into DataTables. The OleDb stand-in and the repositories call these too.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Npgsql
Imports NpgsqlTypes

Public NotInheritable Class PostgreSql

    Private Sub New()
    End Sub

    ''' <summary>ADO / SqlClient connection string (Provider=SQLOLEDB.1;Password;User ID;Initial Catalog;Data Source
    ''' or Server;Database;User Id;Password) to an Npgsql one on the same server, database and user, search path dbo.</summary>
    Public Shared Function StringConexao(ByVal ado As String, Optional ByVal timeoutSegundos As Integer = 0) As String
        Dim b As New NpgsqlConnectionStringBuilder()
        For Each parte As String In If(ado, "").Split(";"c)
            Dim i As Integer = parte.IndexOf("="c)
            If i <= 0 Then Continue For
            Dim chave As String = parte.Substring(0, i).Trim().ToLowerInvariant().Replace(" ", "")
            Dim valor As String = parte.Substring(i + 1).Trim()
            Select Case chave
                Case "datasource", "server", "address", "addr", "networkaddress", "host"
                    Dim servidor As String = valor
                    If servidor.ToLowerInvariant().StartsWith("tcp:") Then servidor = servidor.Substring(4)
                    If servidor.Contains("\") Then servidor = servidor.Substring(0, servidor.IndexOf("\"c))
                    If servidor.Contains(",") Then
                        b.Port = CInt(servidor.Substring(servidor.IndexOf(","c) + 1).Trim())
                        servidor = servidor.Substring(0, servidor.IndexOf(","c))
                    End If
                    If servidor = "." OrElse servidor.ToLowerInvariant() = "(local)" Then servidor = "localhost"
                    b.Host = servidor.Trim()
                Case "initialcatalog", "database"
                    b.Database = valor
                Case "userid", "uid", "user", "username"
                    b.Username = valor
                Case "password", "pwd"
                    b.Password = valor
            End Select
        Next
        b.SearchPath = "dbo,public"
        If timeoutSegundos > 0 Then b.Timeout = Math.Min(timeoutSegundos, 1024)
        Return b.ConnectionString
    End Function

    ''' <summary>Opens an Npgsql connection from an ADO / SqlClient connection string.</summary>
    Public Shared Function Conectar(ByVal ado As String, Optional ByVal timeoutSegundos As Integer = 0) As NpgsqlConnection
        Dim cn As New NpgsqlConnection(StringConexao(ado, timeoutSegundos))
        cn.Open()
        Return cn
    End Function

    Private Const MarcaIni As Char = ChrW(1)
    Private Const MarcaFim As Char = ChrW(2)

    ''' <summary>T-SQL to PostgreSQL for the forms no schema object can take: [bracketed] names, CONVERT(type, x[, style]),
    ''' LIKE (case-insensitive on SQL Server's collation), DELETE without FROM. String literals are left untouched.</summary>
    Public Shared Function Sql(ByVal tsql As String) As String
        If String.IsNullOrEmpty(tsql) Then Return tsql
        Dim literais As New List(Of String)
        Dim texto As String = Proteger(tsql, literais)

        texto = Regex.Replace(texto, "\[([^\]\[]+)\]", Function(m) If(Regex.IsMatch(m.Groups(1).Value, "^\w+$"), m.Groups(1).Value, """" & m.Groups(1).Value & """"))
        texto = Converter(texto)
        texto = Regex.Replace(texto, "\bLIKE\b", "ILIKE", RegexOptions.IgnoreCase)
        texto = Regex.Replace(texto, "^(\s*)DELETE\s+(?!FROM\b)", "$1DELETE FROM ", RegexOptions.IgnoreCase)

        Return Restaurar(texto, literais)
    End Function

    ''' <summary>Positional ? markers (OleDb / ADO Command) outside string literals become @p1, @p2 ...</summary>
    Public Shared Function Marcadores(ByVal sqlTexto As String) As String
        If String.IsNullOrEmpty(sqlTexto) Then Return sqlTexto
        Dim literais As New List(Of String)
        Dim texto As String = Proteger(sqlTexto, literais)
        Dim n As Integer = 0
        texto = Regex.Replace(texto, "\?", Function(m)
                                                n += 1
                                                Return "@p" & n
                                            End Function)
        Return Restaurar(texto, literais)
    End Function

    Private Shared Function Proteger(ByVal texto As String, ByVal literais As List(Of String)) As String
        Dim sb As New StringBuilder()
        Dim i As Integer = 0
        While i < texto.Length
            If texto(i) = "'"c Then
                Dim j As Integer = i + 1
                While j < texto.Length
                    If texto(j) = "'"c Then
                        If j + 1 < texto.Length AndAlso texto(j + 1) = "'"c Then
                            j += 2
                            Continue While
                        End If
                        Exit While
                    End If
                    j += 1
                End While
                literais.Add(texto.Substring(i, Math.Min(j, texto.Length - 1) - i + 1))
                sb.Append(MarcaIni).Append(literais.Count - 1).Append(MarcaFim)
                i = j + 1
            Else
                sb.Append(texto(i))
                i += 1
            End If
        End While
        Return sb.ToString()
    End Function

    Private Shared Function Restaurar(ByVal texto As String, ByVal literais As List(Of String)) As String
        Return Regex.Replace(texto, MarcaIni & "(\d+)" & MarcaFim, Function(m) literais(CInt(m.Groups(1).Value)))
    End Function

    ' CONVERT(type, expr [, style]) -> CAST / to_char / to_timestamp, innermost first.
    Private Shared Function Converter(ByVal texto As String) As String
        Dim m As Match = Regex.Match(texto, "\bCONVERT\s*\(", RegexOptions.IgnoreCase)
        While m.Success
            Dim ini As Integer = m.Index + m.Length
            Dim nivel As Integer = 1, j As Integer = ini
            Dim args As New List(Of String)
            Dim inicioArg As Integer = ini
            While j < texto.Length AndAlso nivel > 0
                Select Case texto(j)
                    Case "("c : nivel += 1
                    Case ")"c
                        nivel -= 1
                        If nivel = 0 Then args.Add(texto.Substring(inicioArg, j - inicioArg))
                    Case ","c
                        If nivel = 1 Then
                            args.Add(texto.Substring(inicioArg, j - inicioArg))
                            inicioArg = j + 1
                        End If
                End Select
                j += 1
            End While
            If nivel <> 0 OrElse args.Count < 2 Then Exit While
            Dim troca As String = Conversao(args(0).Trim(), Converter(args(1).Trim()), If(args.Count > 2, args(2).Trim(), ""))
            texto = texto.Substring(0, m.Index) & troca & texto.Substring(j)
            m = Regex.Match(texto, "\bCONVERT\s*\(", RegexOptions.IgnoreCase)
        End While
        Return texto
    End Function

    Private Shared Function Conversao(ByVal tipo As String, ByVal expr As String, ByVal estilo As String) As String
        Dim t As String = Regex.Replace(tipo.ToUpperInvariant(), "\s+", "")
        Dim nomeTipo As String = Regex.Replace(t, "\(.*$", "")
        Select Case nomeTipo
            Case "DATETIME", "SMALLDATETIME", "DATETIME2"
                Select Case estilo
                    Case "103", "3" : Return "to_timestamp(" & expr & ", 'DD/MM/YYYY HH24:MI:SS')::timestamp"
                    Case "101", "1" : Return "to_timestamp(" & expr & ", 'MM/DD/YYYY HH24:MI:SS')::timestamp"
                    Case Else : Return "CAST(" & expr & " AS timestamp)"
                End Select
            Case "DATE"
                Return "CAST(" & expr & " AS date)"
            Case "CHAR", "NCHAR", "VARCHAR", "NVARCHAR"
                Dim formato As String = FormatoData(estilo)
                Dim destino As String = t.Replace("NVARCHAR", "VARCHAR").Replace("NCHAR", "CHAR").Replace("(MAX)", "")
                If destino.StartsWith("CHAR") Then destino = "VAR" & destino
                If formato IsNot Nothing Then Return "CAST(to_char(CAST(" & expr & " AS timestamp), '" & formato & "') AS " & destino & ")"
                Return "CAST(" & expr & " AS " & destino & ")"
            Case "INT", "INTEGER" : Return "CAST(" & expr & " AS integer)"
            Case "BIT", "TINYINT" : Return "CAST(" & expr & " AS smallint)"
            Case "MONEY", "SMALLMONEY" : Return "CAST(" & expr & " AS numeric(19,4))"
            Case "FLOAT" : Return "CAST(" & expr & " AS double precision)"
            Case "NTEXT" : Return "CAST(" & expr & " AS text)"
            Case "UNIQUEIDENTIFIER" : Return "CAST(" & expr & " AS uuid)"
            Case Else : Return "CAST(" & expr & " AS " & t & ")"
        End Select
    End Function

    ' SQL Server CONVERT styles for dates as PostgreSQL to_char patterns; Nothing when there is no style.
    ' 13/113 ("dd mon yyyy hh:mi:ss:mmm") keeps a dot before the milliseconds so that PostgreSQL reads it back.
    Private Shared Function FormatoData(ByVal estilo As String) As String
        Select Case estilo
            Case "" : Return Nothing
            Case "0", "100" : Return "Mon DD YYYY HH12:MIAM"
            Case "1" : Return "MM/DD/YY"
            Case "101" : Return "MM/DD/YYYY"
            Case "2" : Return "YY.MM.DD"
            Case "102" : Return "YYYY.MM.DD"
            Case "3" : Return "DD/MM/YY"
            Case "103" : Return "DD/MM/YYYY"
            Case "4" : Return "DD.MM.YY"
            Case "104" : Return "DD.MM.YYYY"
            Case "5" : Return "DD-MM-YY"
            Case "105" : Return "DD-MM-YYYY"
            Case "6" : Return "DD Mon YY"
            Case "106" : Return "DD Mon YYYY"
            Case "8", "108" : Return "HH24:MI:SS"
            Case "10" : Return "MM-DD-YY"
            Case "110" : Return "MM-DD-YYYY"
            Case "11" : Return "YY/MM/DD"
            Case "111" : Return "YYYY/MM/DD"
            Case "12" : Return "YYMMDD"
            Case "112" : Return "YYYYMMDD"
            Case "13", "113" : Return "DD Mon YYYY HH24:MI:SS.MS"
            Case "14", "114" : Return "HH24:MI:SS.MS"
            Case "20", "120" : Return "YYYY-MM-DD HH24:MI:SS"
            Case "21", "121" : Return "YYYY-MM-DD HH24:MI:SS.MS"
            Case "126" : Return "YYYY-MM-DD""T""HH24:MI:SS.MS"
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>A result column name as SQL Server gives it back: names PostgreSQL folded to lower case return in upper
    ''' case (the code writes them so); quoted mixed-case aliases stay.</summary>
    Public Shared Function NomeColuna(ByVal nome As String) As String
        If nome = nome.ToLowerInvariant() Then Return nome.ToUpperInvariant()
        Return nome
    End Function

    ''' <summary>Reads a result set into a DataTable (columns named as SQL Server would, no constraints).</summary>
    Public Shared Function Carregar(ByVal leitor As NpgsqlDataReader, Optional ByVal nomeTabela As String = "") As DataTable
        Dim tabela As New DataTable(nomeTabela)
        tabela.Locale = CultureInfo.CurrentCulture
        For i As Integer = 0 To leitor.FieldCount - 1
            Dim nome As String = NomeColuna(leitor.GetName(i))
            Dim base As String = nome, k As Integer = 1
            While tabela.Columns.Contains(nome)
                nome = base & k
                k += 1
            End While
            Dim tipo As Type = GetType(String)
            Try
                tipo = leitor.GetFieldType(i)
            Catch
            End Try
            If tipo Is Nothing OrElse tipo.IsArray AndAlso tipo IsNot GetType(Byte()) Then tipo = GetType(Object)
            tabela.Columns.Add(nome, tipo)
        Next
        Dim valores(leitor.FieldCount - 1) As Object
        tabela.BeginLoadData()
        While leitor.Read()
            leitor.GetValues(valores)
            tabela.LoadDataRow(valores, True)
        End While
        tabela.EndLoadData()
        Return tabela
    End Function

    ''' <summary>Runs the command's query; PostgreSQL's errors for a missing table, view or column are worded as SQL Server
    ''' words them ("Invalid object name 'X'.", "Invalid column name 'X'."), which the program reads (frm_Erros).</summary>
    Public Shared Function Ler(ByVal cmd As NpgsqlCommand) As NpgsqlDataReader
        Try
            Return cmd.ExecuteReader()
        Catch ex As PostgresException When ex.SqlState = "42P01" OrElse ex.SqlState = "42703"
            Dim nome As String = Regex.Match(ex.MessageText, "^\w+ ""?([\w.]+)").Groups(1).Value.ToUpperInvariant()
            If ex.SqlState = "42P01" Then Throw New InvalidOperationException("Invalid object name '" & nome & "'.", ex)
            Throw New InvalidOperationException("Invalid column name '" & nome.Substring(nome.LastIndexOf("."c) + 1) & "'.", ex)
        End Try
    End Function

    ''' <summary>A command on the connection (and its open transaction), T-SQL rewritten, ? markers bound by position.</summary>
    Public Shared Function Comando(ByVal cn As NpgsqlConnection, ByVal tr As NpgsqlTransaction, ByVal tsql As String, ByVal valores As IList(Of Object), Optional ByVal timeoutSegundos As Integer = -1) As NpgsqlCommand
        Dim texto As String = Sql(tsql)
        If valores IsNot Nothing AndAlso valores.Count > 0 Then texto = Marcadores(texto)
        Dim cmd As New NpgsqlCommand(texto, cn, tr)
        If timeoutSegundos >= 0 Then cmd.CommandTimeout = timeoutSegundos
        If valores IsNot Nothing Then
            For i As Integer = 0 To valores.Count - 1
                cmd.Parameters.Add(Parametro("p" & (i + 1), valores(i)))
            Next
        End If
        Return cmd
    End Function

    ''' <summary>A parameter as the SQL Server providers would bind it: text goes untyped so PostgreSQL reads it as it
    ''' reads a literal (a code compared with '12' or a date column set from text); dates without a time zone.</summary>
    Public Shared Function Parametro(ByVal nome As String, ByVal valor As Object) As NpgsqlParameter
        Dim p As New NpgsqlParameter()
        p.ParameterName = nome
        If valor Is Nothing OrElse TypeOf valor Is DBNull Then
            p.Value = DBNull.Value
            p.NpgsqlDbType = NpgsqlDbType.Unknown
        ElseIf TypeOf valor Is String OrElse TypeOf valor Is Char Then
            p.Value = valor.ToString()
            p.NpgsqlDbType = NpgsqlDbType.Unknown
        ElseIf TypeOf valor Is DateTime Then
            p.Value = DateTime.SpecifyKind(CDate(valor), DateTimeKind.Unspecified)
            p.NpgsqlDbType = NpgsqlDbType.Timestamp
        ElseIf TypeOf valor Is Boolean Then
            p.Value = CShort(If(CBool(valor), 1, 0))
            p.NpgsqlDbType = NpgsqlDbType.Smallint
        Else
            p.Value = valor
        End If
        Return p
    End Function

End Class
