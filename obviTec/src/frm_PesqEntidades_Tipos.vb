' Runs a search dialog for entity types. The user picks a field (code or description) and, for
' description, a match method (prefix or contains), then types a value. Pesquisar queries
' SEL_ENTIDADES_TIPO and fills a grid through a BindingSource that the navigation bar also uses.
' Selecting a row (double-click, Enter on the grid, or the selection button) hands the values back
' according to frm_Chamou, either into Codigo_Pesquisado or into controls on frm_Clientes, and
' then closes the form. On Shown the form loads images and settings, falls back from frm_Chamou to
' frm_Nome, and seeds the combos from Codigo_Campo and X_Metodo; on close both names are cleared.
Imports obviTec.ConexaoBd
Imports System.Data.OleDb
Imports ADODB
Public Class frm_PesqEntidades_Tipos

#Region "Variaveis Formulario"
  ''' <summary>
  ''' Takes button images from fixed positions in frm_Principal's image list. An index that does not
  ''' exist lands in the Catch, which shows a plain message box instead of calling Trata_Erros.
  ''' </summary>
  Private Sub Carrega_Imagens()
    Try
      Nav_Bar.ImageList = frm_Principal.img_Menus
      btn_Pesquisar.Image = frm_Principal.img_Menus.Images.Item(3)
      btn_Ajuda.Image = frm_Principal.img_Menus.Images.Item(7)
      btn_MultiSelecao.Image = frm_Principal.img_Menus.Images.Item(11)
      btn_Informacao.Image = frm_Principal.img_Menus.Images.Item(8)
      btn_Sair.Image = frm_Principal.img_Menus.Images.Item(9)
    Catch ex As Exception
      MsgBox(Err.Description)
    End Try

  End Sub
#End Region

