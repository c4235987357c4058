' Copies table structure, keys, triggers, column descriptions and view definitions, reading them
' from the database behind CnBanco_Limpa and executing the statements it builds on CnBanco, for
' every name in Vetor_Tabela and Vetor_View. Atualiza_Scripts reads each object's metadata from
' the source catalog views and uses counts from Busca_Count to choose between CREATE, ALTER or
' doing nothing. The work runs in fixed passes over the whole table list (columns, then primary
' keys, then foreign keys, then triggers, then descriptions) and then one pass over the views, so
' every key finds its columns and every foreign key finds its parent key already in place.
' Troca_Comando_Definicao rewrites a stored trigger or view definition into the ALTER or CREATE
' form needed. Failures of the generated statements are caught and skipped so later objects still
' run, while the form's button, cursor and status line show progress.
Partial Public Class frm_Erros
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the UI thread, so each status change is followed by Application.DoEvents to let the
    ''' label repaint during the long run of catalog queries and DDL statements. One recordset,
    ''' Prc_Rst, serves every pass and is closed before each new Open.
    ''' </summary>
    Private Sub Atualiza_Scripts()
        Try
            ' Holds the statement built for CnBanco. It is cleared before each column or key so
            ' that nothing from an earlier object is executed again.
            Dim Prc_String As String = ""
            ' The column's type in DDL form, for example decimal(18, 2), with an IDENTITY(1,1)
            ' suffix when it is the identity column.
            Dim Associado_Tipo_Dado As String = ""
            ' Name of the source table's identity column, or empty when there is none. It is
            ' compared with each column name in the column loop.
            Dim Associado_Coluna As String = ""
            Dim Associado_Tabela As String = ""
            ' Reset to empty for each column and passed to Get_DataType_Coluna_Tabela_Local. If it
            ' is non-blank after that call, a DEFAULT constraint with that name is added.
            Dim Associado_Constraint As String = ""

            'Conectar com o Servidor - Conexão Provisória.
            '=============================================
            Conectar_Remoto()

            ' Stays disabled until the last pass ends. Both the success path and the catch enable
            ' it again.
            btn_OK.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            st_Status.Text = "Aguarde... Verificando Estrutura da Tabela Remota."
            Application.DoEvents()

            Dim Prc_Str As String
            Dim Prc_Rst As New ADODB.Recordset
            ' All catalog reads go through CnBanco_Limpa, and every generated statement runs on
            ' CnBanco.
            Prc_Rst.ActiveConnection = CnBanco_Limpa
            ' A client-side cursor makes RecordCount give the real row count, which each pass
            ' tests before it reads fields. With a server cursor, RecordCount can be -1.
            Prc_Rst.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            Dim Prc_Ctr_2_9 As Integer
            ' Busca_Count result for the current table name in INFORMATION_SCHEMA.TABLES. Zero
            ' sends the first column to the CREATE TABLE branch.
            Dim CT_TB As Long
            For Prc_Ctr_2_9 = 0 To Vetor_Tabela.Length - 1

                If Prc_Rst.State = ADODB.ObjectStateEnum.adStateOpen Then Prc_Rst.Close()
                ' Finds the identity column through COLUMNPROPERTY. Only the first row is read,
                ' because a SQL Server table has at most one identity column.
                Prc_Str = "SELECT TABLE_NAME, COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMNPROPERTY(OBJECT_ID(QUOTENAME(TABLE_SCHEMA) + '.' + QUOTENAME(TABLE_NAME)), COLUMN_NAME, 'ISIDENTITY') = 1 AND TABLE_NAME ='" & Vetor_Tabela(Prc_Ctr_2_9) & "'"
                Prc_Rst.Open(Prc_Str,, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Prc_Str = String.Empty

                ' With no rows, the name is cleared so that an identity column from the previous
                ' table is not carried over.
                If Prc_Rst.RecordCount > 0 Then
                    'Pego o nome do campo de Chave, se houver, nos parametros...
                    '===========================================================
                    Associado_Coluna = Prc_Rst.Fields("COLUMN_NAME").Value
                Else
                    'Não Há Informações, portanto não há Chave Primária, Continue...
                    '===============================================================
                    Associado_Coluna = ""
                End If

                st_Status.Text = "Aguarde... Buscando Estrutura da Tabela."
                Application.DoEvents()
                If Prc_Rst.State = ADODB.ObjectStateEnum.adStateOpen Then Prc_Rst.Close()

                ' IS_NULLABLE is turned into the literal 'NOT NULL' or 'NULL' so it can go
                ' straight into column definitions. There is no ORDER BY, so columns come in
                ' whatever order the server returns them.
                Prc_Str = "SELECT COLUMN_NAME, " &
                              "DATA_TYPE, " &
                              "CASE WHEN IS_NULLABLE = 'NO' THEN 'NOT NULL' " &
                              "ELSE 'NULL' " &
                              "END AS IS_NULLABLE, " &
                              "CHARACTER_MAXIMUM_LENGTH, " &
                              "NUMERIC_PRECISION, " &
                              "NUMERIC_SCALE, " &
                              "COLUMN_DEFAULT " &
                              "FROM INFORMATION_SCHEMA.COLUMNS " &
                              "WHERE INFORMATION_SCHEMA.COLUMNS.TABLE_NAME='" & Vetor_Tabela(Prc_Ctr_2_9) & "'"

                Prc_Rst.Open(Prc_Str,, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Prc_Str = String.Empty

                ' Reset for each table, so a non-zero count from the previous table cannot make a
                ' missing table look present.
                CT_TB = 0
                If Prc_Rst.RecordCount > 0 Then
                    st_Status.Text = "Aguarde... Verificando se Tabela Existe."
                    Application.DoEvents()
                    ' Taken once per table. Later it is forced to 1 after the first column, so the
                    ' remaining columns are added with ALTER TABLE.
                    CT_TB = Busca_Count("INFORMATION_SCHEMA.TABLES", "INFORMATION_SCHEMA.TABLES.TABLE_NAME = '" & Vetor_Tabela(Prc_Ctr_2_9) & "'")

                    Do While Not Prc_Rst.EOF

                        '======================================================================================================================
                        'Retornando das Colunas o Nome do Campo, Tipo de Dado e Tamanho...
                        '=================================================================

                        Associado_Constraint = ""

                        ' Sized character and binary types carry their length, decimal and numeric
                        ' carry precision and scale, and every other type is written by name
                        ' alone.
                        Select Case Prc_Rst.Fields("DATA_TYPE").Value

                            Case Is = "varchar", "char", "nvarchar", "nchar", "varbinary", "binary"

                                ' Example: varchar with length 50 gives "varchar(50)"; a length of
                                ' -1 gives "varchar(max)".
                                Associado_Tipo_Dado =
                                    Prc_Rst.Fields("DATA_TYPE").Value & "(" &
                                    IIf(CLng(Prc_Rst.Fields("CHARACTER_MAXIMUM_LENGTH").Value) = -1, "max", Prc_Rst.Fields("CHARACTER_MAXIMUM_LENGTH").Value) & ")"

                            Case Is = "decimal", "numeric"

                                ' Example: precision 18 and scale 2 give "decimal(18, 2)".
                                Associado_Tipo_Dado =
                                    Prc_Rst.Fields("DATA_TYPE").Value & "(" &
                                    Prc_Rst.Fields("NUMERIC_PRECISION").Value & ", " &
                                    Prc_Rst.Fields("NUMERIC_SCALE").Value & ")"

                            Case Else
                                Associado_Tipo_Dado =
                                    Prc_Rst.Fields("DATA_TYPE").Value

                        End Select

                        ' Only the identity column gets the suffix. An empty Associado_Coluna
                        ' matches no column.
                        If Associado_Coluna <> "" Then
                            If Associado_Coluna = Prc_Rst.Fields("COLUMN_NAME").Value Then
                                Associado_Tipo_Dado = Associado_Tipo_Dado & " IDENTITY(1,1) "
                            End If
                        End If

                        st_Status.Text = "Aguarde... Montando Script de Atualização."
                        Application.DoEvents()

                        ' Cleared for each column, so each column is sent to CnBanco as its own
                        ' batch.
                        Prc_String = String.Empty
                        ' CT_TB > 0 treats the table as existing: missing columns are added and
                        ' existing ones are compared. Otherwise the table is created from this
                        ' column.
                        If CT_TB > 0 Then

                            Associado_Tabela = Prc_Rst.Fields("COLUMN_NAME").Value

                            'Aqui Verifico se houve alguma alteração de nome...
                            '==================================================
                            st_Status.Text = "Aguarde... Verificando Estrutura da Coluna de Dados."
                            Application.DoEvents()

                            ' A zero count for this table and column name means the column is
                            ' missing, so it is added with its type, its default when present (as
                            ' text read from the catalog), and its nullability.
                            If Busca_Count("INFORMATION_SCHEMA.COLUMNS",
                                "INFORMATION_SCHEMA.COLUMNS.TABLE_NAME = '" &
                                Vetor_Tabela(Prc_Ctr_2_9) &
                                "' AND INFORMATION_SCHEMA.COLUMNS.COLUMN_NAME = '" & Prc_Rst.Fields("COLUMN_NAME").Value & "'") <= 0 Then

                                Prc_String = Prc_String & "ALTER TABLE [dbo].[" & Vetor_Tabela(Prc_Ctr_2_9) & "]" & vbCrLf
                                If IsDBNull(Prc_Rst.Fields("COLUMN_DEFAULT").Value) Then
                                    Prc_String = Prc_String & "ADD [" & Prc_Rst.Fields("COLUMN_NAME").Value & "] " & Associado_Tipo_Dado & " " &
                                               Prc_Rst.Fields("IS_NULLABLE").Value & vbCrLf
                                Else
                                    Prc_String = Prc_String & "ADD [" & Prc_Rst.Fields("COLUMN_NAME").Value & "] " & Associado_Tipo_Dado & " DEFAULT " & Prc_Rst.Fields("COLUMN_DEFAULT").Value & " " &
                                               Prc_Rst.Fields("IS_NULLABLE").Value & vbCrLf
                                End If

                            Else
                                ' For a column that already exists, this call receives the source
                                ' type, the nullability, the default (empty when NULL), the table
                                ' and the column. A False result leads to ALTER COLUMN.
                                If Get_DataType_Coluna_Tabela_Local(Associado_Tipo_Dado,
                                           Prc_Rst.Fields("IS_NULLABLE").Value,
                                           IIf(IsDBNull(Prc_Rst.Fields("COLUMN_DEFAULT").Value), "", Prc_Rst.Fields("COLUMN_DEFAULT").Value),
                                           Vetor_Tabela(Prc_Ctr_2_9),
                                           Prc_Rst.Fields("COLUMN_NAME").Value,
                                           Associado_Constraint) = False Then

                                    Prc_String = Prc_String & "ALTER TABLE [dbo].[" & Vetor_Tabela(Prc_Ctr_2_9) & "]" & vbCrLf
                                    ' The IDENTITY(1,1) suffix is removed because ALTER COLUMN
                                    ' cannot set the identity property. The default is not part of
                                    ' ALTER COLUMN and is added through the separate constraint
                                    ' below.
                                    Prc_String = Prc_String & "ALTER COLUMN [" & Prc_Rst.Fields("COLUMN_NAME").Value & "] " & Replace(Associado_Tipo_Dado, " IDENTITY(1,1) ", "") & " " &
                                               Prc_Rst.Fields("IS_NULLABLE").Value & vbCrLf

                                    ' Trim skips a name made only of blanks. The constraint uses
                                    ' the source default text and goes into the same batch as the
                                    ' ALTER COLUMN.
                                    If Trim(Associado_Constraint) <> "" Then
                                        Prc_String = Prc_String & "ALTER TABLE [dbo].[" & Vetor_Tabela(Prc_Ctr_2_9) & "]" & vbCrLf
                                        Prc_String = Prc_String & "ADD CONSTRAINT " & Associado_Constraint & " DEFAULT " &
                                               Prc_Rst.Fields("COLUMN_DEFAULT").Value & " FOR " &
                                               Prc_Rst.Fields("COLUMN_NAME").Value & vbCrLf
                                    End If
                                End If
                            End If

                        Else

                            st_Status.Text = "Aguarde... Criando Script de Criação da Tabela."
                            Application.DoEvents()

                            ' If the column count is not zero, nothing is built for this column,
                            ' but CT_TB still becomes 1.
                            If Busca_Count("INFORMATION_SCHEMA.COLUMNS",
                                "INFORMATION_SCHEMA.COLUMNS.TABLE_NAME = '" &
                                Vetor_Tabela(Prc_Ctr_2_9) &
                                "' AND INFORMATION_SCHEMA.COLUMNS.COLUMN_NAME = '" & Prc_Rst.Fields("COLUMN_NAME").Value & "'") <= 0 Then
                                ' The table is created with only this column. Every later column
                                ' of the same table goes to the ALTER TABLE ADD branch.
                                Prc_String = Prc_String & "CREATE TABLE [dbo].[" & Vetor_Tabela(Prc_Ctr_2_9) & "]" & vbCrLf
                                Prc_String = Prc_String & "(" & vbCrLf

                                If IsDBNull(Prc_Rst.Fields("COLUMN_DEFAULT").Value) Then
                                    Prc_String = Prc_String & "[" & Prc_Rst.Fields("COLUMN_NAME").Value & "] " & Associado_Tipo_Dado & " " &
                                               Prc_Rst.Fields("IS_NULLABLE").Value & vbCrLf
                                Else
                                    Prc_String = Prc_String & "[" & Prc_Rst.Fields("COLUMN_NAME").Value & "] " & Associado_Tipo_Dado & " DEFAULT " &
                                                    Prc_Rst.Fields("COLUMN_DEFAULT").Value & " " & Prc_Rst.Fields("IS_NULLABLE").Value & vbCrLf
                                End If

                                Prc_String = Prc_String & ")" & vbCrLf
                            End If

                            ' Example: for a table T missing on the target, with columns Id
                            ' (identity int, not null) and then Nome (varchar(50), null), the
                            ' first column gives CREATE TABLE [dbo].[T] ([Id] int IDENTITY(1,1)
                            ' NOT NULL) and the second gives ALTER TABLE [dbo].[T] ADD [Nome]
                            ' varchar(50) NULL.
                            CT_TB = 1

                        End If

                        ' A blank string means nothing to change. In every branch the recordset
                        ' moves forward exactly once, so the loop reaches EOF.
                        If Trim(Prc_String) <> "" Then
                            Try
                                st_Status.Text = "Aguarde... Atualizando Tabela Local - " & Vetor_Tabela(Prc_Ctr_2_9)
                                Application.DoEvents()
                                ' A rejected statement is swallowed by the catch, so the next
                                ' column is still processed.
                                CnBanco.Execute(Prc_String)
                                Prc_Rst.MoveNext()

                            Catch ex As Exception
                                Prc_Rst.MoveNext()
                            End Try
                        Else
                            Prc_Rst.MoveNext()
                        End If
                    Loop
                End If
            Next

            ' Primary keys are created only after every table's columns exist, and before any
            ' foreign key, because a foreign key needs the referenced key on its parent table.
            For Prc_Ctr_2_9 = 0 To Vetor_Tabela.Length - 1

                st_Status.Text = "Aguarde... Buscando Chaves [PKs]."
                Application.DoEvents()
                If Prc_Rst.State = ADODB.ObjectStateEnum.adStateOpen Then Prc_Rst.Close()

                ' Rows are ordered by ORDINAL_POSITION so the key columns are listed in key order.
                Prc_Str = "SELECT DISTINCT " &
                              "INFORMATION_SCHEMA.TABLE_CONSTRAINTS.TABLE_NAME, " &
                              "INFORMATION_SCHEMA.TABLE_CONSTRAINTS.CONSTRAINT_NAME, " &
                              "INFORMATION_SCHEMA.TABLE_CONSTRAINTS.CONSTRAINT_TYPE, " &
                              "INFORMATION_SCHEMA.KEY_COLUMN_USAGE.COLUMN_NAME, " &
                              "INFORMATION_SCHEMA.KEY_COLUMN_USAGE.ORDINAL_POSITION " &
                              "FROM INFORMATION_SCHEMA.TABLE_CONSTRAINTS " &
                              "INNER JOIN INFORMATION_SCHEMA.KEY_COLUMN_USAGE " &
                              "ON INFORMATION_SCHEMA.TABLE_CONSTRAINTS.CONSTRAINT_NAME = INFORMATION_SCHEMA.KEY_COLUMN_USAGE.CONSTRAINT_NAME " &
                              "WHERE INFORMATION_SCHEMA.TABLE_CONSTRAINTS.TABLE_NAME = '" &
                             Vetor_Tabela(Prc_Ctr_2_9) & "' AND " &
                             "INFORMATION_SCHEMA.TABLE_CONSTRAINTS.CONSTRAINT_TYPE = 'PRIMARY KEY' " &
                             "ORDER BY INFORMATION_SCHEMA.KEY_COLUMN_USAGE.ORDINAL_POSITION"
                Prc_Rst.Open(Prc_Str,, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Prc_Str = String.Empty

                If Prc_Rst.RecordCount > 0 Then
                    ' The constraint name comes from the first row. A zero count means the key is
                    ' missing, and it is then built from all rows.
                    If Busca_Count("INFORMATION_SCHEMA.TABLE_CONSTRAINTS",
                                  "INFORMATION_SCHEMA.TABLE_CONSTRAINTS.CONSTRAINT_NAME = '" & Prc_Rst.Fields("CONSTRAINT_NAME").Value & "'") <= 0 Then

                        'Verifica se deve Criar as Chaves Primárias...
                        '=============================================
                        st_Status.Text = "Aguarde... Criando Chaves da Tabela [PKs]."
                        Application.DoEvents()

                        Prc_String = String.Empty
                        Prc_String = Prc_String & "ALTER TABLE [dbo].[" & Vetor_Tabela(Prc_Ctr_2_9) & "]" & vbCrLf
                        ' Always written as CLUSTERED with ASC columns; the code reads no other
                        ' key properties from the source.
                        Prc_String = Prc_String & "ADD CONSTRAINT [" & Prc_Rst.Fields("CONSTRAINT_NAME").Value & "] PRIMARY KEY CLUSTERED " & vbCrLf

                        Prc_String = Prc_String & "(" & vbCrLf
                        Do While Not Prc_Rst.EOF

                            Prc_String = Prc_String & "[" & Prc_Rst.Fields("COLUMN_NAME").Value & "] ASC,"
                            Prc_Rst.MoveNext()

                        Loop
                        ' Removes the trailing comma left by the loop. Example: key columns A and
                        ' B give ([A] ASC,[B] ASC).
                        If Microsoft.VisualBasic.Right(Prc_String, 1) = "," Then
                            Prc_String = Microsoft.VisualBasic.Mid(Prc_String, 1, Microsoft.VisualBasic.Len(Prc_String) - 1)
                        End If
                        Prc_String = Prc_String & ")" & vbCrLf

                        ' Failures are ignored: a key that cannot be created is left out, and the
                        ' pass continues with the next table.
                        Try
                            CnBanco.Execute(Prc_String)
                        Catch iErro As Exception

                        End Try

                    End If
                End If
            Next

            ' Runs after every primary key pass has finished, so a table can reference any table
            ' in the list, whatever its position.
            For Prc_Ctr_2_9 = 0 To Vetor_Tabela.Length - 1

                st_Status.Text = "Aguarde... Buscando Chaves [FKs]."
                Application.DoEvents()
                If Prc_Rst.State = ADODB.ObjectStateEnum.adStateOpen Then Prc_Rst.Close()

                ' Pairs each child key column with the parent column at the same ORDINAL_POSITION.
                ' Ordering by constraint name and then ordinal keeps the rows of each multi-column
                ' key together and in order.
                Prc_Str = "SELECT " &
                              "TBL_FILHO.CONSTRAINT_NAME AS 'FK_NOME', " &
                              "TBL_FILHO.TABLE_NAME AS 'TBL_FILHO', " &
                              "TBL_PAI.TABLE_NAME AS 'TBL_PAI', " &
                              "TBL_FILHO.COLUMN_NAME AS 'TBL_FILHO_COLUNA', " &
                              "TBL_PAI.COLUMN_NAME AS 'TBL_PAI_COLUNA' " &
                              "FROM INFORMATION_SCHEMA.REFERENTIAL_CONSTRAINTS CHAVE " &
                              "JOIN INFORMATION_SCHEMA.KEY_COLUMN_USAGE TBL_FILHO " &
                                  "ON TBL_FILHO.CONSTRAINT_CATALOG = CHAVE.CONSTRAINT_CATALOG " &
                                  "AND TBL_FILHO.CONSTRAINT_SCHEMA = CHAVE.CONSTRAINT_SCHEMA " &
                                  "AND TBL_FILHO.CONSTRAINT_NAME = CHAVE.CONSTRAINT_NAME " &
                              "JOIN INFORMATION_SCHEMA.KEY_COLUMN_USAGE TBL_PAI " &
                                  "ON TBL_PAI.CONSTRAINT_CATALOG = CHAVE.UNIQUE_CONSTRAINT_CATALOG " &
                                  "AND TBL_PAI.CONSTRAINT_SCHEMA = CHAVE.UNIQUE_CONSTRAINT_SCHEMA " &
                                  "AND TBL_PAI.CONSTRAINT_NAME = CHAVE.UNIQUE_CONSTRAINT_NAME " &
                                  "AND TBL_PAI.ORDINAL_POSITION = TBL_FILHO.ORDINAL_POSITION " &
                              "WHERE TBL_FILHO.TABLE_NAME = '" & Vetor_Tabela(Prc_Ctr_2_9) & "' " &
                              "ORDER BY TBL_FILHO.CONSTRAINT_NAME, TBL_FILHO.ORDINAL_POSITION"

                Prc_Rst.Open(Prc_Str,, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Prc_Str = String.Empty

                If Prc_Rst.RecordCount > 0 Then

                    'Verifica se Cria as Chaves Estrangeiras...
                    '==========================================
                    Do While Not Prc_Rst.EOF

                        ' A zero count for the key name means the key is missing. Busca_Count is
                        ' not inside a Try here, so an error from it ends the whole method through
                        ' the outer catch.
                        If Busca_Count("INFORMATION_SCHEMA.TABLE_CONSTRAINTS",
                                      "INFORMATION_SCHEMA.TABLE_CONSTRAINTS.CONSTRAINT_NAME = '" & Prc_Rst.Fields("FK_NOME").Value & "'") <= 0 Then
                            st_Status.Text = "Aguarde... Criando Chaves da Tabela [FKs]."
                            Application.DoEvents()

                            Prc_String = String.Empty
                            Prc_String = Prc_String & "ALTER TABLE [dbo].[" & Vetor_Tabela(Prc_Ctr_2_9) & "] WITH CHECK " & vbCrLf
                            Dim FK_Nome As String = Prc_Rst.Fields("FK_NOME").Value
                            Dim FK_Pai As String = Prc_Rst.Fields("TBL_PAI").Value
                            Dim FK_Colunas_Filho As String = ""
                            Dim FK_Colunas_Pai As String = ""
                            ' Reads every consecutive row of the same key and stops on the next
                            ' key's first row or at EOF. That is why the outer loop does not move
                            ' forward again in this branch.
                            Do While Not Prc_Rst.EOF
                                If Prc_Rst.Fields("FK_NOME").Value <> FK_Nome Then Exit Do
                                ' Example: rows A to P1 and B to P2 of one key give ([A],[B])
                                ' REFERENCES [dbo].[P] ([P1],[P2]).
                                FK_Colunas_Filho = FK_Colunas_Filho & IIf(FK_Colunas_Filho = "", "", ",") & "[" & Prc_Rst.Fields("TBL_FILHO_COLUNA").Value & "]"
                                FK_Colunas_Pai = FK_Colunas_Pai & IIf(FK_Colunas_Pai = "", "", ",") & "[" & Prc_Rst.Fields("TBL_PAI_COLUNA").Value & "]"
                                Prc_Rst.MoveNext()
                            Loop
                            ' WITH CHECK makes SQL Server check rows already in the child table.
                            ' The key always gets NO ACTION for update and delete.
                            Prc_String = Prc_String & "ADD CONSTRAINT [" & FK_Nome & "] FOREIGN KEY " &
                                         "(" & FK_Colunas_Filho & ") REFERENCES [dbo].[" &
                                         FK_Pai & "] (" & FK_Colunas_Pai & ") " &
                                         "ON UPDATE NO ACTION ON DELETE NO ACTION" & vbCrLf
                            Try
                                CnBanco.Execute(Prc_String)
                            Catch iErro As Exception
                            End Try

                        Else
                            ' An existing key is skipped one row at a time, so a multi-column key
                            ' is looked up once for each of its column rows.
                            Prc_Rst.MoveNext()

                        End If
                    Loop
                End If
            Next

            'Verifica se Atualiza as Trigger's das Tabelas...
            '================================================
            For Prc_Ctr_2_9 = 0 To Vetor_Tabela.Length - 1
                ' Each table has its own Try. An error stops the remaining triggers of that table
                ' only, and the next table still runs.
                Try
                    st_Status.Text = "Aguarde... Buscando Gatilhos."
                    Application.DoEvents()

                    If Prc_Rst.State = ADODB.ObjectStateEnum.adStateOpen Then Prc_Rst.Close()
                    ' Reads each trigger's name and full definition text from sys.sql_modules on
                    ' the source, matched to its parent table by name.
                    Prc_Str = "SELECT OBJ.NAME AS NOME_TRIGGER, " &
                                          "TRG.DEFINITION, " &
                                          "TBL.NAME " &
                                          "FROM " &
                                          "SYS.SQL_MODULES TRG, " &
                                          "SYS.TRIGGERS OBJ, " &
                                          "SYS.TABLES TBL " &
                                          "WHERE " &
                                          "TRG.OBJECT_ID = OBJ.OBJECT_ID AND " &
                                          "OBJ.PARENT_ID = TBL.OBJECT_ID AND " &
                                          "TBL.NAME = '" & Vetor_Tabela(Prc_Ctr_2_9) & "'"

                    Prc_Rst.Open(Prc_Str,, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    Prc_Str = String.Empty

                    Dim CT_CS As Long = 0
                    If Prc_Rst.RecordCount > 0 Then
                        Do While Not Prc_Rst.EOF
                            ' The count is taken from each trigger's name and decides between
                            ' ALTER and CREATE for that trigger.
                            CT_CS = Busca_Count("SYS.TRIGGERS",
                                "NAME = '" & Prc_Rst.Fields("NOME_TRIGGER").Value & "'")

                            If CT_CS > 0 Then
                                st_Status.Text = "Aguarde... Atualizando Gatilho."
                                Application.DoEvents()
                                ' Leading blanks and comments are skipped, then the six characters
                                ' of the word CREATE are replaced by ALTER or CREATE.
                                ' Example: "CREATE TRIGGER t ..." becomes "ALTER  TRIGGER t ...".
                                CnBanco.Execute(Troca_Comando_Definicao(CStr(Prc_Rst.Fields("DEFINITION").Value), "ALTER"))
                            Else
                                st_Status.Text = "Aguarde... Criando Gatilho."
                                Application.DoEvents()
                                CnBanco.Execute(Troca_Comando_Definicao(CStr(Prc_Rst.Fields("DEFINITION").Value), "CREATE"))
                            End If

                            Prc_Rst.MoveNext()
                        Loop
                    End If
                Catch ex As Exception
                    'Erro aqui...
                End Try
            Next

            'Verifica se Atualiza as Propriedades.
            '=====================================
            For Prc_Ctr_2_9 = 0 To Vetor_Tabela.Length - 1
                Try
                    st_Status.Text = "Aguarde... Buscando Properties."
                    Application.DoEvents()

                    If Prc_Rst.State = ADODB.ObjectStateEnum.adStateOpen Then Prc_Rst.Close()
                    ' The LEFT JOIN keeps every user column, and the IS NOT NULL filter then
                    ' removes those without an MS_Description, so only described columns remain.
                    Prc_Str = "SELECT " &
                                  "OBJECT_NAME(SYS.COLUMNS.OBJECT_ID) AS NOME_TABELA, " &
                                  "SYS.COLUMNS.NAME AS NOME_COLUNA, " &
                                  "SYS.EXTENDED_PROPERTIES.VALUE AS DESCRICAO " &
                                  "FROM SYS.COLUMNS LEFT OUTER JOIN " &
                                  "SYS.EXTENDED_PROPERTIES ON " &
                                  "SYS.EXTENDED_PROPERTIES.MAJOR_ID = SYS.COLUMNS.OBJECT_ID AND " &
                                  "SYS.EXTENDED_PROPERTIES.MINOR_ID = SYS.COLUMNS.COLUMN_ID AND " &
                                  "SYS.EXTENDED_PROPERTIES.NAME = 'MS_DESCRIPTION' " &
                                  "WHERE OBJECTPROPERTY(SYS.COLUMNS.OBJECT_ID, 'ISMSSHIPPED')=0 AND " &
                                  "OBJECT_NAME(SYS.COLUMNS.OBJECT_ID) = '" & Vetor_Tabela(Prc_Ctr_2_9) & "' AND " &
                                  "SYS.EXTENDED_PROPERTIES.VALUE IS NOT NULL " &
                                  "ORDER BY OBJECT_NAME(SYS.COLUMNS.OBJECT_ID), SYS.COLUMNS.COLUMN_ID"

                    Prc_Rst.Open(Prc_Str,, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    Prc_Str = String.Empty

                    If Prc_Rst.RecordCount > 0 Then
                        Do While Not Prc_Rst.EOF
                            st_Status.Text = "Aguarde... Criando Propriedades ."
                            Application.DoEvents()
                            Try
                                ' Single quotes in the description are doubled so the text stays
                                ' inside the N'...' literal. sp_addextendedproperty raises an
                                ' error when the property already exists, and the catch only moves
                                ' on, so a description already on the target is not changed.
                                CnBanco.Execute("EXEC sys.sp_addextendedproperty @name=N'MS_Description', @value=N'" & Replace(CStr(Prc_Rst.Fields("DESCRICAO").Value), "'", "''") & "' , " &
                                                                "@level0type=N'SCHEMA',@level0name=N'dbo', " &
                                                                "@level1type=N'TABLE',@level1name=N'" & Vetor_Tabela(Prc_Ctr_2_9) & "', " &
                                                                "@level2type=N'COLUMN',@level2name=N'" & Prc_Rst.Fields("NOME_COLUNA").Value & "'")
                                Prc_Rst.MoveNext()
                            Catch ex As Exception
                                Prc_Rst.MoveNext()
                            End Try
                        Loop
                    End If
                Catch ex As Exception
                    'Erro aqui...
                End Try
            Next

            'Atualiza as Views 's.
            '=====================
            For Prc_Ctr_2_9 = 0 To Vetor_View.Length - 1
                Try
                    st_Status.Text = "Aguarde... Buscando Tabelas Views."
                    Application.DoEvents()

                    If Prc_Rst.State = ADODB.ObjectStateEnum.adStateOpen Then Prc_Rst.Close()
                    Prc_Str = "SELECT OBJ.NAME, " &
                          "TRG.DEFINITION " &
                          "FROM SYS.SQL_MODULES TRG, " &
                          "SYS.VIEWS OBJ " &
                          "WHERE TRG.OBJECT_ID = OBJ.OBJECT_ID AND " &
                          "OBJ.NAME = '" & Vetor_View(Prc_Ctr_2_9) & "'"

                    Prc_Rst.Open(Prc_Str,, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    Prc_Str = String.Empty

                    ' A view name with no row in sys.views on the source is skipped.
                    If Prc_Rst.RecordCount > 0 Then

                        Dim CT_ES As Long
                        ' A non-zero count selects ALTER, and zero selects CREATE.
                        CT_ES = Busca_Count("INFORMATION_SCHEMA.VIEWS",
                                  "INFORMATION_SCHEMA.VIEWS.TABLE_NAME = '" & Vetor_View(Prc_Ctr_2_9) & "'")

                        If CT_ES > 0 Then
                            st_Status.Text = "Aguarde... Atualizando Tabela - Views."
                            Application.DoEvents()
                            ' As with triggers, the word CREATE after leading blanks and comments
                            ' is replaced.
                            CnBanco.Execute(Troca_Comando_Definicao(CStr(Prc_Rst.Fields("DEFINITION").Value), "ALTER"))
                        Else
                            st_Status.Text = "Aguarde... Criando Tabela - Views."
                            Application.DoEvents()
                            CnBanco.Execute(Troca_Comando_Definicao(CStr(Prc_Rst.Fields("DEFINITION").Value), "CREATE"))
                        End If

                    End If
                Catch ex As Exception
                    'Erro aqui...
                End Try
            Next

            If Prc_Rst.State = ADODB.ObjectStateEnum.adStateOpen Then Prc_Rst.Close()
            Prc_Rst = Nothing

            ' Restores the form once every pass has finished.
            btn_OK.Enabled = True
            Me.Cursor = Cursors.Default
            st_Status.Text = "Pronto."

        Catch ex As Exception
            ' Reached on an error outside the per-object catches. The passes not yet run are
            ' skipped, the button and cursor are restored, and the message and method name go to
            ' Trata_Erros.
            btn_OK.Enabled = True
            Me.Cursor = Cursors.Default
            Call Trata_Erros(ex.Message & vbCrLf &
                             "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Returns Definicao with its first token replaced by Comando and a space. It expects that
    ''' token, after any leading blanks and comments, to be the six-letter word CREATE; whatever six
    ''' characters are there get dropped. Leading comments are also left out of the result.
    ''' </summary>
    Private Function Troca_Comando_Definicao(ByVal Definicao As String, ByVal Comando As String) As String
        Dim Pos As Integer = 0
        Do While Pos < Definicao.Length
            If Char.IsWhiteSpace(Definicao(Pos)) Then
                Pos += 1
            ElseIf String.CompareOrdinal(Definicao, Pos, "--", 0, 2) = 0 Then
                ' A line comment runs to the next line feed. If there is none, Pos moves to the
                ' end.
                Dim Fim As Integer = Definicao.IndexOf(ControlChars.Lf, Pos)
                Pos = If(Fim < 0, Definicao.Length, Fim + 1)
            ElseIf String.CompareOrdinal(Definicao, Pos, "/*", 0, 2) = 0 Then
                Dim Fim As Integer = Definicao.IndexOf("*/", Pos + 2, StringComparison.Ordinal)
                Pos = If(Fim < 0, Definicao.Length, Fim + 2)
            Else
                Exit Do
            End If
        Loop
        ' Math.Min keeps Substring in range, so a definition of only blanks returns Comando and a
        ' space. Example: "-- x" & vbLf & "CREATE VIEW v AS SELECT 1" stops at Pos 5 and returns
        ' "ALTER  VIEW v AS SELECT 1".
        Return Comando & " " & Definicao.Substring(Math.Min(Pos + 6, Definicao.Length))
    End Function

End Class
