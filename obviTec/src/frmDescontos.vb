''' <summary>
''' The registered discounts behind Cadastros > Descontos (TBL_CEREAIS_DESCONTOS), the discounts the discount table
''' names. Searched like frm_Cereais_Tabela_Descontos searches them (frmPesquisaPadraoPraticagem).
''' </summary>
Public Class frmDescontos
    Inherits frm_Cadastro_Basico

    Public Sub New()
        ' Besides the table, key and description columns and title, the base gets the search as a
        ' function, so it can create the search screen itself when needed.
        MyBase.New("TBL_CEREAIS_DESCONTOS", "CD_DESCONTO", "DS_DESCONTO", "Cadastro de Descontos", AddressOf Pesquisa_Descontos)
        Me.Name = "frmDescontos"
        Define_Relatorio("rel_Cereais_Descontos.lay", "RELAÇÃO DE DESCONTOS CADASTRADOS.", "Relatório de Descontos Cadastrados")
    End Sub

    ''' <summary>
    ''' Shared, since MyBase.New takes its address before the instance is set up; each call builds a
    ''' new search form over all discounts.
    ''' </summary>
    Private Shared Function Pesquisa_Descontos() As Form
        Dim Parametros As New ParametrosPesquisa
        Parametros.tituloFormulario = "Pesquisa de Descontos"
        Parametros.AdicionarColunaGrid("Código", "CD_DESCONTO", False, 80, True, False, DataGridViewContentAlignment.NotSet)
        Parametros.AdicionarColunaGrid("Descrição", "DS_DESCONTO", True, 400, True, True, DataGridViewContentAlignment.NotSet)
        Parametros.tabelaPesquisa = "TBL_CEREAIS_DESCONTOS"
        Parametros.sqlPesquisa = "SELECT CD_DESCONTO, DS_DESCONTO FROM TBL_CEREAIS_DESCONTOS"
        Return New frmPesquisaPadraoPraticagem(Parametros)
    End Function

End Class