#Region "Rotinas do Sistema"
  ' Criando rotina para selecionar dados da pesquisa.
  Private Sub Pesquisar()
    Try
      Dim _Where As String
      Dim _Select As String
      Dim _Parametro As String = Nothing
      Dim Ds_Pesquisa As New DataSet
      Dim Bs_Pesquisa As New BindingSource

      ' The base condition keeps the WHERE clause valid when no filter is added, and it always
      ' leaves out rows whose code is zero or less.
      _Where = "(CD_TIPO > 0)"
      ' When the text is empty or only spaces, every row with a positive code is returned and no
      ' parameter is bound.
      If Trim(txt_Texto.Text) <> "" Then
        Select Case cmb_Campos.SelectedIndex
          Case 0
            ' In code mode the text goes in unchanged as the parameter value; txt_Texto_KeyPress
            ' passes each keystroke through Numeros in this mode.
            _Where = _Where & " AND (CD_TIPO = ?)"
            _Parametro = txt_Texto.Text
          Case 1
            ' Method index 0 builds a prefix pattern and any other index builds a contains
            ' pattern. For example, typing "ab" gives "ab%" or "%ab%". Because the value is bound
            ' as a parameter it is not spliced into the SQL, but any % or _ the user types still
            ' acts as a wildcard.
            If cmb_Metodo.SelectedIndex = 0 Then
              _Where = _Where & " AND (DS_TIPO Like ?)"
              _Parametro = txt_Texto.Text & "%"
            Else
              _Where = _Where & " AND (DS_TIPO Like ?)"
              _Parametro = "%" & txt_Texto.Text & "%"
            End If
        End Select
      End If

      ' The WHERE text is built only from fixed fragments; the user's text reaches the query
      ' solely through the bound parameter.
      _Select = "SELECT CD_TIPO, " & _
                "       DS_TIPO " & _
                "  FROM DBO.SEL_ENTIDADES_TIPO " & _
                " WHERE (" & _Where & ")" & _
                " ORDER BY CD_TIPO"

      sta_Info.Text = "Aguarde... Pesquisando Dados."
      Loading_Inicia()

      ' ABRINDO CONEXÃO COM O BANCO DE DADOS
      Dim _Sql As New OleDbDataAdapter(_Select, ConexaoBd.CnBanco.ConnectionString)
      ' OleDb matches "?" markers by position, so the name given here is not used. At most one
      ' marker is ever added to the WHERE clause, which matches this single parameter.
      If _Parametro IsNot Nothing Then
        _Sql.SelectCommand.Parameters.AddWithValue("?", _Parametro)
      End If
      ' Fill opens and closes its own connection from the connection string. The table name given
      ' here is the one that DataMember looks up below.
      _Sql.Fill(Ds_Pesquisa, "SEL_ENTIDADES_TIPO")
      Bs_Pesquisa.DataSource = Ds_Pesquisa
      Bs_Pesquisa.DataMember = Ds_Pesquisa.Tables("SEL_ENTIDADES_TIPO").TableName()
      ' The navigator and the grid share one BindingSource, so moving through the bar moves the
      ' grid's current row.
      Nav_Bar.BindingSource = Bs_Pesquisa
      dgv_Pesquisa.DataSource = Bs_Pesquisa

      ' An empty result shows an information message. Otherwise focus moves to the grid, so
      ' pressing Enter selects right away through dgv_Pesquisa_KeyDown.
      If dgv_Pesquisa.RowCount = 0 Then
        MsgBox("Nenhum Registro Localizado." & Chr(13) & _
               "Verifique seus Critérios de Pesquisa.", _
               MsgBoxStyle.Information + MsgBoxStyle.OkOnly, _
               My.Application.Info.Title)
      Else
        dgv_Pesquisa.Focus()
      End If
      Loading_Fim()

      _Where = String.Empty
      _Select = String.Empty
      sta_Info.Text = "Pronto."

    Catch ex As Exception
      ' Loading_Fim runs here as well, so a failed query does not leave the loading indicator
      ' running.
      Loading_Fim()
      sta_Info.Text = "Pronto."
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub

  Private Sub Multi_Selecao()
    Try
      If dgv_Pesquisa.RowCount > 0 Then
        sta_Info.Text = "Aguarde... Selecionando Dados."
      Else
        Exit Sub
      End If
      If dgv_Pesquisa.RowCount > 0 Then
        sta_Info.Text = "Aguarde... Selecionando Dados."
      Else
        Exit Sub
      End If

      Select Case frm_Chamou
        Case ""
      End Select
      Me.Close()

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub

  'Criando rotina para selecionar dados da pesquisa.
  Private Sub Selecionar()
    Try
      If dgv_Pesquisa.RowCount > 0 Then
        sta_Info.Text = "Aguarde... Selecionando Dados."
      Else
        Exit Sub
      End If

      ' The caller's name decides where the chosen row goes. Any name not listed still closes the
      ' form without passing anything back.
      Select Case frm_Chamou
        Case "frm_Entidades_Tipos"
          ' Column 0 is CD_TIPO, because the SELECT lists it first.
          Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells(0).Value

        Case "frm_Clientes"
          With frm_Clientes
            ' Writes the code and description into the caller's controls and clears any error
            ' shown on its code box. TAB is then queued through SendKeys before this form closes.
            .txt_Tipo.Text = dgv_Pesquisa.CurrentRow.Cells("CD_TIPO").Value
            .lbl_Tipo.Text = dgv_Pesquisa.CurrentRow.Cells("DS_TIPO").Value

            Provider_Erro(frm_Principal.ErrorProvider, .txt_Tipo, "")
            SendKeys.Send("{TAB}")
          End With


      End Select
      Me.Close()

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub

  Private Sub Alinha_Header()
    Try
      'Ajustando alinhamentos do header
      dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

      'Destivando adição Automática de colunas.
      dgv_Pesquisa.AutoGenerateColumns = False

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub

#End Region

