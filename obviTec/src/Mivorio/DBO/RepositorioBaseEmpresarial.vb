Imports System.Configuration
Imports System.Reflection
Imports System.Reflection.Emit
Imports Npgsql

Namespace Global.Mivorio.Empresarial.DBO

    ''' <summary>
    ''' The maker's data access (Mivorio.Empresarial.DBO), over Npgsql on the PostgreSQL stand-in: the "Empresarial"
    ''' connection string that IntegracaoLogin writes into the program's .config (password through
    ''' CriptografiaServico), or, without it, the values the login left in ConexaoBd. Each call opens a pooled
    ''' connection, runs, and closes it. Values go as parameters @p0, @p1 ... in the order given; the SQL passes
    ''' through the ADODB stand-in's T-SQL rewrite.
    ''' </summary>
    Partial Public Class RepositorioBaseEmpresarial

        Public Shared Function ObterInstancia() As RepositorioBaseEmpresarial
            Return New RepositorioBaseEmpresarial()
        End Function

        Private ReadOnly _stringConexao As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Over the given connection string (the same form, password in clear) instead of the program's: the login
        ''' checks the user before IntegracaoLogin writes the "Empresarial" entry.
        ''' </summary>
        Public Sub New(stringConexao As String)
            _stringConexao = stringConexao
        End Sub

        ''' <summary>The ADO/SqlClient-style connection string the calls use (password in clear).</summary>
        Public Shared Function StringConexao() As String
            ' Read from the file as IntegracaoLogin saved it: Mono's RefreshSection keeps the section read at start.
            Dim entrada = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).ConnectionStrings.ConnectionStrings("Empresarial")
            If entrada IsNot Nothing AndAlso Not String.IsNullOrEmpty(entrada.ConnectionString) Then
                Dim b As New Common.DbConnectionStringBuilder()
                b.ConnectionString = entrada.ConnectionString
                If b.ContainsKey("Password") Then b("Password") = New Bibliotecas.Criptografias.CriptografiaServico().Decifra(CStr(b("Password")))
                Return b.ConnectionString
            End If
            Dim banco As String = If(Global.obviTec.ConexaoBd.CnBanco IsNot Nothing AndAlso Global.obviTec.ConexaoBd.CnBanco.State = ADODB.ObjectStateEnum.adStateOpen,
                                     Global.obviTec.ConexaoBd.CnBanco.DefaultDatabase, Global.obviTec.Variaveis.Ds_DatabaseName_Relatorio)
            Return String.Format("Server={0};Database={1};User Id={2};Password={3}", Global.obviTec.ConexaoBd.Endereco_Conexao, banco,
                                 Global.obviTec.ConexaoBd.User_DB, Global.obviTec.ConexaoBd.Senha_DB)
        End Function

        Private Function Comando(cn As NpgsqlConnection, sql As String, valores As Object()) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(ADODB.PostgreSql.Sql(sql), cn)
            cmd.CommandTimeout = 120
            If valores IsNot Nothing Then
                For i = 0 To valores.Length - 1
                    cmd.Parameters.Add(ADODB.PostgreSql.Parametro("p" & i, valores(i)))
                Next
            End If
            Return cmd
        End Function

        ''' <summary>The rows of the query.</summary>
        Public Function Consultar(sql As String, ParamArray valores As Object()) As DataTable
            Using cn = ADODB.PostgreSql.Conectar(If(_stringConexao, StringConexao()))
                Using cmd = Comando(cn, sql, valores)
                    Using leitor = cmd.ExecuteReader()
                        Return ADODB.PostgreSql.Carregar(leitor)
                    End Using
                End Using
            End Using
        End Function

        ''' <summary>The first column of the first row (DBNull when it is null), Nothing without rows.</summary>
        Public Function Escalar(sql As String, ParamArray valores As Object()) As Object
            Using cn = ADODB.PostgreSql.Conectar(If(_stringConexao, StringConexao()))
                Using cmd = Comando(cn, sql, valores)
                    Return cmd.ExecuteScalar()
                End Using
            End Using
        End Function

        ''' <summary>Runs the statement; the number of rows it touched.</summary>
        Public Function Executar(sql As String, ParamArray valores As Object()) As Integer
            Using cn = ADODB.PostgreSql.Conectar(If(_stringConexao, StringConexao()))
                Using cmd = Comando(cn, sql, valores)
                    Return cmd.ExecuteNonQuery()
                End Using
            End Using
        End Function

        Public Sub ExecutarComando(sql As String, ParamArray valores As Object())
            Executar(sql, valores)
        End Sub

        Public Sub Query(sql As String, ParamArray valores As Object())
            Executar(sql, valores)
        End Sub

        ''' <summary>Runs the INSERT and returns the identity value it generated (0 when it generated none).</summary>
        Public Function Inserir(sql As String, ParamArray valores As Object()) As Integer
            Using cn = ADODB.PostgreSql.Conectar(If(_stringConexao, StringConexao()))
                Using cmd = Comando(cn, sql, valores)
                    cmd.ExecuteNonQuery()
                End Using
                Using cmd As New NpgsqlCommand("SELECT lastval()", cn)
                    Try
                        Return Convert.ToInt32(cmd.ExecuteScalar())
                    Catch ex As PostgresException When ex.SqlState = "55000"
                        Return 0
                    End Try
                End Using
            End Using
        End Function

        ''' <summary>The first column of the first row as T; T's default without rows or when it is null.</summary>
        Public Function BuscarPorQuery(Of T)(sql As String, ParamArray valores As Object()) As T
            Return Converter(Of T)(Escalar(sql, valores))
        End Function

        ''' <summary>The first column of every row as T (a null gives T's default, Nothing for a Nullable).</summary>
        Public Function BuscarTodosPorQuery(Of T)(sql As String, ParamArray valores As Object()) As IEnumerable(Of T)
            Return Consultar(sql, valores).Rows.Cast(Of DataRow).Select(Function(l) Converter(Of T)(l(0))).ToList()
        End Function

        Private Shared Function Converter(Of T)(valor As Object) As T
            If valor Is Nothing OrElse IsDBNull(valor) Then Return Nothing
            Dim tipo = If(Nullable.GetUnderlyingType(GetType(T)), GetType(T))
            If tipo.IsInstanceOfType(valor) Then Return DirectCast(valor, T)
            Return DirectCast(Convert.ChangeType(valor, tipo, Globalization.CultureInfo.CurrentCulture), T)
        End Function

        ''' <summary>
        ''' The first row as an object whose properties are its columns (read late-bound, as row.DS_UF), Nothing
        ''' without rows.
        ''' </summary>
        Public Function BuscarPorQuery(sql As String, ParamArray valores As Object()) As Object
            Dim tabela = Consultar(sql, valores)
            If tabela.Rows.Count = 0 Then Return Nothing
            Dim tipo = TipoLinha(tabela.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
            Dim linha = Activator.CreateInstance(tipo)
            For Each c As DataColumn In tabela.Columns
                Dim v = tabela.Rows(0)(c)
                tipo.GetField(c.ColumnName).SetValue(linha, If(IsDBNull(v), Nothing, v))
            Next
            Return linha
        End Function

        Private Shared ReadOnly _modulo As ModuleBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("RepositorioBaseEmpresarial.Linhas"), AssemblyBuilderAccess.Run).DefineDynamicModule("Linhas")
        Private Shared ReadOnly _tipos As New Dictionary(Of String, Type)

        ' A class with one public Object field per column (VB's late binding finds fields by name, ignoring case).
        Private Shared Function TipoLinha(colunas As String()) As Type
            Dim chave = String.Join(",", colunas)
            SyncLock _tipos
                Dim tipo As Type = Nothing
                If Not _tipos.TryGetValue(chave, tipo) Then
                    Dim tb = _modulo.DefineType("Linha" & _tipos.Count, TypeAttributes.Public Or TypeAttributes.Class)
                    For Each nome In colunas
                        tb.DefineField(nome, GetType(Object), FieldAttributes.Public)
                    Next
                    tipo = tb.CreateType()
                    _tipos.Add(chave, tipo)
                End If
                Return tipo
            End SyncLock
        End Function

    End Class

End Namespace
