' Stand-in for ADODB.Recordset / RecordsetClass (COM, client cursor on SQL Server): the rows of the query live in a
' DataTable; AddNew/Update/Delete write back to the query's base table (a SEL_ view writes to its TBL_ table) with
' parameterized SQL keyed on the table's primary key.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Npgsql

Public Class Recordset

    Private _conexao As Connection
    Private _tabela As DataTable
    Private _linhas As New List(Of DataRow)
    Private _pos As Integer = -1
    Private _apagado As Boolean
    Private _novo As DataRow
    Private _setados As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Private _fields As Fields
    Private _base As TabelaBase

    Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
    Public Property CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly
    Public Property LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly
    Public Property Source As Object = ""

    ''' <summary>The connection; takes a Connection or an ADO connection string as ADO does.</summary>
    Public Property ActiveConnection As Object
        Get
            Return _conexao
        End Get
        Set(ByVal value As Object)
            If value Is Nothing Then
                _conexao = Nothing
            ElseIf TypeOf value Is Connection Then
                _conexao = DirectCast(value, Connection)
            Else
                Dim cn As New Connection()
                cn.Open(CStr(value))
                _conexao = cn
            End If
        End Set
    End Property

    Public ReadOnly Property State As Integer
        Get
            Return If(_tabela Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
        End Get
    End Property

    Public Sub Open(Optional ByVal Source As Object = Nothing, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional ByVal Options As Integer = -1)
        If _tabela IsNot Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
        If ActiveConnection IsNot Nothing AndAlso Not TypeOf ActiveConnection Is Reflection.Missing Then Me.ActiveConnection = ActiveConnection
        If Source IsNot Nothing AndAlso Not TypeOf Source Is Reflection.Missing Then Me.Source = Source
        If CursorType <> CursorTypeEnum.adOpenUnspecified Then Me.CursorType = CursorType
        If LockType <> LockTypeEnum.adLockUnspecified Then Me.LockType = LockType
        Dim valores As List(Of Object) = Nothing
        If TypeOf Me.Source Is Command Then
            ' rs.Open cmd: the Command's text, connection and parameter values (bound to its ? markers in order).
            Dim cmdAdo As Command = DirectCast(Me.Source, Command)
            If _conexao Is Nothing Then Me.ActiveConnection = cmdAdo.ActiveConnection
            valores = New List(Of Object)
            For Each p As Parameter In cmdAdo.Parameters
                valores.Add(p.Value)
            Next
            Me.Source = cmdAdo.CommandText
        End If
        If _conexao Is Nothing Then Throw New InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
        Dim texto As String = CStr(Me.Source)
        If Options = CommandTypeEnum.adCmdTable OrElse Options = CommandTypeEnum.adCmdTableDirect Then texto = "SELECT * FROM " & texto
        Using cmd As NpgsqlCommand = PostgreSql.Comando(_conexao.NpgsqlConexao, _conexao.Transacao, texto, valores, _conexao.CommandTimeout)
            Using leitor As NpgsqlDataReader = PostgreSql.Ler(cmd)
                ' A statement that returns no rows runs and leaves the Recordset closed, as in ADO.
                If leitor.FieldCount > 0 Then Carregado(_conexao, texto, PostgreSql.Carregar(leitor), Me.LockType)
            End Using
        End Using
    End Sub

    Friend Sub Carregado(ByVal cn As Connection, ByVal texto As String, ByVal tabela As DataTable, ByVal trava As LockTypeEnum)
        _conexao = cn
        Source = texto
        LockType = trava
        _tabela = tabela
        _linhas = New List(Of DataRow)(tabela.Rows.Cast(Of DataRow)())
        _pos = If(_linhas.Count > 0, 0, -1)
        _apagado = False
        _novo = Nothing
        _setados.Clear()
        _base = Nothing
        _fields = New Fields(Me, tabela)
    End Sub

    Public Sub Close()
        If _tabela Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
        _tabela = Nothing
        _linhas = New List(Of DataRow)
        ' A pending AddNew is dropped silently here, whereas ADO raises an error when Close is
        ' called while an edit is in progress.
        _novo = Nothing
        _fields = Nothing
        _pos = -1
    End Sub

    Public ReadOnly Property Fields As Fields
        Get
            Aberto()
            Return _fields
        End Get
    End Property

    ''' <summary>The current row's value of a field, as rs("CD_X") and rs!CD_X read and write it.</summary>
    Default Public Property Collect(ByVal Index As Object) As Object
        Get
            ' The Field itself, as ADO's rs!CD_X (rs!CD_X.Value reads it); it converts and compares as its value.
            Return Fields(Index)
        End Get
        Set(ByVal value As Object)
            Fields(Index).Value = If(TypeOf value Is Field, DirectCast(value, Field).Value, value)
        End Set
    End Property

    Public ReadOnly Property RecordCount As Integer
        Get
            Aberto()
            ' Counts the loaded rows for every cursor type, whereas ADO gives -1 for a
            ' forward-only server-side cursor, which is this class's default.
            Return _linhas.Count
        End Get
    End Property

    Public ReadOnly Property EOF As Boolean
        Get
            Aberto()
            Return _linhas.Count = 0 OrElse _pos >= _linhas.Count
        End Get
    End Property

    Public ReadOnly Property BOF As Boolean
        Get
            Aberto()
            Return _linhas.Count = 0 OrElse _pos < 0
        End Get
    End Property

    Public Property AbsolutePosition As Integer
        Get
            ' Both ends give -1 in this stub, whereas ADO gives adPosBOF (-2) at BOF and adPosEOF
            ' (-3) at EOF.
            If EOF OrElse BOF Then Return -1
            Return _pos + 1
        End Get
        Set(ByVal value As Integer)
            Pendente()
            _pos = value - 1
            _apagado = False
        End Set
    End Property

    Public Sub MoveFirst()
        Pendente()
        _pos = If(_linhas.Count > 0, 0, -1)
        _apagado = False
    End Sub

    Public Sub MoveLast()
        Pendente()
        _pos = _linhas.Count - 1
        _apagado = False
    End Sub

    Public Sub MoveNext()
        Pendente()
        If _apagado Then
            _apagado = False
            Exit Sub
        End If
        If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
        _pos += 1
    End Sub

    Public Sub MovePrevious()
        Pendente()
        ' CursorType is never checked, so backward moves work on a forward-only cursor, which ADO
        ' refuses.
        If BOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
        _pos -= 1
        _apagado = False
    End Sub

    Public Sub Move(ByVal NumRecords As Integer, Optional ByVal Start As Object = Nothing)
        Pendente()
        ' Start is ignored, so the move always counts from the current row, whereas ADO counts
        ' from the bookmark Start names.
        _pos = Math.Max(-1, Math.Min(_linhas.Count, _pos + NumRecords))
        _apagado = False
    End Sub

    Public ReadOnly Property EditMode As EditModeEnum
        Get
            If _novo IsNot Nothing Then Return EditModeEnum.adEditAdd
            If _tabela IsNot Nothing AndAlso Not EOF AndAlso Not BOF AndAlso Not _apagado AndAlso _linhas(_pos).RowState = DataRowState.Modified Then Return EditModeEnum.adEditInProgress
            Return EditModeEnum.adEditNone
        End Get
    End Property

    Public Sub AddNew(Optional ByVal FieldList As Object = Nothing, Optional ByVal Values As Object = Nothing)
        Gravavel()
        Pendente()
        _novo = _tabela.NewRow()
        _setados.Clear()
        Atribuir(FieldList, Values)
    End Sub

    Public Sub CancelUpdate()
        If _novo IsNot Nothing Then
            _novo = Nothing
            _setados.Clear()
        ElseIf _tabela IsNot Nothing AndAlso Not EOF AndAlso Not BOF AndAlso Not _apagado Then
            _linhas(_pos).RejectChanges()
        End If
    End Sub

    ''' <summary>Writes the pending AddNew or edit to the base table.</summary>
    Public Sub Update(Optional ByVal Fields As Object = Nothing, Optional ByVal Values As Object = Nothing)
        ' Changes reach the database at once for every writable LockType, whereas under
        ' adLockBatchOptimistic ADO holds them in the Recordset until UpdateBatch.
        Gravavel()
        Atribuir(Fields, Values)
        If _novo IsNot Nothing Then
            Inserir()
        ElseIf Not EOF AndAlso Not BOF AndAlso Not _apagado AndAlso _linhas(_pos).RowState = DataRowState.Modified Then
            Alterar(_linhas(_pos))
        End If
    End Sub

    Public Sub Delete(Optional ByVal AffectRecords As AffectEnum = AffectEnum.adAffectCurrent)
        ' AffectRecords is ignored and only the current row is removed, whereas ADO's
        ' adAffectGroup and adAffectAll reach the filtered rows or all rows.
        Gravavel()
        If _novo IsNot Nothing Then
            CancelUpdate()
            Exit Sub
        End If
        Dim linha As DataRow = LinhaAtual()
        Base().Apagar(_conexao.NpgsqlConexao, _conexao.Transacao, linha, _conexao.CommandTimeout)
        _tabela.Rows.Remove(linha)
        _linhas.RemoveAt(_pos)
        _apagado = True
    End Sub

    Public Sub Requery(Optional ByVal Options As Integer = -1)
        Dim texto As String = CStr(Source)
        Close()
        Open(texto)
    End Sub

    ''' <summary>Rows from the current one on, columns split by ColumnDelimeter and rows by RowDelimeter.</summary>
    Public Function GetString(Optional ByVal StringFormat As Integer = 2, Optional ByVal NumRows As Integer = -1, Optional ByVal ColumnDelimeter As String = vbTab, Optional ByVal RowDelimeter As String = vbCr, Optional ByVal NullExpr As String = "") As String
        Dim sb As New StringBuilder()
        Dim n As Integer = 0
        While Not EOF AndAlso (NumRows < 0 OrElse n < NumRows)
            For c As Integer = 0 To _tabela.Columns.Count - 1
                Dim v As Object = _fields(c).Value
                sb.Append(If(IsDBNull(v), NullExpr, Convert.ToString(v, CultureInfo.CurrentCulture)))
                sb.Append(If(c < _tabela.Columns.Count - 1, ColumnDelimeter, RowDelimeter))
            Next
            MoveNext()
            n += 1
        End While
        Return sb.ToString()
    End Function

    ''' <summary>The rows as a DataTable (used by the OleDb stand-in's Fill(DataSet, Recordset, name)).</summary>
    Public Function Tabela() As DataTable
        Aberto()
        Return _tabela
    End Function

    ' ---- field access (Field calls these) ----

    Friend Function LerValor(ByVal coluna As DataColumn) As Object
        Dim linha As DataRow = If(_novo, LinhaAtual())
        Dim v As Object = linha(coluna)
        ' smallint holds what SQL Server keeps in a bit column; ADO hands bits over as Boolean.
        If coluna.DataType Is GetType(Short) AndAlso Not IsDBNull(v) Then Return CShort(v) <> 0
        Return v
    End Function

    Friend Function LerOriginal(ByVal coluna As DataColumn) As Object
        If _novo IsNot Nothing Then Return DBNull.Value
        Dim linha As DataRow = LinhaAtual()
        If linha.HasVersion(DataRowVersion.Original) Then Return linha(coluna, DataRowVersion.Original)
        Return linha(coluna)
    End Function

    Friend Sub GravarValor(ByVal coluna As DataColumn, ByVal valor As Object)
        Gravavel()
        Dim linha As DataRow = If(_novo, LinhaAtual())
        linha(coluna) = Converter(valor, coluna.DataType)
        If _novo IsNot Nothing Then _setados.Add(coluna.ColumnName)
    End Sub

    Friend Shared Function Converter(ByVal valor As Object, ByVal tipo As Type) As Object
        If valor Is Nothing OrElse IsDBNull(valor) Then Return DBNull.Value
        If tipo Is GetType(Object) OrElse tipo.IsInstanceOfType(valor) Then Return valor
        If tipo Is GetType(String) Then Return Convert.ToString(valor, CultureInfo.CurrentCulture)
        If TypeOf valor Is String AndAlso CStr(valor).Trim() = "" Then Throw New InvalidCastException("Multiple-step operation generated errors. Check each status value. (empty text for a " & tipo.Name & " field)")
        If tipo Is GetType(Short) AndAlso TypeOf valor Is Boolean Then Return CShort(If(CBool(valor), 1, 0))
        If tipo Is GetType(DateTime) AndAlso TypeOf valor Is String Then Return DateTime.Parse(CStr(valor), CultureInfo.CurrentCulture)
        Return Convert.ChangeType(valor, tipo, CultureInfo.CurrentCulture)
    End Function

    ' ---- helpers ----

    Private Sub Aberto()
        If _tabela Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
    End Sub

    Private Sub Gravavel()
        Aberto()
        If LockType = LockTypeEnum.adLockReadOnly Then Throw New InvalidOperationException("Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.")
    End Sub

    Private Function LinhaAtual() As DataRow
        Aberto()
        If _apagado OrElse _pos < 0 OrElse _pos >= _linhas.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
        Return _linhas(_pos)
    End Function

    ' ADO (immediate update mode) saves a pending edit before it moves or starts another AddNew.
    Private Sub Pendente()
        Aberto()
        If EditMode <> EditModeEnum.adEditNone Then Update()
    End Sub

    Private Sub Atribuir(ByVal nomes As Object, ByVal valores As Object)
        If nomes Is Nothing Then Exit Sub
        If TypeOf nomes Is Array AndAlso Not TypeOf nomes Is String Then
            Dim a As Array = DirectCast(nomes, Array), v As Array = DirectCast(valores, Array)
            For i As Integer = 0 To a.Length - 1
                _fields(a.GetValue(i)).Value = v.GetValue(i)
            Next
        Else
            _fields(nomes).Value = valores
        End If
    End Sub

    Private Function Base() As TabelaBase
        If _base Is Nothing Then _base = TabelaBase.Resolver(_conexao.NpgsqlConexao, _conexao.Transacao, CStr(Source), _tabela)
        Return _base
    End Function

    Private Sub Inserir()
        Dim linha As DataRow = _novo
        Base().Inserir(_conexao.NpgsqlConexao, _conexao.Transacao, linha, _tabela.Columns.Cast(Of DataColumn).Where(Function(c) _setados.Contains(c.ColumnName)), _conexao.CommandTimeout)
        _novo = Nothing
        _setados.Clear()
        _tabela.Rows.Add(linha)
        linha.AcceptChanges()
        _linhas.Add(linha)
        _pos = _linhas.Count - 1
        _apagado = False
    End Sub

    Private Sub Alterar(ByVal linha As DataRow)
        Base().Alterar(_conexao.NpgsqlConexao, _conexao.Transacao, linha, _conexao.CommandTimeout)
        linha.AcceptChanges()
    End Sub

End Class

Public Class RecordsetClass
    Inherits Recordset
End Class