#Region "Navegação"
  Private Sub txt_Texto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus
    Try
      ComFocus(txt_Texto, "", 0)

      ' Shows a status hint that names the field the typed text will be matched against.
      Select Case cmb_Campos.SelectedIndex
        Case 0 ' Código do Tipo.
          st_Pesquisa.Text = "Código da Tipo."
        Case 1 ' Nome do Tipo
          st_Pesquisa.Text = "Nome da Tipo."
      End Select

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub

  Private Sub frm_PesqEntidades_Tipos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    Try
      ' Clearing both names lets the next opening take its caller again from frm_Nome in the Shown
      ' handler.
      frm_Nome = String.Empty
      frm_Chamou = String.Empty

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub

  Private Sub frm_PesqEntidades_Tipos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    Try
      ' The configured search key without Shift runs the search. btn_Pesquisar sends this same
      ' key, so the button and the key share one path.
      If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
        e.Handled = False
        Call Pesquisar()
      End If

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), Me.Name)
    End Try
  End Sub

  Private Sub frm_PesqEntidades_Tipos_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    Try
      ' KeyChar codes are compared with Keys values: Enter (13) is marked handled so it goes no
      ' further, and Escape (27) closes the form.
      Select Case Asc(e.KeyChar)
        Case Keys.Enter
          e.Handled = True

        Case Keys.Escape
          Me.Close()
      End Select

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub

  Private Sub txt_Texto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown
    Try
      Select Case e.KeyCode
        Case Keys.Enter
          ' Enter in the text box searches directly, without waiting for the form-level key.
          Call Pesquisar()
      End Select

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub

  Private Sub txt_Texto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
    Try
      Select Case cmb_Campos.SelectedIndex
        Case 0  ' Código Tipo
          ' Each keystroke is replaced by the result of Numeros in code mode or of Letras in name
          ' mode; the other index values leave it untouched.
          e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
        Case 1  ' Nome
          e.KeyChar = Letras(e.KeyChar)
      End Select

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub

  Private Sub cmb_Metodo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged
    Try
      ' Changing the match method reruns the search only when there is text to search for.
      If Trim(txt_Texto.Text) <> "" Then Call Pesquisar()

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub

  Private Sub cmb_Campos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Campos.SelectedIndexChanged
    Try
      Select Case cmb_Campos.SelectedIndex
        Case 0 ' Código do Tipo.
          ' The match method applies only to descriptions, so it is disabled for code. The text is
          ' cleared so that a value typed for one field is not searched against the other.
          cmb_Metodo.Enabled = False
        Case Else ' Nome do Tipo
          cmb_Metodo.Enabled = True
      End Select
      txt_Texto.Text = ""
      txt_Texto.Focus()

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub

  Private Sub txt_Texto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus
    Try
      SemFocus(txt_Texto, 1)

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub
  Private Sub frm_PesqEntidades_Tipos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Alinha_Header()
  End Sub

  Private Sub frm_PesqEntidades_Tipos_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    Try
      ' Chamando rotina para carregar Imagens.
      Carrega_Imagens()

      ' Criando Ajuda ToolTipText para os botões da BarraMenu
      Dicas_BarraMenu(Me, Nav_Bar)

      'Carregando Configurações
      Carrega_Configuracoes_Formulario(Me)

      ' When no caller was set before opening, the form name in frm_Nome decides where Selecionar
      ' sends the result.
      If frm_Chamou = "" Then
        frm_Chamou = frm_Nome
      End If


      ' When these assignments change the index, the combo handlers run: the field change clears
      ' the text, so the method change that follows finds it empty and does not search.
      cmb_Campos.SelectedIndex = Codigo_Campo
      cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try

  End Sub

#End Region

#Region "Botões"
  Private Sub btn_Pesquisar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
    Try
      ' The key is sent instead of calling Pesquisar, so that the form's KeyDown handler does the
      ' work.
      SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), Me.Name)
    End Try
  End Sub
  Private Sub btn_MultiSelecao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MultiSelecao.Click
    Try
      ' Despite the button's name, it runs the same single-row selection as a double-click.
      Call Selecionar()

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub

  Private Sub btn_Sair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
    Try
      Me.Close()

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub
  Private Sub dgv_Pesquisa_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv_Pesquisa.DoubleClick
    Call Selecionar()
  End Sub
  Private Sub dgv_Pesquisa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown
    Try
      Select Case e.KeyCode
        Case Keys.Enter
          Call Selecionar()
      End Select

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), "")
    End Try
  End Sub
  Private Sub btn_Informacao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click
    Try
      ' Passes the base table name and the view that the search reads from.
      Call Informacao_Tabelas(Me, "TBL_ENTIDADES_TIPO", "SEL_ENTIDADES_TIPO")

    Catch ex As Exception
      Trata_Erros(ex.Message & vbNewLine & _
                  "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name(), Me.Name)
    End Try
  End Sub
#End Region
End Class
