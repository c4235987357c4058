' Stand-in for ADODB.Command / Parameters / Parameter: text commands with positional ? markers, run over Npgsql.

Public Class Command

    Private _conexao As Connection
    Private ReadOnly _parametros As New Parameters()

    Public Property CommandText As String = ""
    Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText
    Public Property CommandTimeout As Integer = 30
    Public Property Prepared As Boolean

    Public Property ActiveConnection As Object
        Get
            Return _conexao
        End Get
        Set(ByVal value As Object)
            If value Is Nothing OrElse TypeOf value Is Connection Then
                _conexao = DirectCast(value, Connection)
            Else
                Dim cn As New Connection()
                cn.Open(CStr(value))
                _conexao = cn
            End If
        End Set
    End Property

    Public ReadOnly Property Parameters As Parameters
        Get
            Return _parametros
        End Get
    End Property

    Public Function CreateParameter(Optional ByVal Name As String = "", Optional ByVal Type As DataTypeEnum = DataTypeEnum.adEmpty, Optional ByVal Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional ByVal Size As Integer = 0, Optional ByVal Value As Object = Nothing) As Parameter
        Return New Parameter With {.Name = Name, .Type = Type, .Direction = Direction, .Size = Size, .Value = Value}
    End Function

    ''' <summary>Runs CommandText with the parameters bound to its ? markers in order.</summary>
    Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Parameters As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
        If _conexao Is Nothing Then Throw New InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
        If CommandType = CommandTypeEnum.adCmdStoredProc Then Throw New NotSupportedException("Stored procedures are not part of the PostgreSQL stand-in: " & CommandText)
        Dim valores As New List(Of Object)
        If Parameters IsNot Nothing AndAlso TypeOf Parameters Is Array Then
            For Each v As Object In DirectCast(Parameters, Array)
                valores.Add(v)
            Next
        Else
            ' Only each parameter's Value is sent. Type, Size and Direction are ignored, so output
            ' and return-value parameters are not filled in after Execute as they are in ADO.
            For Each p As Parameter In _parametros
                valores.Add(p.Value)
            Next
        End If
        Return _conexao.Executar(CommandText, valores, RecordsAffected, CommandTimeout)
    End Function

End Class

Public Class Parameters
    Implements IEnumerable

    Private ReadOnly _lista As New List(Of Parameter)

    Public Sub Append(ByVal [Object] As Object)
        _lista.Add(DirectCast([Object], Parameter))
    End Sub

    Public Sub Delete(ByVal Index As Object)
        _lista.Remove(Item(Index))
    End Sub

    ''' <summary>
    ''' Does nothing, whereas ADO asks the provider for the command's parameters. Here the
    ''' collection holds only what Append added.
    ''' </summary>
    Public Sub Refresh()
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _lista.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Object) As Parameter
        Get
            If TypeOf Index Is String Then Return _lista.First(Function(p) String.Equals(p.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
            Return _lista(CInt(Index))
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _lista.GetEnumerator()
    End Function

End Class

Public Class Parameter
    Public Property Name As String = ""
    Public Property Type As DataTypeEnum = DataTypeEnum.adEmpty
    Public Property Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput
    Public Property Size As Integer
    Public Property Value As Object
    Public Property Precision As Byte
    Public Property NumericScale As Byte
End Class
