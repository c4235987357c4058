Imports Mivorio.Empresarial.DBO

''' <summary>
''' A registration screen over one table of a code (serial) and a description, with the change stamps CD_USUARIO,
''' CD_USUARIOAT, DT_CADASTRO and DT_ATUALIZACAO: Novo, Salvar, Excluir, Pesquisar (its search screen, which hands
''' back Codigo_Pesquisado) and Sair, on the toolbar and on the user's keys. A screen whose rows also name another
''' register (a lavoura's culture, a variety's product) adds that field with Adiciona_Relacionado, and a further
''' required text column with Adiciona_Texto.
''' The screens behind the menu that share this shape inherit it (frm_Cereais_Areas, frm_Cereais_Classes, ...).
''' </summary>
Public Class frm_Cadastro_Basico
    Inherits System.Windows.Forms.Form

    Private ReadOnly Tabela, Campo_Codigo, Campo_Descricao As String
    Private ReadOnly Pesquisa As Func(Of Form)

    Private Class Relacionado
        Public Campo, Sql_Descricao, Mensagem As String
        Public Texto_Livre As Boolean
        Public Texto As TextBox
        Public Descricao As Label
        Public Pesquisa As Func(Of Form)
    End Class
    Private ReadOnly Relacionados As New List(Of Relacionado)

    Friend WithEvents bar_Menu As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
    Friend WithEvents btn_Novo As New ToolStripButton("Novo")
    Friend WithEvents btn_Salvar As New ToolStripButton("Salvar")
    Friend WithEvents btn_Excluir As New ToolStripButton("Excluir")
    Friend WithEvents btn_Pesquisar As New ToolStripButton("Pesquisar")
    Friend WithEvents btn_Sair As New ToolStripButton("Sair")
    Friend WithEvents lbl_Cod As New Label With {.BorderStyle = BorderStyle.Fixed3D, .Location = New Point(110, 40), .Size = New Size(80, 21), .Name = "lbl_Cod"}
    Friend WithEvents txt_Descricao As New TextBox With {.CharacterCasing = CharacterCasing.Upper, .MaxLength = 60, .Location = New Point(110, 68), .Size = New Size(380, 21), .Name = "txt_Descricao"}

    ''' <summary>Only for the designer; a screen passes its table.</summary>
    Public Sub New()
    End Sub

    Public Sub New(Tabela As String, Campo_Codigo As String, Campo_Descricao As String, Titulo As String, Pesquisa As Func(Of Form))
        Me.Tabela = Tabela
        Me.Campo_Codigo = Campo_Codigo
        Me.Campo_Descricao = Campo_Descricao
        Me.Pesquisa = Pesquisa
        Me.Text = Titulo
        Me.ClientSize = New Size(520, 140)
        Me.KeyPreview = True
        bar_Menu.Items.AddRange(New ToolStripItem() {btn_Novo, btn_Salvar, btn_Excluir, btn_Pesquisar, btn_Sair})
        Controls.Add(bar_Menu)
        Controls.Add(New Label With {.Text = "Código:", .AutoSize = True, .Location = New Point(12, 43)})
        Controls.Add(lbl_Cod)
        Controls.Add(New Label With {.Text = "Descrição:", .AutoSize = True, .Location = New Point(12, 71)})
        Controls.Add(txt_Descricao)
    End Sub

    ''' <summary>
    ''' Adds the code of another register (Campo of the table): its text box, its description label, the query that
    ''' gives the description of a code (one ?) and the search screen that fills both.
    ''' </summary>
    Protected Sub Adiciona_Relacionado(Rotulo As String, Campo As String, Texto As TextBox, Descricao As Label, Sql_Descricao As String, Mensagem As String, Pesquisa As Func(Of Form))
        Dim Topo As Integer = 96 + 28 * Relacionados.Count
        Texto.Location = New Point(110, Topo) : Texto.Size = New Size(80, 21)
        Descricao.Location = New Point(196, Topo) : Descricao.Size = New Size(294, 21) : Descricao.BorderStyle = BorderStyle.Fixed3D
        Controls.Add(New Label With {.Text = Rotulo, .AutoSize = True, .Location = New Point(12, Topo + 3)})
        Controls.Add(Texto)
        Controls.Add(Descricao)
        Me.ClientSize = New Size(520, Topo + 44)
        Dim Item As New Relacionado With {.Campo = Campo, .Texto = Texto, .Descricao = Descricao, .Sql_Descricao = Sql_Descricao, .Mensagem = Mensagem, .Pesquisa = Pesquisa}
        Relacionados.Add(Item)
        AddHandler Texto.KeyPress, Sub(s, e) e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
        AddHandler Texto.KeyDown, Sub(s, e) If e.KeyCode = Cd_Campo_Pesq Then Pesquisa_Relacionado(Item)
        AddHandler Texto.Validating, Sub(s, e) e.Cancel = Not Valida_Relacionado(Item)
    End Sub

    ''' <summary>Adds a required text column (Campo) of the table.</summary>
    Protected Sub Adiciona_Texto(Rotulo As String, Campo As String, Texto As TextBox, Mensagem As String)
        Dim Topo As Integer = 96 + 28 * Relacionados.Count
        Texto.Location = New Point(110, Topo) : Texto.Size = New Size(380, 21)
        Controls.Add(New Label With {.Text = Rotulo, .AutoSize = True, .Location = New Point(12, Topo + 3)})
        Controls.Add(Texto)
        Me.ClientSize = New Size(520, Topo + 44)
        Relacionados.Add(New Relacionado With {.Campo = Campo, .Texto = Texto, .Mensagem = Mensagem, .Texto_Livre = True})
    End Sub

    Private Sub frm_Cadastro_Basico_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            btn_Novo.Image = frm_Principal.img_Menus.Images(0)
            btn_Salvar.Image = frm_Principal.img_Menus.Images(5)
            btn_Excluir.Image = frm_Principal.img_Menus.Images(2)
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
            Call Limpar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_Cadastro_Basico_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Cd_Novo : btn_Novo.PerformClick()
            Case Cd_Salvar : btn_Salvar.PerformClick()
            Case Cd_Excluir : btn_Excluir.PerformClick()
            Case Cd_Pesquisar : btn_Pesquisar.PerformClick()
            Case Cd_Sair : btn_Sair.PerformClick()
        End Select
    End Sub

    Private Sub Limpar()
        lbl_Cod.Text = ""
        txt_Descricao.Text = ""
        For Each Item In Relacionados
            Item.Texto.Text = ""
            If Item.Descricao IsNot Nothing Then Item.Descricao.Text = ""
            Provider_Erro(frm_Principal.ErrorProvider, Item.Texto, "")
        Next
        Provider_Erro(frm_Principal.ErrorProvider, txt_Descricao, "")
        txt_Descricao.Focus()
    End Sub

    ''' <summary>Shows the row of the code.</summary>
    Public Sub Carregar(Codigo As Long)
        Dim Campos As String = Campo_Descricao & String.Concat(Relacionados.Select(Function(r) ", " & r.Campo))
        Dim Linha = RepositorioBaseEmpresarial.ObterInstancia.Consultar("SELECT " & Campos & " FROM DBO." & Tabela & " WHERE " & Campo_Codigo & " = @p0", Codigo)
        If Linha.Rows.Count = 0 Then Exit Sub
        Call Limpar()
        lbl_Cod.Text = CStr(Codigo)
        txt_Descricao.Text = CStr(If(IsDBNull(Linha.Rows(0)(0)), "", Linha.Rows(0)(0)))
        For i As Integer = 0 To Relacionados.Count - 1
            If IsDBNull(Linha.Rows(0)(i + 1)) Then Continue For
            Relacionados(i).Texto.Text = CStr(Linha.Rows(0)(i + 1))
            Valida_Relacionado(Relacionados(i))
        Next
    End Sub

    Private Function Valida_Relacionado(Item As Relacionado) As Boolean
        If Item.Texto_Livre Then
            Provider_Erro(frm_Principal.ErrorProvider, Item.Texto, If(Trim(Item.Texto.Text) = "", Item.Mensagem, ""))
            Return Trim(Item.Texto.Text) <> ""
        End If
        Item.Descricao.Text = ""
        If Trim(Item.Texto.Text) = "" Then
            Provider_Erro(frm_Principal.ErrorProvider, Item.Texto, "")
            Return True
        End If
        Dim Rst As ADODB.Recordset = Funcoes.Executar_Consulta(CnBanco, Item.Sql_Descricao, CLng(Item.Texto.Text))
        If Rst.EOF Then
            Provider_Erro(frm_Principal.ErrorProvider, Item.Texto, Item.Mensagem)
            Return False
        End If
        Item.Descricao.Text = CStr(Rst.Fields(0).Value)
        Rst.Close()
        Provider_Erro(frm_Principal.ErrorProvider, Item.Texto, "")
        Return True
    End Function

    Private Sub Pesquisa_Relacionado(Item As Relacionado)
        frm_Chamou = Me.Name
        Call Centra_Pesquisa(Item.Pesquisa(), "")
    End Sub

    Private Sub btn_Novo_Click(sender As Object, e As EventArgs) Handles btn_Novo.Click
        Call Limpar()
    End Sub

    ''' <summary>A new row when the code is blank, else the row of the code; the code of a new row is shown.</summary>
    Private Sub btn_Salvar_Click(sender As Object, e As EventArgs) Handles btn_Salvar.Click
        Try
            If Trim(txt_Descricao.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Descricao, "Descrição é Obrigatória.")
                MsgBox("Descrição é Obrigatória.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                txt_Descricao.Focus()
                Exit Sub
            End If
            Provider_Erro(frm_Principal.ErrorProvider, txt_Descricao, "")
            For Each Item In Relacionados
                If Not Valida_Relacionado(Item) Then
                    MsgBox(Item.Mensagem, MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    Item.Texto.Focus()
                    Exit Sub
                End If
            Next

            Dim Valores As New List(Of Object) From {Trim(txt_Descricao.Text)}
            Valores.AddRange(Relacionados.Select(Function(r) If(r.Texto_Livre, CObj(Trim(r.Texto.Text)), If(Trim(r.Texto.Text) = "", CObj(DBNull.Value), CObj(CInt(r.Texto.Text))))))
            Valores.Add(CInt(Codigo_Usuario))
            Dim Repositorio = RepositorioBaseEmpresarial.ObterInstancia
            If lbl_Cod.Text = "" Then
                Dim Campos As String = Campo_Descricao & String.Concat(Relacionados.Select(Function(r) ", " & r.Campo)) & ", CD_USUARIO, CD_USUARIOAT, DT_CADASTRO, DT_ATUALIZACAO"
                Dim Marcas As String = String.Join(", ", Enumerable.Range(0, Valores.Count).Select(Function(i) "@p" & i)) & ", @p" & (Valores.Count - 1) & ", LOCALTIMESTAMP(3), LOCALTIMESTAMP(3)"
                lbl_Cod.Text = CStr(Repositorio.Inserir("INSERT INTO DBO." & Tabela & " (" & Campos & ") VALUES (" & Marcas & ")", Valores.ToArray()))
            Else
                Dim Campos As String = String.Join(", ", {Campo_Descricao}.Concat(Relacionados.Select(Function(r) r.Campo)).Select(Function(c, i) c & " = @p" & i))
                Valores.Add(CLng(lbl_Cod.Text))
                Repositorio.Executar("UPDATE DBO." & Tabela & " SET " & Campos & ", CD_USUARIOAT = @p" & (Valores.Count - 2) & ", DT_ATUALIZACAO = LOCALTIMESTAMP(3) WHERE " & Campo_Codigo & " = @p" & (Valores.Count - 1), Valores.ToArray())
            End If
            frm_Principal.st_Status.Text = "Gravação Concluída com Sucesso."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Excluir_Click(sender As Object, e As EventArgs) Handles btn_Excluir.Click
        Try
            If lbl_Cod.Text = "" Then Exit Sub
            If MsgBox("Confirma Exclusão do Registro?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
            RepositorioBaseEmpresarial.ObterInstancia.Executar("DELETE FROM DBO." & Tabela & " WHERE " & Campo_Codigo & " = @p0", CLng(lbl_Cod.Text))
            Call Limpar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            frm_Chamou = Me.Name
            Codigo_Pesquisado = 0
            Call Centra_Pesquisa(Pesquisa(), "")
            If Codigo_Pesquisado > 0 Then Call Carregar(Codigo_Pesquisado)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Me.Close()
    End Sub

End Class
