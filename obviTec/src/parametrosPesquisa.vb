' Sets up a search screen by keeping the table, SQL, filter and sort settings and building a
' DataGridView's columns along with a list of searchable fields. Each column added through
' AdicionarColuna may also register a search field. The field's label, its table field and its
' varchar flag are appended at the same position in three collections. A caller can then use the
' combo box's selected index to read back the matching field and flag.
Imports System.Windows.Forms
Imports System.Collections
Imports System.Data.common
Imports CrystalDecisions.CrystalReports.Engine

Public Class ParametrosPesquisa
    Public tituloFormulario As String = ""
    Private gridDadosPesquisa As New DataGridView
    Public tabelaPesquisa As String = ""
    Public sqlPesquisa As String = ""
    Public filtroSqlPesquisa As String = ""
    Private cmbCampos As New ComboBox
    ''' <summary>
    ''' Parallel to cmbCampos.Items, so index i in either list refers to the same field.
    ''' </summary>
    Private camposTabelaPesquisa As New ArrayList
    ''' <summary>
    ''' Parallel to cmbCampos.Items; holds each search field's varchar flag as a Boolean.
    ''' </summary>
    Private metodoPesquisaCampos As New ArrayList

    Public habilitaFiltroMultiplo As Boolean = False
    Public habilitaMultSelecao As Boolean = False
    Public orderBy As String = ""
    Public groupBy As String = ""

    ''' <summary>
    ''' Appends to all three lists in one step and nothing removes from them, which keeps the combo
    ''' index aligned with both lists.
    ''' </summary>
    Private Function AdicionarCampoPesquisa(ByVal campoParaUsuarioVer As String, ByVal campoTabela As String, ByVal campoVarchar As Boolean)
        cmbCampos.Items.Add(campoParaUsuarioVer)
        camposTabelaPesquisa.Add(campoTabela)
        metodoPesquisaCampos.Add(campoVarchar)
    End Function

    Public Function GetComboBoxPesquisa() As ComboBox
        cmbCampos.DropDownStyle = ComboBoxStyle.DropDownList
        Return cmbCampos
    End Function

    Public Function GetCampoTabela(ByVal indiceComboBox As Integer) As String
        ' An index of -1 (no selection) or past the end makes the ArrayList indexer throw.
        Return camposTabelaPesquisa(indiceComboBox)
    End Function

    Public Function GetMetodoPesquisaCampo(ByVal indiceComboBox As Integer) As Boolean
        Return metodoPesquisaCampos(indiceComboBox)
    End Function

    Public Sub AdicionarColunaGrid(ByVal campoParaUsuarioVer As String, ByVal campoTabela As String, Optional ByVal tamanhoResponsivo As Boolean = False, Optional ByVal tamanho As Integer = 100, _
                                   Optional ByVal campoParaPesquisa As Boolean = False, Optional ByVal campoVarchar As Boolean = False, Optional ByVal alinhamento As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet)

        ' Passes campoTabela as the search field too, so filtering uses the same name the column
        ' binds to.
        AdicionarColuna(campoParaUsuarioVer, campoTabela, campoTabela, tamanhoResponsivo, tamanho, campoParaPesquisa, campoVarchar, alinhamento)

    End Sub

    Public Sub AdicionarColunaGridCondicional(ByVal campoParaUsuarioVer As String, ByVal campoTabela As String, ByVal campoCondicional As String, ByVal tamanhoResponsivo As Boolean, ByVal tamanho As Integer,
                                   Optional ByVal campoParaPesquisa As Boolean = False, Optional ByVal campoVarchar As Boolean = False, Optional ByVal alinhamento As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet)

        ' campoCondicional only becomes the registered search field; the grid column still binds
        ' through campoTabela.
        AdicionarColuna(campoParaUsuarioVer, campoTabela, campoCondicional, tamanhoResponsivo, tamanho, campoParaPesquisa, campoVarchar, alinhamento)

    End Sub


    Public Sub AdicionarColuna(ByVal campoParaUsuarioVer As String, ByVal campoTabela As String, ByVal campoCondicional As String, ByVal tamanhoResponsivo As Boolean, ByVal tamanho As Integer, _
                               Optional ByVal campoParaPesquisa As Boolean = False, Optional ByVal campoVarchar As Boolean = False, Optional ByVal alinhamento As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet)

        Dim coluna As New DataGridViewTextBoxColumn
        Dim arCampoTratado() As String = Split(Trim(campoTabela), ".")

        coluna.Name = campoTabela
        ' For "cliente.nome" the split gives {"cliente","nome"}, so the column binds to "nome"
        ' while Name keeps "cliente.nome". With no dot, the whole name is used. With "a.b.c", only
        ' "b" is used.
        coluna.DataPropertyName = If(arCampoTratado.Count = 1, campoTabela, arCampoTratado(1))
        coluna.HeaderText = campoParaUsuarioVer
        coluna.DefaultCellStyle.Alignment = alinhamento
        coluna.HeaderCell.Style.Alignment = alinhamento

        If tamanhoResponsivo Then
            coluna.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            coluna.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        End If

        coluna.Width = tamanho

        gridDadosPesquisa.Columns.Add(coluna)

        If campoParaPesquisa Then
            ' The label is uppercased for the combo box, and the search entry is stored only when
            ' the column is flagged as searchable.
            AdicionarCampoPesquisa(campoParaUsuarioVer.ToUpper, campoCondicional, campoVarchar)
        End If

    End Sub

    ''' <summary>
    ''' Returns the same grid instance each time, so columns added later also show up on a grid that
    ''' was already fetched.
    ''' </summary>
    Public Function GetGrid() As DataGridView

        Return gridDadosPesquisa

    End Function

End Class
