' Write-back of client-side rows (ADO Recordset, OleDbCommandBuilder) to the base table of a query on PostgreSQL:
' the object after FROM; a view writes to its TBL_ namesake, else to the table holding most of its columns.
' Rows are found by the table's primary key (original values); without one, by every base column the rows hold.
Imports System.Text.RegularExpressions
Imports Npgsql

Public Class TabelaBase

    Public Property Nome As String
    Public ReadOnly Property Colunas As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Property Chave As New List(Of String)
    Private _tabela As DataTable

    Public Shared Function Resolver(ByVal cn As NpgsqlConnection, ByVal tr As NpgsqlTransaction, ByVal fonte As String, ByVal tabela As DataTable) As TabelaBase
        Dim m As Match = Regex.Match(PostgreSql.Sql(fonte), "\bFROM\s+((?:""?\w+""?\s*\.\s*)?""?\w+""?)", RegexOptions.IgnoreCase)
        If Not m.Success Then Throw New InvalidOperationException("Cannot find the base table of: " & fonte)
        Dim nome As String = m.Groups(1).Value.Replace("""", "").Replace(" ", "")
        Dim esquema As String = "dbo"
        If nome.Contains(".") Then
            esquema = nome.Substring(0, nome.IndexOf("."c)).ToLowerInvariant()
            nome = nome.Substring(nome.IndexOf("."c) + 1)
        End If
        nome = nome.ToLowerInvariant()
        Dim tipo As Object = Escalar(cn, tr, "SELECT c.relkind::text FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace WHERE n.nspname = @p1 AND c.relname = @p2", esquema, nome)
        If tipo Is Nothing Then Throw New InvalidOperationException("Base table not found: " & esquema & "." & nome)
        If CStr(tipo) = "v" OrElse CStr(tipo) = "m" Then
            Dim alvo As Object = Nothing
            If nome.StartsWith("sel_") Then alvo = Escalar(cn, tr, "SELECT c.relname::text FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace WHERE n.nspname = @p1 AND c.relname = @p2 AND c.relkind = 'r'", esquema, "tbl_" & nome.Substring(4))
            If alvo Is Nothing Then
                Dim cols As String = String.Join(",", tabela.Columns.Cast(Of DataColumn).Select(Function(c) "'" & c.ColumnName.ToLowerInvariant().Replace("'", "''") & "'"))
                alvo = Escalar(cn, tr, "SELECT table_name::text FROM information_schema.view_column_usage WHERE view_schema = @p1 AND view_name = @p2 AND column_name IN (" & cols & ") GROUP BY table_schema, table_name ORDER BY count(*) DESC LIMIT 1", esquema, nome)
            End If
            If alvo Is Nothing Then Throw New InvalidOperationException("Cannot find the base table of view " & nome)
            nome = CStr(alvo)
        End If
        Dim b As New TabelaBase With {.Nome = esquema & "." & nome, ._tabela = tabela}
        Using cmd As New NpgsqlCommand("SELECT a.attname::text, COALESCE(a.attnum = ANY (i.indkey), false) FROM pg_attribute a JOIN pg_class c ON c.oid = a.attrelid JOIN pg_namespace n ON n.oid = c.relnamespace LEFT JOIN pg_index i ON i.indrelid = c.oid AND i.indisprimary WHERE n.nspname = @p1 AND c.relname = @p2 AND a.attnum > 0 AND NOT a.attisdropped ORDER BY a.attnum", cn, tr)
            cmd.Parameters.AddWithValue("p1", esquema)
            cmd.Parameters.AddWithValue("p2", nome)
            Using leitor As NpgsqlDataReader = cmd.ExecuteReader()
                While leitor.Read()
                    b.Colunas.Add(leitor.GetString(0).ToUpperInvariant())
                    If leitor.GetBoolean(1) Then b.Chave.Add(leitor.GetString(0).ToUpperInvariant())
                End While
            End Using
        End Using
        Return b
    End Function

    ''' <summary>INSERT of the given columns (the others take the table's defaults); the stored row (identity,
    ''' defaults) is read back into the DataRow.</summary>
    Public Sub Inserir(ByVal cn As NpgsqlConnection, ByVal tr As NpgsqlTransaction, ByVal linha As DataRow, ByVal gravar As IEnumerable(Of DataColumn), Optional ByVal timeout As Integer = 30)
        Dim nomes As New List(Of String), marcas As New List(Of String), valores As New List(Of Object)
        For Each c As DataColumn In gravar
            If Colunas.Contains(c.ColumnName) Then
                nomes.Add(c.ColumnName.ToLowerInvariant())
                valores.Add(linha(c))
                marcas.Add("@p" & valores.Count)
            End If
        Next
        Dim sql As String = "INSERT INTO " & Nome & If(nomes.Count = 0, " DEFAULT VALUES", " (" & String.Join(", ", nomes) & ") VALUES (" & String.Join(", ", marcas) & ")") & " RETURNING *"
        Using cmd As NpgsqlCommand = Comando(cn, tr, sql, valores, timeout)
            Using leitor As NpgsqlDataReader = cmd.ExecuteReader()
                leitor.Read()
                For i As Integer = 0 To leitor.FieldCount - 1
                    Dim c As DataColumn = linha.Table.Columns(PostgreSql.NomeColuna(leitor.GetName(i)))
                    If c IsNot Nothing AndAlso Not leitor.IsDBNull(i) Then
                        Try
                            linha(c) = Recordset.Converter(leitor.GetValue(i), c.DataType)
                        Catch
                        End Try
                    End If
                Next
            End Using
        End Using
    End Sub

    ''' <summary>UPDATE of the base columns whose value changed, on the row's original key.</summary>
    Public Sub Alterar(ByVal cn As NpgsqlConnection, ByVal tr As NpgsqlTransaction, ByVal linha As DataRow, Optional ByVal timeout As Integer = 30)
        Dim sets As New List(Of String), valores As New List(Of Object)
        For Each c As DataColumn In linha.Table.Columns
            If Colunas.Contains(c.ColumnName) AndAlso Not Object.Equals(linha(c, DataRowVersion.Original), linha(c, DataRowVersion.Current)) Then
                valores.Add(linha(c))
                sets.Add(c.ColumnName.ToLowerInvariant() & " = @p" & valores.Count)
            End If
        Next
        If sets.Count = 0 Then Exit Sub
        Dim sql As String = "UPDATE " & Nome & " SET " & String.Join(", ", sets) & " WHERE " & Onde(linha, valores)
        Using cmd As NpgsqlCommand = Comando(cn, tr, sql, valores, timeout)
            ' Zero affected rows throws InvalidOperationException here, with ADO's wording,
            ' whereas ADO.NET's DataAdapter.Update raises DBConcurrencyException in that case.
            If cmd.ExecuteNonQuery() = 0 Then Throw New InvalidOperationException("Row cannot be located for updating. Some values may have been changed since it was last read.")
        End Using
    End Sub

    ''' <summary>DELETE of the row by its original key.</summary>
    Public Sub Apagar(ByVal cn As NpgsqlConnection, ByVal tr As NpgsqlTransaction, ByVal linha As DataRow, Optional ByVal timeout As Integer = 30)
        Dim valores As New List(Of Object)
        Dim sql As String = "DELETE FROM " & Nome & " WHERE " & Onde(linha, valores)
        Using cmd As NpgsqlCommand = Comando(cn, tr, sql, valores, timeout)
            If cmd.ExecuteNonQuery() = 0 Then Throw New InvalidOperationException("Key value for this row was changed or deleted at the data store. The local row is now deleted.")
        End Using
    End Sub

    Private Function Onde(ByVal linha As DataRow, ByVal valores As List(Of Object)) As String
        Dim partes As New List(Of String)
        Dim tabela As DataTable = linha.Table
        ' When the table has a primary key, only its original values go into the WHERE clause, so
        ' concurrent changes to other columns go unnoticed; ADO.NET's command builders compare
        ' every searchable original value by default.
        Dim nomes As IEnumerable(Of String) = If(Chave.Count > 0, Chave, Colunas.Where(Function(n) tabela.Columns.Contains(n)).ToList())
        For Each n As String In nomes
            If Not tabela.Columns.Contains(n) Then Throw New InvalidOperationException("Insufficient key column information for updating or refreshing (" & Nome & "." & n & " is not among the columns read).")
            Dim v As Object = If(linha.HasVersion(DataRowVersion.Original), linha(n, DataRowVersion.Original), linha(n))
            If IsDBNull(v) Then
                partes.Add(n.ToLowerInvariant() & " IS NULL")
            Else
                valores.Add(v)
                partes.Add(n.ToLowerInvariant() & " = @p" & valores.Count)
            End If
        Next
        Return String.Join(" AND ", partes)
    End Function

    Private Shared Function Comando(ByVal cn As NpgsqlConnection, ByVal tr As NpgsqlTransaction, ByVal sql As String, ByVal valores As List(Of Object), ByVal timeout As Integer) As NpgsqlCommand
        Dim cmd As New NpgsqlCommand(sql, cn, tr)
        cmd.CommandTimeout = timeout
        For i As Integer = 0 To valores.Count - 1
            cmd.Parameters.Add(PostgreSql.Parametro("p" & (i + 1), valores(i)))
        Next
        Return cmd
    End Function

    Private Shared Function Escalar(ByVal cn As NpgsqlConnection, ByVal tr As NpgsqlTransaction, ByVal sql As String, ByVal p1 As String, ByVal p2 As String) As Object
        Using cmd As New NpgsqlCommand(sql, cn, tr)
            cmd.Parameters.AddWithValue("p1", p1)
            cmd.Parameters.AddWithValue("p2", p2)
            Dim r As Object = cmd.ExecuteScalar()
            Return If(IsDBNull(r), Nothing, r)
        End Using
    End Function

End Class
