' Stand-in for SAP Crystal Reports' shared types (CrystalDecisions.Shared): the logon info that
' the program hands a report, the export formats and the parameter fields. Plain data holders;
' see Engine.vb for what the stand-in does with them.
Namespace Global.CrystalDecisions.Shared

    Public Class ConnectionInfo
        Public Property IntegratedSecurity As Boolean
        Public Property ServerName As String = ""
        Public Property DatabaseName As String = ""
        Public Property UserID As String = ""
        Public Property Password As String = ""
    End Class

    Public Class TableLogOnInfo
        Public Property TableName As String = ""
        Public Property ConnectionInfo As New ConnectionInfo
    End Class

    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        HTML32 = 6
        HTML40 = 7
        ExcelRecord = 8
        Text = 9
        CharacterSeparatedValues = 10
        TabSeperatedText = 11
        EditableRTF = 12
        Xml = 13
        RPTR = 14
        ExcelWorkbook = 15
    End Enum

    Public Class ParameterField
        Public Property Name As String = ""
        Public Property CurrentValue As Object
    End Class

    Public Class ParameterFields
        Inherits List(Of ParameterField)

        Public Overloads Function Find(name As String) As ParameterField
            Return Me.FirstOrDefault(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

End Namespace
