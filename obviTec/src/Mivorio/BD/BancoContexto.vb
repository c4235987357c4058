' The maker's table context (Mivorio.Empresarial.BD.BancoContexto) and the table class that
' frm_Rel_Agricola reads through it (Tabelas.Cereais.CereaisSilos): a class marked with <Tabela>
' whose <Coluna> properties are filled from the rows of that table, over the program's connection.
Imports System.Reflection

Namespace Global.Mivorio.Empresarial.BD

    <AttributeUsage(AttributeTargets.Class)>
    Public Class TabelaAttribute
        Inherits Attribute
        Public Sub New(nome As String)
            Me.Nome = nome
        End Sub
        Public ReadOnly Property Nome As String
    End Class

    <AttributeUsage(AttributeTargets.Property)>
    Public Class ColunaAttribute
        Inherits Attribute
        Public Sub New(nome As String)
            Me.Nome = nome
        End Sub
        Public ReadOnly Property Nome As String
    End Class

    Partial Public Class BancoContexto

        ''' <summary>
        ''' Reads every row of T's table into new T instances; T needs a Tabela attribute, and
        ''' ConexaoBd.CnBanco must already be open (IntegracaoLogin opens it at login).
        ''' </summary>
        Public Function BuscarTodosRegistros(Of T As New)() As List(Of T)
            Dim tabela = GetType(T).GetCustomAttribute(Of TabelaAttribute)()
            ' Only properties marked Coluna are selected and filled; the rest keep their defaults.
            Dim colunas = GetType(T).GetProperties().Where(Function(p) p.GetCustomAttribute(Of ColunaAttribute)() IsNot Nothing).ToList()
            Dim registros As New List(Of T)

            Dim rst As New ADODB.Recordset
            rst.ActiveConnection = Global.obviTec.ConexaoBd.CnBanco
            rst.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' For CereaisSilos this runs "SELECT CD_SILO, DS_SILO FROM DBO.TBL_CEREAIS_SILOS" as a
            ' static, read-only client-side cursor.
            rst.Open("SELECT " & String.Join(", ", colunas.Select(Function(p) p.GetCustomAttribute(Of ColunaAttribute)().Nome)) & " FROM DBO." & tabela.Nome, , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            Do While Not rst.EOF
                Dim registro As New T
                For Each coluna In colunas
                    Dim valor = rst.Fields(coluna.GetCustomAttribute(Of ColunaAttribute)().Nome).Value
                    ' A null column leaves the property at its default, so a null DS_SILO stays
                    ' Nothing; other values are converted to the property's type.
                    If Not IsDBNull(valor) AndAlso valor IsNot Nothing Then coluna.SetValue(registro, Convert.ChangeType(valor, coluna.PropertyType))
                Next
                registros.Add(registro)
                ' Without MoveNext, EOF never becomes true and the loop never ends.
                rst.MoveNext()
            Loop
            rst.Close()
            Return registros
        End Function

    End Class

End Namespace

Namespace Global.Mivorio.Empresarial.BD.Tabelas.Cereais

    <Tabela("TBL_CEREAIS_SILOS")>
    Partial Public Class CereaisSilos
        ''' <summary>
        ''' CD_SILO values are converted to Double here.
        ''' </summary>
        <Coluna("CD_SILO")>
        Public Property Codigo As Double
        <Coluna("DS_SILO")>
        Public Property DescricaoSilo As String
    End Class

End Namespace
