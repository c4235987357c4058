' Stand-in for SAP Crystal Reports' report engine (CrystalDecisions.CrystalReports.Engine).
' Crystal Reports can't be had here and the commit's report files (.lay) are blank placeholders: a ReportDocument
' only keeps what the program hands it (report path, selection formula, formula fields, parameters,
' logon), the CrystalReportViewer stand-in shows that, and ExportToDisk writes it out as plain text.
' No data is read and nothing is laid out: a report job's result is the formula its code computed.
Imports System.Text
Imports System.Text.RegularExpressions
Imports CrystalDecisions.Shared

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Implements IDisposable

        Private _fileName As String = ""
        Private ReadOnly _logon As New ConnectionInfo
        Private ReadOnly _logonTabelas As New Dictionary(Of String, TableLogOnInfo)(StringComparer.OrdinalIgnoreCase)

        Public ReadOnly Property DataDefinition As New DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFields
        Public ReadOnly Property Subreports As New Subreports
        Public Property Name As String = ""
        Public Property RecordSelectionFormula As String = ""
        Public Property IsLoaded As Boolean

        ''' <summary>The report file; setting it loads it, as in Crystal.</summary>
        Public Property FileName As String
            Get
                Return _fileName
            End Get
            Set(value As String)
                Load(value)
            End Set
        End Property

        Public ReadOnly Property FilePath As String
            Get
                Return _fileName
            End Get
        End Property

        ''' <summary>The tables the report reads: here, the ones its formulas name ({TABLE.FIELD}).</summary>
        Public ReadOnly Property Database As Database
            Get
                Dim nomes As New List(Of String)
                Dim formulas As New List(Of String) From {RecordSelectionFormula, DataDefinition.RecordSelectionFormula}
                For Each campo As FormulaFieldDefinition In DataDefinition.FormulaFields
                    formulas.Add(campo.Text)
                Next
                For Each formula In formulas
                    For Each m As Match In Regex.Matches(If(formula, ""), "\{([A-Za-z_][A-Za-z0-9_]*)\.[A-Za-z0-9_]+\}")
                        If Not nomes.Contains(m.Groups(1).Value, StringComparer.OrdinalIgnoreCase) Then nomes.Add(m.Groups(1).Value)
                    Next
                Next
                Dim tabelas As New Tables
                For Each nome In nomes
                    If Not _logonTabelas.ContainsKey(nome) Then _logonTabelas(nome) = New TableLogOnInfo With {.TableName = nome}
                    tabelas.Add(New Table(nome, _logonTabelas))
                Next
                Return New Database(tabelas)
            End Get
        End Property

        Public ReadOnly Property LogOn As ConnectionInfo
            Get
                Return _logon
            End Get
        End Property

        ''' <summary>
        ''' Load only records the path and sets IsLoaded, and no file is opened, so a missing or
        ''' unreadable report path raises nothing here, while Crystal's Load throws for a file it
        ''' cannot open.
        ''' </summary>
        Public Sub Load(filename As String)
            _fileName = If(filename, "")
            IsLoaded = True
        End Sub

        ''' <summary>
        ''' Only the report-level logon is set here, and the per-table logons that Database hands
        ''' out keep their own values, whereas Crystal's SetDatabaseLogon applies the logon to the
        ''' report's tables.
        ''' </summary>
        Public Sub SetDatabaseLogon(user As String, password As String)
            _logon.UserID = user
            _logon.Password = password
        End Sub

        Public Sub SetDatabaseLogon(user As String, password As String, server As String, database As String)
            SetDatabaseLogon(user, password)
            _logon.ServerName = server
            _logon.DatabaseName = database
        End Sub

        Public Sub SetParameterValue(name As String, val As Object)
            Dim campo = ParameterFields.Find(name)
            ' An unknown parameter name is added as a new field in this stub, where Crystal throws
            ' for a name the report does not define.
            If campo Is Nothing Then
                campo = New ParameterField With {.Name = name}
                ParameterFields.Add(campo)
            End If
            campo.CurrentValue = val
        End Sub

        Public Sub ExportToDisk(formatType As ExportFormatType, fileName As String)
            ' formatType is ignored: every format writes the Descricao text as UTF-8.
            IO.File.WriteAllText(fileName, Descricao(), Encoding.UTF8)
        End Sub

        Public Sub Close()
            IsLoaded = False
        End Sub

        ''' <summary>
        ''' Dispose does nothing here, and Close only clears IsLoaded, so nothing is released,
        ''' unlike Crystal, which frees the report's resources.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>What the program handed this report, as the viewer shows it.</summary>
        Public Function Descricao() As String
            Dim texto As New StringBuilder
            texto.AppendLine("Relatório: " & _fileName)
            texto.AppendLine("Fórmula de seleção: " & If(RecordSelectionFormula <> "", RecordSelectionFormula, DataDefinition.RecordSelectionFormula))
            texto.AppendLine("Campos de fórmula:")
            For Each campo As FormulaFieldDefinition In DataDefinition.FormulaFields
                texto.AppendLine("  " & campo.Name & " = " & campo.Text)
            Next
            texto.AppendLine("Parâmetros:")
            For Each parametro As ParameterField In ParameterFields
                texto.AppendLine("  " & parametro.Name & " = " & Convert.ToString(parametro.CurrentValue))
            Next
            texto.AppendLine("Logon: usuário " & _logon.UserID & ", servidor " & _logon.ServerName & ", banco " & _logon.DatabaseName)
            For Each tabela As KeyValuePair(Of String, TableLogOnInfo) In _logonTabelas
                Dim cn = tabela.Value.ConnectionInfo
                texto.AppendLine("  " & tabela.Key & ": usuário " & cn.UserID & ", servidor " & cn.ServerName & ", banco " & cn.DatabaseName)
            Next
            Return texto.ToString
        End Function

    End Class

    Public Class DataDefinition
        Public Property RecordSelectionFormula As String = ""
        Public ReadOnly Property FormulaFields As New FormulaFieldDefinitions
    End Class

    Public Class FormulaFieldDefinition
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public ReadOnly Property Name As String
        Public Property Text As String = ""
        Public ReadOnly Property FormulaName As String
            Get
                Return "{@" & Name & "}"
            End Get
        End Property
    End Class

    ''' <summary>A report's formula fields. With no report file to define them, Item creates the field it is asked for.</summary>
    Public Class FormulaFieldDefinitions
        Implements IEnumerable

        Private ReadOnly _campos As New List(Of FormulaFieldDefinition)

        Default Public ReadOnly Property Item(name As String) As FormulaFieldDefinition
            Get
                Dim campo = _campos.FirstOrDefault(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
                If campo Is Nothing Then
                    campo = New FormulaFieldDefinition(name)
                    _campos.Add(campo)
                End If
                Return campo
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As FormulaFieldDefinition
            Get
                Return _campos(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _campos.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _campos.ToList.GetEnumerator
        End Function
    End Class

    Public Class Database
        Public Sub New(tabelas As Tables)
            Me.Tables = tabelas
        End Sub
        Public ReadOnly Property Tables As Tables
    End Class

    Public Class Tables
        Inherits List(Of Table)
    End Class

    Public Class Table
        Private ReadOnly _logons As Dictionary(Of String, TableLogOnInfo)

        Friend Sub New(nome As String, logons As Dictionary(Of String, TableLogOnInfo))
            Name = nome
            _logons = logons
        End Sub

        Public ReadOnly Property Name As String

        Public ReadOnly Property LogOnInfo As TableLogOnInfo
            Get
                Return _logons(Name)
            End Get
        End Property

        Public Sub ApplyLogOnInfo(logOnInfo As TableLogOnInfo)
            logOnInfo.TableName = Name
            _logons(Name) = logOnInfo
        End Sub
    End Class

    Public Class Subreports
        Inherits List(Of ReportDocument)

        Default Public Overloads ReadOnly Property Item(name As String) As ReportDocument
            Get
                Return Me.First(Function(r) String.Equals(r.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

End Namespace
