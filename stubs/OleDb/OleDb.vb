' Stand-in for System.Data.OleDb (Mono: "OleDb is not implemented"), with what obviTec uses: OleDbDataAdapter
' (sql, connection string) filling DataSets, Fill(DataSet, ADODB.Recordset, name), Update through an
' OleDbCommandBuilder, and OleDbParameter bound to the ? markers by position. It runs over Npgsql through the ADODB
' stand-in's connection-string mapping, T-SQL rewrite and base-table write-back (ADODB.PostgreSql, ADODB.TabelaBase).
Imports Npgsql

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Each Fill opens its own connection from the command's connection string and passes the
    ''' parameter values in collection order, then either adds the read table to the DataSet or
    ''' copies its rows into the existing one. Update works only after an OleDbCommandBuilder
    ''' constructor has set Builder on the adapter.
    ''' </summary>
    Public Class OleDbConnection
        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits Global.System.Collections.ObjectModel.Collection(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter(parameterName, value)
            Add(p)
            Return p
        End Function

        Public Sub AddRange(ByVal values As Array)
            For Each p As OleDbParameter In values
                Add(p)
            Next
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property CommandTimeout As Integer = 30
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        ' The parameter values in the order of the ? markers.
        Friend Function Valores() As List(Of Object)
            Return Parameters.Select(Function(p) p.Value).ToList()
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand
        Friend Builder As OleDbCommandBuilder

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        ''' <summary>Runs the select and puts its rows into table srcTable of the DataSet (appending to it when it is there).</summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Using cn As NpgsqlConnection = ADODB.PostgreSql.Conectar(SelectCommand.Connection.ConnectionString)
                Using cmd As NpgsqlCommand = ADODB.PostgreSql.Comando(cn, Nothing, SelectCommand.CommandText, SelectCommand.Valores(), SelectCommand.CommandTimeout)
                    Using leitor As NpgsqlDataReader = ADODB.PostgreSql.Ler(cmd)
                        Return Juntar(dataSet, ADODB.PostgreSql.Carregar(leitor, srcTable), srcTable)
                    End Using
                End Using
            End Using
        End Function

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Fill(dataSet, "Table")
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Using cn As NpgsqlConnection = ADODB.PostgreSql.Conectar(SelectCommand.Connection.ConnectionString)
                Using cmd As NpgsqlCommand = ADODB.PostgreSql.Comando(cn, Nothing, SelectCommand.CommandText, SelectCommand.Valores(), SelectCommand.CommandTimeout)
                    Using leitor As NpgsqlDataReader = ADODB.PostgreSql.Ler(cmd)
                        Return Copiar(ADODB.PostgreSql.Carregar(leitor), dataTable)
                    End Using
                End Using
            End Using
        End Function

        ''' <summary>Copies the rows of an open ADO Recordset (from its current position, as OleDb does) into the DataSet.</summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal ADODBRecordSet As Object, ByVal srcTable As String) As Integer
            Dim rs As ADODB.Recordset = DirectCast(ADODBRecordSet, ADODB.Recordset)
            Return Juntar(dataSet, rs.Tabela().Copy(), srcTable)
        End Function

        Private Shared Function Juntar(ByVal dataSet As DataSet, ByVal lida As DataTable, ByVal srcTable As String) As Integer
            lida.TableName = srcTable
            If dataSet.Tables.Contains(srcTable) Then Return Copiar(lida, dataSet.Tables(srcTable))
            dataSet.Tables.Add(lida)
            Return lida.Rows.Count
        End Function

        ''' <summary>
        ''' Unlike the real adapter, rows are always appended even when the target has a primary
        ''' key, and AcceptChanges runs on the whole target table, so edits already pending in it
        ''' are accepted too.
        ''' </summary>
        Private Shared Function Copiar(ByVal lida As DataTable, ByVal destino As DataTable) As Integer
            For Each c As DataColumn In lida.Columns
                If Not destino.Columns.Contains(c.ColumnName) Then destino.Columns.Add(c.ColumnName, c.DataType)
            Next
            destino.BeginLoadData()
            For Each r As DataRow In lida.Rows
                Dim nova As DataRow = destino.NewRow()
                For Each c As DataColumn In lida.Columns
                    nova(c.ColumnName) = r(c)
                Next
                destino.Rows.Add(nova)
            Next
            destino.EndLoadData()
            destino.AcceptChanges()
            Return lida.Rows.Count
        End Function

        ''' <summary>Writes the added, changed and deleted rows back to the select's base table (needs an OleDbCommandBuilder
        ''' on this adapter, as OleDb does).</summary>
        Public Function Update(ByVal dataTable As DataTable) As Integer
            ' Throws whenever no builder is linked, even if the table has no changed rows; the
            ' real adapter then returns 0.
            If Builder Is Nothing Then Throw New InvalidOperationException("Update requires a valid InsertCommand/UpdateCommand/DeleteCommand when passed DataRow collection with new, modified or deleted rows.")
            Dim n As Integer = 0
            Using cn As NpgsqlConnection = ADODB.PostgreSql.Conectar(SelectCommand.Connection.ConnectionString)
                Dim base As ADODB.TabelaBase = ADODB.TabelaBase.Resolver(cn, Nothing, SelectCommand.CommandText, dataTable)
                For Each linha As DataRow In dataTable.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted)
                    Select Case linha.RowState
                        Case DataRowState.Added
                            base.Inserir(cn, Nothing, linha, dataTable.Columns.Cast(Of DataColumn).Where(Function(c) Not IsDBNull(linha(c))).ToList())
                        Case DataRowState.Modified
                            base.Alterar(cn, Nothing, linha)
                        Case DataRowState.Deleted
                            base.Apagar(cn, Nothing, linha)
                    End Select
                    linha.AcceptChanges()
                    n += 1
                Next
            End Using
            Return n
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Update(dataSet.Tables(srcTable))
        End Function
    End Class

    Public Class OleDbCommandBuilder
        ''' <summary>
        ''' Setting this property does not link the builder to the adapter here; only the
        ''' constructor sets Builder.
        ''' </summary>
        Public Property DataAdapter As OleDbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            DataAdapter = adapter
            adapter.Builder = Me
        End Sub
    End Class

End Namespace
