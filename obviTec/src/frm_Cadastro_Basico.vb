Imports Mivorio.Empresarial.DBO

''' <summary>
''' A registration screen over one table of a code (serial) and a description, with the change stamps CD_USUARIO,
''' CD_USUARIOAT, DT_CADASTRO and DT_ATUALIZACAO: Novo, Salvar, Excluir, Pesquisar (its search screen, which hands
''' back Codigo_Pesquisado) and Sair, on the toolbar and on the user's keys. A screen whose rows also name another
''' register (a lavoura's culture, a variety's product) adds that field with Adiciona_Relacionado, and a further
''' required text column with Adiciona_Texto.
''' As the other registration screens (frm_Cereais_Safras): the user's rights on the screen (its Name in
''' SEL_PESQUISA_PERMISSOES_USUARIOS) enable Novo, Salvar and Excluir and the fields; a saved change is written to
''' the change history (Grava_Vetor_Dados_Tela, listed by frm_PesqLog_Alteracoes through lbl_Cod); Imprimir prints
''' the record in the report the screen names with Define_Relatorio; stb_Usuarios shows who registered and updated it.
''' The screens behind the menu that share this shape inherit it (frm_Cereais_Areas, frm_Cereais_Classes, ...).
''' </summary>
Public Class frm_Cadastro_Basico
    Inherits System.Windows.Forms.Form

    Private ReadOnly Tabela, Campo_Codigo, Campo_Descricao As String
    Private ReadOnly Pesquisa As Func(Of Form)
    Private Relatorio_Arquivo, Relatorio_Titulo, Relatorio_Descricao As String
    Private Pode_Incluir, Pode_Alterar, Pode_Excluir As Boolean
    ''' <summary>The screen as last loaded or saved; one slot while there is nothing to compare (a new record).</summary>
    Private Vetor_Dados_Anterior(0) As String

    Private Class Relacionado
        Public Campo, Sql_Descricao, Mensagem As String
        Public Texto_Livre As Boolean
        Public Duplicado As String
        Public Texto As TextBox
        Public Descricao As Label
        Public Pesquisa As Func(Of Form)
    End Class
    Private ReadOnly Relacionados As New List(Of Relacionado)

    Friend WithEvents bar_Menu As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden, .Name = "bar_Menu"}
    Friend WithEvents btn_Novo As New ToolStripButton("Novo") With {.Name = "btn_Novo"}
    Friend WithEvents btn_Salvar As New ToolStripButton("Salvar") With {.Name = "btn_Salvar"}
    Friend WithEvents btn_Excluir As New ToolStripButton("Excluir") With {.Name = "btn_Excluir"}
    Friend WithEvents btn_Pesquisar As New ToolStripButton("Pesquisar") With {.Name = "btn_Pesquisar"}
    Friend WithEvents btn_Imprimir As New ToolStripButton("Imprimir") With {.Name = "btn_Imprimir"}
    Friend WithEvents btn_Historico_Alteracoes As New ToolStripButton("Histórico") With {.Name = "btn_Historico_Alteracoes"}
    Friend WithEvents btn_Sair As New ToolStripButton("Sair") With {.Name = "btn_Sair"}
    Friend WithEvents stb_Usuarios As New StatusStrip With {.Dock = DockStyle.Top, .SizingGrip = False, .Name = "stb_Usuarios"}
    Friend WithEvents lbl_DtCadastro As New ToolStripStatusLabel With {.Name = "lbl_DtCadastro"}
    Friend WithEvents lbl_Usuario As New ToolStripStatusLabel With {.Name = "lbl_Usuario"}
    Friend WithEvents lbl_DtAtualizacao As New ToolStripStatusLabel With {.Name = "lbl_DtAtualizacao"}
    Friend WithEvents lbl_UsuarioAt As New ToolStripStatusLabel With {.Name = "lbl_UsuarioAt"}
    Friend WithEvents lbl_Cod As New Label With {.BorderStyle = BorderStyle.Fixed3D, .Location = New Point(110, 62), .Size = New Size(80, 21), .Name = "lbl_Cod"}
    Friend WithEvents txt_Descricao As New TextBox With {.CharacterCasing = CharacterCasing.Upper, .MaxLength = 60, .Location = New Point(110, 90), .Size = New Size(380, 21), .Name = "txt_Descricao"}

    ''' <summary>Only for the designer; a screen passes its table.</summary>
    Public Sub New()
    End Sub

    Public Sub New(Tabela As String, Campo_Codigo As String, Campo_Descricao As String, Titulo As String, Pesquisa As Func(Of Form))
        Me.Tabela = Tabela
        Me.Campo_Codigo = Campo_Codigo
        Me.Campo_Descricao = Campo_Descricao
        Me.Pesquisa = Pesquisa
        Me.Text = Titulo
        Me.ClientSize = New Size(690, 162)
        Me.KeyPreview = True
        bar_Menu.Items.AddRange(New ToolStripItem() {btn_Novo, btn_Salvar, btn_Excluir, btn_Pesquisar, btn_Imprimir, btn_Historico_Alteracoes, btn_Sair})
        stb_Usuarios.Items.AddRange(New ToolStripItem() {New ToolStripStatusLabel("Cadastrado em: "), lbl_DtCadastro, New ToolStripStatusLabel(" por "), lbl_Usuario,
                                                         New ToolStripStatusLabel(" Atualizado em: "), lbl_DtAtualizacao, New ToolStripStatusLabel(" por "), lbl_UsuarioAt})
        ' Docked controls take their places in reverse order of adding: the toolbar above the status line.
        Controls.Add(stb_Usuarios)
        Controls.Add(bar_Menu)
        Controls.Add(New Label With {.Text = "Código:", .AutoSize = True, .Location = New Point(12, 65)})
        Controls.Add(lbl_Cod)
        Controls.Add(New Label With {.Text = "Descrição:", .AutoSize = True, .Location = New Point(12, 93)})
        Controls.Add(txt_Descricao)
    End Sub

    ''' <summary>The report Imprimir prints the record in: its file, the title printed on it and the window's caption.</summary>
    Protected Sub Define_Relatorio(Arquivo As String, Titulo As String, Descricao As String)
        Relatorio_Arquivo = Arquivo
        Relatorio_Titulo = Titulo
        Relatorio_Descricao = Descricao
    End Sub

    ''' <summary>
    ''' Adds the code of another register (Campo of the table): its text box, its description label, the query that
    ''' gives the description of a code (one ?) and the search screen that fills both.
    ''' </summary>
    Protected Sub Adiciona_Relacionado(Rotulo As String, Campo As String, Texto As TextBox, Descricao As Label, Sql_Descricao As String, Mensagem As String, Pesquisa As Func(Of Form))
        Dim Topo As Integer = 118 + 28 * Relacionados.Count
        Texto.Location = New Point(110, Topo) : Texto.Size = New Size(80, 21)
        Descricao.Location = New Point(196, Topo) : Descricao.Size = New Size(294, 21) : Descricao.BorderStyle = BorderStyle.Fixed3D
        Controls.Add(New Label With {.Text = Rotulo, .AutoSize = True, .Location = New Point(12, Topo + 3)})
        Controls.Add(Texto)
        Controls.Add(Descricao)
        Me.ClientSize = New Size(690, Topo + 44)
        Dim Item As New Relacionado With {.Campo = Campo, .Texto = Texto, .Descricao = Descricao, .Sql_Descricao = Sql_Descricao, .Mensagem = Mensagem, .Pesquisa = Pesquisa}
        Relacionados.Add(Item)
        AddHandler Texto.KeyPress, Sub(s, e) e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
        AddHandler Texto.KeyDown, Sub(s, e) If e.KeyCode = Cd_Campo_Pesq Then Pesquisa_Relacionado(Item)
        AddHandler Texto.Validating, Sub(s, e) e.Cancel = Not Valida_Relacionado(Item)
    End Sub

    ''' <summary>Adds a required text column (Campo) of the table; with Duplicado (the message), a value no two rows may share.</summary>
    Protected Sub Adiciona_Texto(Rotulo As String, Campo As String, Texto As TextBox, Mensagem As String, Optional Duplicado As String = "")
        Dim Topo As Integer = 118 + 28 * Relacionados.Count
        Texto.Location = New Point(110, Topo) : Texto.Size = New Size(380, 21)
        Controls.Add(New Label With {.Text = Rotulo, .AutoSize = True, .Location = New Point(12, Topo + 3)})
        Controls.Add(Texto)
        Me.ClientSize = New Size(690, Topo + 44)
        Relacionados.Add(New Relacionado With {.Campo = Campo, .Texto = Texto, .Mensagem = Mensagem, .Texto_Livre = True, .Duplicado = Duplicado})
    End Sub

    Private Sub frm_Cadastro_Basico_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Call Get_Permissao_User()
            Call Dicas_BarraMenu(Me, bar_Menu)
            btn_Novo.Image = frm_Principal.img_Menus.Images(0)
            btn_Salvar.Image = frm_Principal.img_Menus.Images(5)
            btn_Excluir.Image = frm_Principal.img_Menus.Images(2)
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Imprimir.Image = frm_Principal.img_Menus.Images(4)
            btn_Historico_Alteracoes.Image = frm_Principal.img_Menus.Images(56)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
            Call Carrega_Configuracoes_Formulario(Me)
            Call Cria_TxtFoco(Me)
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
            Case Cd_Imprimir : btn_Imprimir.PerformClick()
            Case Cd_Sair : btn_Sair.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' The user's rights on this screen. A user with no row for it has none, and the screen is read-only, as its
    ''' title says.
    ''' </summary>
    Private Sub Get_Permissao_User()
        Try
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            Application.DoEvents()
            Dim Rst As ADODB.Recordset = Funcoes.Executar_Consulta(CnBanco, "SELECT X_INCLUIR, X_ALTERAR, X_EXCLUIR FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = ?) AND (CD_CODUSUARIO = ?)", Me.Name, Codigo_Usuario)
            If Not Rst.EOF Then
                Pode_Incluir = CBool(Rst.Fields("X_INCLUIR").Value)
                Pode_Alterar = CBool(Rst.Fields("X_ALTERAR").Value)
                Pode_Excluir = CBool(Rst.Fields("X_EXCLUIR").Value)
            End If
            Rst.Close()
            If Not Pode_Incluir And Not Pode_Alterar And Not Pode_Excluir Then Me.Text = Me.Text & " - SOMENTE LEITURA"
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>A new record needs the right to insert, a saved one the right to change (and to delete, Excluir).</summary>
    Private Sub Controla_Botoes()
        Dim Novo As Boolean = Not IsNumeric(lbl_Cod.Text)
        btn_Novo.Enabled = Pode_Incluir
        btn_Salvar.Enabled = If(Novo, Pode_Incluir, Pode_Alterar)
        btn_Excluir.Enabled = Not Novo And Pode_Excluir
        Call Habilita_Campo(If(btn_Salvar.Enabled, Campo_Habilitado, Campo_Desabilitado), Me)
    End Sub

    Private Sub Limpar()
        Call Type_Cast(Me)
        ReDim Vetor_Dados_Anterior(0)
        For Each Item In Relacionados
            Provider_Erro(frm_Principal.ErrorProvider, Item.Texto, "")
        Next
        Provider_Erro(frm_Principal.ErrorProvider, txt_Descricao, "")
        Call Controla_Botoes()
        If txt_Descricao.Enabled Then txt_Descricao.Focus()
    End Sub

    ''' <summary>Shows the row of the code, who registered and updated it, and keeps it to compare the next save with.</summary>
    Public Sub Carregar(Codigo As Long)
        Dim Campos As String = Campo_Descricao & String.Concat(Relacionados.Select(Function(r) ", " & r.Campo))
        Dim Usuario As String = "(SELECT U.DS_LOGIN FROM DBO.TBL_USUARIOS U WHERE U.CD_CODUSUARIO = T.{0})"
        Campos &= ", T.DT_CADASTRO, T.DT_ATUALIZACAO, " & String.Format(Usuario, "CD_USUARIO") & ", " & String.Format(Usuario, "CD_USUARIOAT")
        Dim Linha = RepositorioBaseEmpresarial.ObterInstancia.Consultar("SELECT " & Campos & " FROM DBO." & Tabela & " T WHERE " & Campo_Codigo & " = @p0", Codigo)
        If Linha.Rows.Count = 0 Then Exit Sub
        Call Limpar()
        lbl_Cod.Text = CStr(Codigo)
        txt_Descricao.Text = CStr(If(IsDBNull(Linha.Rows(0)(0)), "", Linha.Rows(0)(0)))
        For i As Integer = 0 To Relacionados.Count - 1
            If IsDBNull(Linha.Rows(0)(i + 1)) Then Continue For
            Relacionados(i).Texto.Text = CStr(Linha.Rows(0)(i + 1))
            Valida_Relacionado(Relacionados(i))
        Next
        Dim Carimbos() As ToolStripStatusLabel = {lbl_DtCadastro, lbl_DtAtualizacao, lbl_Usuario, lbl_UsuarioAt}
        For i As Integer = 0 To 3
            If Not IsDBNull(Linha.Rows(0)(Relacionados.Count + 1 + i)) Then Carimbos(i).Text = CStr(Linha.Rows(0)(Relacionados.Count + 1 + i))
        Next
        Call Controla_Botoes()
        Vetor_Dados_Anterior = Carrega_Vetor_Dados_Tela(Me)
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
        If btn_Novo.Enabled Then Call Limpar()
    End Sub

    Private Sub btn_Salvar_Click(sender As Object, e As EventArgs) Handles btn_Salvar.Click
        Call Gravar()
    End Sub

    ''' <summary>
    ''' A new row when the code is blank, else the row of the code, as the user's rights allow; a changed row's
    ''' fields go to the change history. The saved row is shown again with its code.
    ''' </summary>
    Private Sub Gravar()
        Try
            If Not btn_Salvar.Enabled Then Exit Sub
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

            Dim Repositorio = RepositorioBaseEmpresarial.ObterInstancia
            For Each Item In Relacionados.Where(Function(r) r.Duplicado <> "")
                Dim Id As Object = Repositorio.Escalar("SELECT " & Campo_Codigo & " FROM DBO." & Tabela & " WHERE " & Item.Campo & " = @p0 AND " & Campo_Codigo & " <> @p1", Trim(Item.Texto.Text), CLng(Val(lbl_Cod.Text)))
                If Id IsNot Nothing AndAlso Not IsDBNull(Id) Then
                    MsgBox(Item.Duplicado, MsgBoxStyle.Information, My.Application.Info.Title)
                    If IsNumeric(lbl_Cod.Text) Then Item.Texto.Focus() Else Call Carregar(CLng(Id))
                    Exit Sub
                End If
            Next

            Dim Valores As New List(Of Object) From {Trim(txt_Descricao.Text)}
            Valores.AddRange(Relacionados.Select(Function(r) If(r.Texto_Livre, CObj(Trim(r.Texto.Text)), If(Trim(r.Texto.Text) = "", CObj(DBNull.Value), CObj(CInt(r.Texto.Text))))))
            Valores.Add(CInt(Codigo_Usuario))
            If lbl_Cod.Text = "" Then
                Dim Campos As String = Campo_Descricao & String.Concat(Relacionados.Select(Function(r) ", " & r.Campo)) & ", CD_USUARIO, CD_USUARIOAT, DT_CADASTRO, DT_ATUALIZACAO"
                Dim Marcas As String = String.Join(", ", Enumerable.Range(0, Valores.Count).Select(Function(i) "@p" & i)) & ", @p" & (Valores.Count - 1) & ", LOCALTIMESTAMP(3), LOCALTIMESTAMP(3)"
                lbl_Cod.Text = CStr(Repositorio.Inserir("INSERT INTO DBO." & Tabela & " (" & Campos & ") VALUES (" & Marcas & ")", Valores.ToArray()))
            Else
                Dim Campos As String = String.Join(", ", {Campo_Descricao}.Concat(Relacionados.Select(Function(r) r.Campo)).Select(Function(c, i) c & " = @p" & i))
                Valores.Add(CLng(lbl_Cod.Text))
                Repositorio.Executar("UPDATE DBO." & Tabela & " SET " & Campos & ", CD_USUARIOAT = @p" & (Valores.Count - 2) & ", DT_ATUALIZACAO = LOCALTIMESTAMP(3) WHERE " & Campo_Codigo & " = @p" & (Valores.Count - 1), Valores.ToArray())
                If Vetor_Dados_Anterior.Length > 1 Then
                    Call Grava_Vetor_Dados_Tela(Me, Tabela, lbl_Cod.Text, Carrega_Vetor_Dados_Tela(Me), Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)
                End If
            End If
            Call Carregar(CLng(lbl_Cod.Text))
            frm_Principal.st_Status.Text = "Gravação Concluída com Sucesso."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Excluir_Click(sender As Object, e As EventArgs) Handles btn_Excluir.Click
        Try
            If lbl_Cod.Text = "" Or Not btn_Excluir.Enabled Then Exit Sub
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

    ''' <summary>
    ''' Prints the record; a new one is saved first, and nothing is printed when it can't be.
    ''' </summary>
    Private Sub btn_Imprimir_Click(sender As Object, e As EventArgs) Handles btn_Imprimir.Click
        Try
            If Not IsNumeric(lbl_Cod.Text) Then
                Call Gravar()
                If Not IsNumeric(lbl_Cod.Text) Then Exit Sub
            End If
            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            Application.DoEvents()
            Call Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)
            Ds_Formula_Relatorio = "{SEL_" & Tabela.Substring(4) & "." & Campo_Codigo & "} = " & lbl_Cod.Text
            Call Centra_Relatorio(Relatorio_Arquivo, Relatorio_Titulo, Relatorio_Descricao, False)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>The change history of the saved record (frm_PesqLog_Alteracoes reads this screen's lbl_Cod).</summary>
    Private Sub btn_Historico_Alteracoes_Click(sender As Object, e As EventArgs) Handles btn_Historico_Alteracoes.Click
        If IsNumeric(lbl_Cod.Text) Then
            frm_Nome = Me.Name
            frm_Chamou = Me.Name
            Call Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A code refused in the field being edited cancels the close (its Validating); as the other registration screens
    ''' once the user declines to save, its marks go and the screen closes (this screen asks nothing on close).
    ''' </summary>
    Private Sub frm_Cadastro_Basico_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        frm_Principal.ErrorProvider.Clear()
        e.Cancel = False
    End Sub

End Class
