Imports Mivorio.Empresarial.DBO

Namespace Global.nMivorioEmpresarial

    ''' <summary>The contacts of the entity of the calling screen (TBL_ENTIDADES_CONTATOS), edited in a grid.</summary>
    Public Class frm_Contatos
        Inherits System.Windows.Forms.Form

        Friend WithEvents dgv_Contatos As DataGridView
        Friend WithEvents btn_Salvar As Button
        Friend WithEvents btn_Sair As Button

        Private ReadOnly _codigoEntidade As Integer
        ''' <summary>
        ''' Bound table the grid edits in place; Salvar reads its rows, so it stays Nothing until
        ''' Load succeeds and Salvar then does nothing.
        ''' </summary>
        Private _contatos As DataTable

        Public Sub New()
            _codigoEntidade = CodigoEntidadeChamador()
            dgv_Contatos = New DataGridView With {.Name = "dgv_Contatos", .Dock = DockStyle.Fill, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
            Dim botoes As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36}
            btn_Salvar = New Button With {.Name = "btn_Salvar", .Text = "Salvar"}
            btn_Sair = New Button With {.Name = "btn_Sair", .Text = "Sair"}
            botoes.Controls.AddRange(New Control() {btn_Salvar, btn_Sair})
            Controls.Add(dgv_Contatos)
            Controls.Add(botoes)
            Name = "frm_Contatos"
            Text = "Contatos da Entidade " & _codigoEntidade
            ClientSize = New Size(640, 300)
        End Sub

        Private Sub frm_Contatos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Try
                ' Only the four editable columns are loaded; Salvar supplies CD_ENTIDADE and
                ' renumbers CD_ITEM, so ordering by CD_ITEM shows the stored order.
                _contatos = RepositorioBaseEmpresarial.ObterInstancia.Consultar("SELECT DS_CONTATO, DS_CARGO, NR_TELEFONE, DS_EMAIL FROM DBO.TBL_ENTIDADES_CONTATOS WHERE CD_ENTIDADE = @p0 ORDER BY CD_ITEM", _codigoEntidade)
                dgv_Contatos.DataSource = _contatos
            Catch ex As Exception
                Global.obviTec.Procedures.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Name)
            End Try
        End Sub

        ''' <summary>The grid's rows replace the entity's contacts, numbered in grid order.</summary>
        Private Sub btn_Salvar_Click(sender As Object, e As EventArgs) Handles btn_Salvar.Click
            Try
                ' No entity code (0) or no loaded table: nothing is deleted or written.
                If _codigoEntidade = 0 OrElse _contatos Is Nothing Then Exit Sub
                ' Commits the cell still being edited, so the last typed value is in the table
                ' before it is read.
                dgv_Contatos.EndEdit()
                Dim repositorio = RepositorioBaseEmpresarial.ObterInstancia
                ' Every stored contact of the entity is removed and the table's rows are inserted
                ' again, so contacts removed in the grid are simply not re-inserted.
                repositorio.Executar("DELETE FROM DBO.TBL_ENTIDADES_CONTATOS WHERE CD_ENTIDADE = @p0", _codigoEntidade)
                Dim item = 0
                For Each contato As DataRow In _contatos.Rows
                    ' A deleted row's values cannot be read through the indexer, and it must not
                    ' take an item number: with three rows and the second deleted, the others get
                    ' CD_ITEM 1 and 2.
                    If contato.RowState = DataRowState.Deleted Then Continue For
                    item += 1
                    repositorio.Executar("INSERT INTO DBO.TBL_ENTIDADES_CONTATOS (CD_ENTIDADE, CD_ITEM, DS_CONTATO, DS_CARGO, NR_TELEFONE, DS_EMAIL) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                         _codigoEntidade, item, contato("DS_CONTATO"), contato("DS_CARGO"), contato("NR_TELEFONE"), contato("DS_EMAIL"))
                Next
                ' Drops the deleted rows and marks the rest unchanged, so the table matches what
                ' was just stored.
                _contatos.AcceptChanges()
            Catch ex As Exception
                Global.obviTec.Procedures.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Name)
            End Try
        End Sub

        Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
            Close()
        End Sub

    End Class

End Namespace
