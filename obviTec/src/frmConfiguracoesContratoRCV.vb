Imports Mivorio.Empresarial.DBO

''' <summary>
''' The RCV contract settings behind Cadastros > Configurações (TBL_CEREAIS_CONTRATOS_CONFIGURACOES): for the company
''' and branch in use, the operation of the return note and of the counter-note that the contracts generate.
''' </summary>
Public Class frmConfiguracoesContratoRCV
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_Operacao_Devolucao As New TextBox With {.Name = "txt_Operacao_Devolucao", .Location = New Point(170, 20), .Size = New Size(60, 21)}
    Friend WithEvents lbl_Operacao_Devolucao As New Label With {.Name = "lbl_Operacao_Devolucao", .Location = New Point(236, 20), .Size = New Size(300, 21), .BorderStyle = BorderStyle.Fixed3D}
    Friend WithEvents txt_Operacao_Contra_Nota As New TextBox With {.Name = "txt_Operacao_Contra_Nota", .Location = New Point(170, 48), .Size = New Size(60, 21)}
    Friend WithEvents lbl_Operacao_Contra_Nota As New Label With {.Name = "lbl_Operacao_Contra_Nota", .Location = New Point(236, 48), .Size = New Size(300, 21), .BorderStyle = BorderStyle.Fixed3D}
    Friend WithEvents btn_Salvar As New Button With {.Name = "btn_Salvar", .Text = "&Salvar", .Location = New Point(380, 84), .Size = New Size(75, 23)}
    Friend WithEvents btn_Sair As New Button With {.Name = "btn_Sair", .Text = "Sai&r", .Location = New Point(461, 84), .Size = New Size(75, 23)}

    ''' <summary>
    ''' The controls are built in code rather than by a designer, and KeyPreview lets the form's
    ''' KeyPress handler see keys typed in any of its boxes.
    ''' </summary>
    Public Sub New()
        Me.Name = "frmConfiguracoesContratoRCV"
        Me.Text = "Configurações - Contratos RCV"
        Me.ClientSize = New Size(552, 120)
        Me.KeyPreview = True
        Controls.Add(New Label With {.Text = "Operação Devolução:", .AutoSize = True, .Location = New Point(12, 23)})
        Controls.Add(New Label With {.Text = "Operação Contra Nota:", .AutoSize = True, .Location = New Point(12, 51)})
        Controls.AddRange(New Control() {txt_Operacao_Devolucao, lbl_Operacao_Devolucao, txt_Operacao_Contra_Nota, lbl_Operacao_Contra_Nota, btn_Salvar, btn_Sair})
    End Sub

    Private Sub frmConfiguracoesContratoRCV_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Appends the company shown in the main window's status bar, so the title reads
            ' "Configurações - Contratos RCV - " followed by that text.
            Me.Text &= " - " & frm_Principal.st_Empresa.Text
            ' Company and branch pick one row holding both codes; the session's Long codes are
            ' narrowed to Integer for the parameters.
            Dim Linha = RepositorioBaseEmpresarial.ObterInstancia.Consultar("SELECT CD_OPERACAO_DEVOLUCAO, CD_OPERACAO_CONTRA_NOTA FROM DBO.TBL_CEREAIS_CONTRATOS_CONFIGURACOES WHERE CD_EMPRESA = @p0 AND CD_FILIAL = @p1", CInt(Codigo_Empresa), CInt(Codigo_Filial))
            ' With no row yet the boxes stay empty, and btn_Salvar later inserts the row instead
            ' of updating it.
            If Linha.Rows.Count = 0 Then Exit Sub
            ' A NULL column shows as an empty box, which Valida_Operacao accepts and btn_Salvar
            ' writes back as NULL.
            txt_Operacao_Devolucao.Text = If(IsDBNull(Linha.Rows(0)(0)), "", CStr(Linha.Rows(0)(0)))
            txt_Operacao_Contra_Nota.Text = If(IsDBNull(Linha.Rows(0)(1)), "", CStr(Linha.Rows(0)(1)))
            ' Fills both description labels for the stored codes, and marks a stored code whose
            ' operation is not found right when the screen opens.
            Valida_Operacao(txt_Operacao_Devolucao, lbl_Operacao_Devolucao)
            Valida_Operacao(txt_Operacao_Contra_Nota, lbl_Operacao_Contra_Nota)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>Shows the operation's description; False (and the error mark) for a code that is no operation.</summary>
    Private Function Valida_Operacao(Texto As TextBox, Descricao As Label) As Boolean
        ' Label and error mark are cleared first, so a description or message from an earlier code
        ' never survives a changed one.
        Descricao.Text = ""
        Provider_Erro(frm_Principal.ErrorProvider, Texto, "")
        ' Empty is valid: it stands for no operation chosen and is saved as NULL.
        If Trim(Texto.Text) = "" Then Return True
        ' An empty or missing description is taken as no such operation.
        Dim Ds_Operacao As String = RepositorioBaseEmpresarial.ObterInstancia.BuscarPorQuery(Of String)("SELECT DS_OPERACAO FROM DBO.TBL_CEREAIS_OPERACOES WHERE CD_OPERACAO = @p0", CInt(Texto.Text))
        If String.IsNullOrEmpty(Ds_Operacao) Then
            Provider_Erro(frm_Principal.ErrorProvider, Texto, "Nenhuma Operação com este Código.")
            Return False
        End If
        Descricao.Text = Ds_Operacao
        Return True
    End Function

    ''' <summary>
    ''' When a row is picked, its code goes into the given box and is validated, so the label fills
    ''' just as if the code had been typed.
    ''' </summary>
    Private Sub Pesquisa_Operacao(Texto As TextBox, Descricao As Label)
        Dim Parametros As New ParametrosPesquisa
        Parametros.tituloFormulario = "Pesquisa de Operações"
        Parametros.AdicionarColunaGrid("Código", "CD_OPERACAO", False, 80, True, False, DataGridViewContentAlignment.NotSet)
        Parametros.AdicionarColunaGrid("Descrição", "DS_OPERACAO", True, 400, True, True, DataGridViewContentAlignment.NotSet)
        Parametros.tabelaPesquisa = "TBL_CEREAIS_OPERACOES"
        Parametros.sqlPesquisa = "SELECT CD_OPERACAO, DS_OPERACAO FROM TBL_CEREAIS_OPERACOES"
        ' The flag is shared program state, so it is reset here; otherwise an earlier search's
        ' pick would be read as this one's.
        SelecionouRegistroPesquisa = False
        ' The lines below read the shared result, so they need the search to be finished when this
        ' call returns.
        Call Centra_Pesquisa_Sem_Maximizar(New frmPesquisaPadraoPraticagem(Parametros))
        If SelecionouRegistroPesquisa Then
            Texto.Text = CStr(Codigo_Pesquisado)
            Valida_Operacao(Texto, Descricao)
        End If
    End Sub

    ''' <summary>
    ''' Both code boxes share this filter: Numeros decides what each typed character becomes, and
    ''' the box receives the character whose code it returns.
    ''' </summary>
    Private Sub txt_Operacao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Operacao_Devolucao.KeyPress, txt_Operacao_Contra_Nota.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Operacao_Devolucao_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Operacao_Devolucao.KeyDown
        ' The search key is the user's configured Cd_Campo_Pesq, not a fixed key.
        If e.KeyCode = Cd_Campo_Pesq Then Pesquisa_Operacao(txt_Operacao_Devolucao, lbl_Operacao_Devolucao)
    End Sub

    Private Sub txt_Operacao_Contra_Nota_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Operacao_Contra_Nota.KeyDown
        If e.KeyCode = Cd_Campo_Pesq Then Pesquisa_Operacao(txt_Operacao_Contra_Nota, lbl_Operacao_Contra_Nota)
    End Sub

    Private Sub txt_Operacao_Devolucao_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Operacao_Devolucao.Validating
        ' Cancelling keeps the focus in the box until it is empty or holds a known operation.
        e.Cancel = Not Valida_Operacao(txt_Operacao_Devolucao, lbl_Operacao_Devolucao)
    End Sub

    Private Sub txt_Operacao_Contra_Nota_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Operacao_Contra_Nota.Validating
        e.Cancel = Not Valida_Operacao(txt_Operacao_Contra_Nota, lbl_Operacao_Contra_Nota)
    End Sub

    ''' <summary>Writes the branch's row (a new one the first time).</summary>
    Private Sub btn_Salvar_Click(sender As Object, e As EventArgs) Handles btn_Salvar.Click
        Try
            ' Both fields are checked again so labels and marks match the values about to be
            ' written; OrElse stops at the first invalid field, leaving the second one unchecked.
            If Not Valida_Operacao(txt_Operacao_Devolucao, lbl_Operacao_Devolucao) OrElse Not Valida_Operacao(txt_Operacao_Contra_Nota, lbl_Operacao_Contra_Nota) Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
                Exit Sub
            End If
            ' An empty box becomes DBNull so the column is set to NULL; otherwise the text is
            ' written as an Integer, so "12" is stored as 12.
            Dim Devolucao As Object = If(Trim(txt_Operacao_Devolucao.Text) = "", CObj(DBNull.Value), CObj(CInt(txt_Operacao_Devolucao.Text)))
            Dim Contra_Nota As Object = If(Trim(txt_Operacao_Contra_Nota.Text) = "", CObj(DBNull.Value), CObj(CInt(txt_Operacao_Contra_Nota.Text)))
            Dim Repositorio = RepositorioBaseEmpresarial.ObterInstancia
            ' Executar returning 0 means no row matched this company and branch, so the INSERT
            ' creates it with the same values. Company and branch are the last two parameters of
            ' the UPDATE but the first two of the INSERT.
            If Repositorio.Executar("UPDATE DBO.TBL_CEREAIS_CONTRATOS_CONFIGURACOES SET CD_OPERACAO_DEVOLUCAO = @p0, CD_OPERACAO_CONTRA_NOTA = @p1 WHERE CD_EMPRESA = @p2 AND CD_FILIAL = @p3",
                                    Devolucao, Contra_Nota, CInt(Codigo_Empresa), CInt(Codigo_Filial)) = 0 Then
                Repositorio.Executar("INSERT INTO DBO.TBL_CEREAIS_CONTRATOS_CONFIGURACOES (CD_EMPRESA, CD_FILIAL, CD_OPERACAO_DEVOLUCAO, CD_OPERACAO_CONTRA_NOTA) VALUES (@p0, @p1, @p2, @p3)",
                                     CInt(Codigo_Empresa), CInt(Codigo_Filial), Devolucao, Contra_Nota)
            End If
            frm_Principal.st_Status.Text = "Gravação Concluída com Sucesso."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Me.Close()
    End Sub

    Private Sub frmConfiguracoesContratoRCV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' ChrW(27) is Esc; with KeyPreview on it closes the screen whichever box has the focus.
        If e.KeyChar = ChrW(27) Then Me.Close()
    End Sub

End Class
