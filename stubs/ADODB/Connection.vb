' Stand-in for ADODB.Connection / ConnectionClass (COM, SQLOLEDB): one Npgsql connection to PostgreSQL.
Imports Npgsql

Public Class Connection

    Private _cn As NpgsqlConnection
    Private _tr As NpgsqlTransaction
    Private _connectionString As String = ""

    Public Property ConnectionTimeout As Integer = 15
    Public Property CommandTimeout As Integer = 30
    Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
    Public Property Mode As Integer = 0
    ''' <summary>
    ''' Provider and Mode are only stored, and Open ignores both. ADO uses them to choose the OLE DB
    ''' provider and the access mode.
    ''' </summary>
    Public Property Provider As String = "SQLOLEDB.1"

    Public ReadOnly Property Version As String
        Get
            Return "2.8"
        End Get
    End Property

    Public Property ConnectionString As String
        Get
            Return _connectionString
        End Get
        Set(ByVal value As String)
            If State <> ObjectStateEnum.adStateClosed Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            _connectionString = If(value, "")
        End Set
    End Property

    ''' <summary>The Initial Catalog of the connection string (the database it opened).</summary>
    Public Property DefaultDatabase As String
        Get
            If _cn IsNot Nothing Then Return _cn.Database
            Return New NpgsqlConnectionStringBuilder(PostgreSql.StringConexao(_connectionString)).Database
        End Get
        Set(ByVal value As String)
            If _cn IsNot Nothing AndAlso _cn.State = ConnectionState.Open Then _cn.ChangeDatabase(value)
        End Set
    End Property

    Public ReadOnly Property State As Integer
        Get
            If _cn IsNot Nothing AndAlso _cn.State = ConnectionState.Open Then Return ObjectStateEnum.adStateOpen
            Return ObjectStateEnum.adStateClosed
        End Get
    End Property

    Public Sub Open(Optional ByVal ConnectionString As String = "", Optional ByVal UserID As String = "", Optional ByVal Password As String = "", Optional ByVal Options As Integer = -1)
        If State = ObjectStateEnum.adStateOpen Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
        If Not String.IsNullOrEmpty(ConnectionString) Then _connectionString = ConnectionString
        Dim ado As String = _connectionString
        If Not String.IsNullOrEmpty(UserID) Then ado &= ";User ID=" & UserID
        If Not String.IsNullOrEmpty(Password) Then ado &= ";Password=" & Password
        _cn = PostgreSql.Conectar(ado, ConnectionTimeout)
    End Sub

    Public Sub Close()
        If _cn Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        ' A pending transaction is disposed, which makes Npgsql roll it back. ADO's Close raises
        ' an error instead while a transaction is in progress.
        If _tr IsNot Nothing Then
            _tr.Dispose()
            _tr = Nothing
        End If
        _cn.Dispose()
        _cn = Nothing
    End Sub

    ''' <summary>Runs the SQL; a statement that returns rows gives them back in an open, read-only Recordset.</summary>
    Public Function Execute(ByVal CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
        Return Executar(CommandText, Nothing, RecordsAffected, CommandTimeout)
    End Function

    Friend Function Executar(ByVal texto As String, ByVal valores As IList(Of Object), ByRef afetados As Object, ByVal timeout As Integer) As Recordset
        Dim rs As New Recordset()
        Using cmd As NpgsqlCommand = PostgreSql.Comando(NpgsqlConexao, _tr, texto, valores, timeout)
            Using leitor As NpgsqlDataReader = PostgreSql.Ler(cmd)
                Dim tabela As DataTable = Nothing
                Do
                    ' Only the first result set that has columns is kept. ADO would give the later
                    ' ones through the Recordset's NextRecordset.
                    If leitor.FieldCount > 0 AndAlso tabela Is Nothing Then tabela = PostgreSql.Carregar(leitor)
                Loop While leitor.NextResult()
                afetados = leitor.RecordsAffected
                If tabela IsNot Nothing Then rs.Carregado(Me, texto, tabela, LockTypeEnum.adLockReadOnly)
            End Using
        End Using
        Return rs
    End Function

    Public Function BeginTrans() As Integer
        If _tr IsNot Nothing Then Throw New InvalidOperationException("Only one transaction at a time is supported.")
        _tr = NpgsqlConexao.BeginTransaction()
        Return 1
    End Function

    Public Sub CommitTrans()
        If _tr Is Nothing Then Throw New InvalidOperationException("No transaction is active.")
        _tr.Commit()
        _tr.Dispose()
        _tr = Nothing
    End Sub

    Public Sub RollbackTrans()
        If _tr Is Nothing Then Throw New InvalidOperationException("No transaction is active.")
        _tr.Rollback()
        _tr.Dispose()
        _tr = Nothing
    End Sub

    ''' <summary>The open Npgsql connection (for code that reads the same database directly).</summary>
    Public ReadOnly Property NpgsqlConexao As NpgsqlConnection
        Get
            If _cn Is Nothing OrElse _cn.State <> ConnectionState.Open Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Return _cn
        End Get
    End Property

    Public ReadOnly Property Transacao As NpgsqlTransaction
        Get
            Return _tr
        End Get
    End Property

End Class

Public Class ConnectionClass
    Inherits Connection
End Class
