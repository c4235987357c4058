Imports Mivorio.Empresarial.DBO

Namespace Global.nMivorioEmpresarial

    ''' <summary>Sets the classification (TBL_ENTIDADES.CD_CLASSIFICACAO) of the entity of the calling screen.</summary>
    Public Class frm_Classificar_Entidades
        Inherits System.Windows.Forms.Form

        Friend WithEvents cmb_Classificacao As ComboBox
        Friend WithEvents btn_Salvar As Button
        Friend WithEvents btn_Sair As Button

        ''' <summary>
        ''' Entity code read once from the calling screen's lbl_Cod as this form is built; 0 when
        ''' that screen is not open or the label is not a number.
        ''' </summary>
        Private ReadOnly _codigoEntidade As Integer

        Public Sub New()
            _codigoEntidade = CodigoEntidadeChamador()
            ' DropDownList lets the user pick only from the loaded classifications, so
            ' SelectedValue is one of their codes or Nothing.
            cmb_Classificacao = New ComboBox With {.Name = "cmb_Classificacao", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(12, 12), .Width = 300}
            btn_Salvar = New Button With {.Name = "btn_Salvar", .Text = "Salvar", .Location = New Point(156, 45)}
            btn_Sair = New Button With {.Name = "btn_Sair", .Text = "Sair", .Location = New Point(237, 45)}
            Controls.AddRange(New Control() {cmb_Classificacao, btn_Salvar, btn_Sair})
            Name = "frm_Classificar_Entidades"
            Text = "Classificar Entidade " & _codigoEntidade
            ClientSize = New Size(325, 80)
            CancelButton = btn_Sair
        End Sub

        Private Sub frm_Classificar_Entidades_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Try
                Dim repositorio = RepositorioBaseEmpresarial.ObterInstancia
                ' Display and value columns are set before DataSource so the list binds with them
                ' when the rows arrive.
                cmb_Classificacao.DisplayMember = "DS_CLASSIFICACAO"
                cmb_Classificacao.ValueMember = "CD_CLASSIFICACAO"
                cmb_Classificacao.DataSource = repositorio.Consultar("SELECT CD_CLASSIFICACAO, DS_CLASSIFICACAO FROM DBO.SEL_ENTIDADES_CLASSIFICACAO ORDER BY DS_CLASSIFICACAO")
                Dim atual = repositorio.BuscarPorQuery(Of Integer?)("SELECT CD_CLASSIFICACAO FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = @p0", _codigoEntidade)
                ' An entity with no classification (null) keeps the selection the binding gave,
                ' the list's first row, so Salvar would then store that one.
                If atual.HasValue Then cmb_Classificacao.SelectedValue = atual.Value
            Catch ex As Exception
                ' A load failure is reported and the form still opens.
                Global.obviTec.Procedures.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Name)
            End Try
        End Sub

        Private Sub btn_Salvar_Click(sender As Object, e As EventArgs) Handles btn_Salvar.Click
            Try
                ' Without an entity code or a chosen classification nothing is written and the
                ' form stays open.
                If _codigoEntidade = 0 OrElse cmb_Classificacao.SelectedValue Is Nothing Then Exit Sub
                ' Parameters bind by position: @p0 the chosen code, @p1 the logged user, @p2 the
                ' entity; the update time comes from the database clock.
                RepositorioBaseEmpresarial.ObterInstancia.Executar("UPDATE DBO.TBL_ENTIDADES SET CD_CLASSIFICACAO = @p0, CD_USUARIOAT = @p1, DT_ATUALIZACAO = LOCALTIMESTAMP(3) WHERE CD_ENTIDADE = @p2",
                                                                   cmb_Classificacao.SelectedValue, Global.obviTec.Variaveis.Codigo_Usuario, _codigoEntidade)
                ' Reached only when the update succeeded; a failure is shown and the form stays
                ' open.
                Close()
            Catch ex As Exception
                Global.obviTec.Procedures.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Name)
            End Try
        End Sub

        Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
            Close()
        End Sub

    End Class

End Namespace
