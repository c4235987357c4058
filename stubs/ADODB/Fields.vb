' Stand-in for ADODB.Fields / ADODB.Field: the columns of a Recordset's current row (names looked up case-insensitively).

Public Class Fields
    Implements IEnumerable

    Private ReadOnly _rs As Recordset
    Private ReadOnly _lista As New List(Of Field)

    Friend Sub New(ByVal rs As Recordset, ByVal tabela As DataTable)
        _rs = rs
        For Each c As DataColumn In tabela.Columns
            _lista.Add(New Field(rs, c))
        Next
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _lista.Count
        End Get
    End Property

    ''' <summary>By position or by name, as rs.Fields(0), rs.Fields("CD_X"), rs!CD_X.</summary>
    Default Public ReadOnly Property Item(ByVal Index As Object) As Field
        Get
            If TypeOf Index Is String Then
                Dim nome As String = CStr(Index)
                For Each f As Field In _lista
                    If String.Equals(f.Name, nome, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
                ' An unknown name throws IndexOutOfRangeException here. ADO raises error 3265 with
                ' this text, which reaches .NET as a COMException, so a Catch for COMException
                ' will not catch this one.
                Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal. (" & nome & ")")
            End If
            Dim i As Integer = CInt(Index)
            If i < 0 OrElse i >= _lista.Count Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal. (" & i & ")")
            Return _lista(i)
        End Get
    End Property

    Public Sub Refresh()
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _lista.GetEnumerator()
    End Function

End Class

Public Class Field
    Implements IConvertible

    Private ReadOnly _rs As Recordset
    Private ReadOnly _coluna As DataColumn

    Friend Sub New(ByVal rs As Recordset, ByVal coluna As DataColumn)
        _rs = rs
        _coluna = coluna
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return _coluna.ColumnName
        End Get
    End Property

    Public Property Value As Object
        Get
            Return _rs.LerValor(_coluna)
        End Get
        Set(ByVal v As Object)
            _rs.GravarValor(_coluna, v)
        End Set
    End Property

    Public ReadOnly Property OriginalValue As Object
        Get
            Return _rs.LerOriginal(_coluna)
        End Get
    End Property

    Public ReadOnly Property UnderlyingValue As Object
        Get
            ' Returns the same value as OriginalValue. ADO's UnderlyingValue reads the value the
            ' database currently holds, which can differ after another connection changes the row.
            Return _rs.LerOriginal(_coluna)
        End Get
    End Property

    Public ReadOnly Property ActualSize As Integer
        Get
            Dim v As Object = Value
            If IsDBNull(v) Then Return 0
            If TypeOf v Is String Then Return CStr(v).Length
            If TypeOf v Is Byte() Then Return DirectCast(v, Byte()).Length
            Return DefinedSize
        End Get
    End Property

    Public ReadOnly Property DefinedSize As Integer
        Get
            If _coluna.MaxLength > 0 Then Return _coluna.MaxLength
            Select Case Type
                Case DataTypeEnum.adSmallInt, DataTypeEnum.adBoolean : Return 2
                Case DataTypeEnum.adInteger, DataTypeEnum.adSingle : Return 4
                Case DataTypeEnum.adBigInt, DataTypeEnum.adDouble, DataTypeEnum.adDBTimeStamp, DataTypeEnum.adCurrency : Return 8
                Case DataTypeEnum.adNumeric : Return 19
                Case Else : Return Integer.MaxValue
            End Select
        End Get
    End Property

    ''' <summary>The ADO type SQL Server's provider reports for the column (smallint stands for bit).</summary>
    Public ReadOnly Property Type As DataTypeEnum
        Get
            Select Case System.Type.GetTypeCode(_coluna.DataType)
                Case TypeCode.Int16 : Return DataTypeEnum.adBoolean
                Case TypeCode.Int32 : Return DataTypeEnum.adInteger
                Case TypeCode.Int64 : Return DataTypeEnum.adBigInt
                Case TypeCode.Byte : Return DataTypeEnum.adUnsignedTinyInt
                Case TypeCode.Single : Return DataTypeEnum.adSingle
                Case TypeCode.Double : Return DataTypeEnum.adDouble
                Case TypeCode.Decimal : Return DataTypeEnum.adNumeric
                Case TypeCode.DateTime : Return DataTypeEnum.adDBTimeStamp
                Case TypeCode.Boolean : Return DataTypeEnum.adBoolean
                Case TypeCode.String, TypeCode.Char : Return DataTypeEnum.adVarChar
                Case Else
                    If _coluna.DataType Is GetType(Byte()) Then Return DataTypeEnum.adVarBinary
                    If _coluna.DataType Is GetType(Guid) Then Return DataTypeEnum.adGUID
                    Return DataTypeEnum.adVariant
            End Select
        End Get
    End Property

    Public ReadOnly Property Precision As Byte
        Get
            ' Fixed at 18 for every numeric column and 0 otherwise, whereas ADO reports the
            ' column's declared precision.
            Return If(Type = DataTypeEnum.adNumeric, CByte(18), CByte(0))
        End Get
    End Property

    Public ReadOnly Property NumericScale As Byte
        Get
            ' Always 0, whereas ADO reports the column's declared scale, for example 2 for a
            ' numeric(18,2) column.
            Return 0
        End Get
    End Property


    ' As ADO's Field (whose default member is Value): rs!CD_X converts and compares as the value it holds.
    Public Shared Operator =(ByVal f As Field, ByVal v As Object) As Boolean
        Return CompilerServices.Operators.ConditionalCompareObjectEqual(f.Value, If(TypeOf v Is Field, DirectCast(v, Field).Value, v), False)
    End Operator
    Public Shared Operator <>(ByVal f As Field, ByVal v As Object) As Boolean
        Return Not f = v
    End Operator
    Public Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
        Return Convert.GetTypeCode(Value)
    End Function
    Public Function ToBoolean(p As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
        Return Convert.ToBoolean(Value, p)
    End Function
    Public Function ToChar(p As IFormatProvider) As Char Implements IConvertible.ToChar
        Return Convert.ToChar(Value, p)
    End Function
    Public Function ToSByte(p As IFormatProvider) As SByte Implements IConvertible.ToSByte
        Return Convert.ToSByte(Value, p)
    End Function
    Public Function ToByte(p As IFormatProvider) As Byte Implements IConvertible.ToByte
        Return Convert.ToByte(Value, p)
    End Function
    Public Function ToInt16(p As IFormatProvider) As Short Implements IConvertible.ToInt16
        Return Convert.ToInt16(Value, p)
    End Function
    Public Function ToUInt16(p As IFormatProvider) As UShort Implements IConvertible.ToUInt16
        Return Convert.ToUInt16(Value, p)
    End Function
    Public Function ToInt32(p As IFormatProvider) As Integer Implements IConvertible.ToInt32
        Return Convert.ToInt32(Value, p)
    End Function
    Public Function ToUInt32(p As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
        Return Convert.ToUInt32(Value, p)
    End Function
    Public Function ToInt64(p As IFormatProvider) As Long Implements IConvertible.ToInt64
        Return Convert.ToInt64(Value, p)
    End Function
    Public Function ToUInt64(p As IFormatProvider) As ULong Implements IConvertible.ToUInt64
        Return Convert.ToUInt64(Value, p)
    End Function
    Public Function ToSingle(p As IFormatProvider) As Single Implements IConvertible.ToSingle
        Return Convert.ToSingle(Value, p)
    End Function
    Public Function ToDouble(p As IFormatProvider) As Double Implements IConvertible.ToDouble
        Return Convert.ToDouble(Value, p)
    End Function
    Public Function ToDecimal(p As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
        Return Convert.ToDecimal(Value, p)
    End Function
    Public Function ToDateTime(p As IFormatProvider) As Date Implements IConvertible.ToDateTime
        Return Convert.ToDateTime(Value, p)
    End Function
    Public Overloads Function ToString(p As IFormatProvider) As String Implements IConvertible.ToString
        Return Convert.ToString(Value, p)
    End Function
    Public Function ToType(t As Type, p As IFormatProvider) As Object Implements IConvertible.ToType
        Return Convert.ChangeType(Value, t, p)
    End Function
End Class
