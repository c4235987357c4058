''' <summary>
''' Lists contacts and their e-mail addresses from the SEL_EMAIL_CONTATOS view and hands the chosen
''' address or addresses back to the e-mail form. Pesquisar builds a filter from the field combo
''' (contact name or e-mail), the match-method combo and the typed text, then binds the result to
''' the grid and the navigation bar through one BindingSource. Selecionar and Multi_Selecao write
''' into frm_Email.txt_Destinatario only when the shared frm_Chamou value names the e-mail screen,
''' then close this form. frm_Chamou falls back to frm_Nome when empty, and frm_Nome is cleared on
''' close, so callers must set one of them before showing the form.
''' </summary>
Public Class frm_PesqEmail_Contatos

	Private Sub Carrega_Imagens()

		Try

			Nav_Bar.ImageList = frm_Principal.img_Menus
			btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
			btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
			btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
			btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
			btn_Sair.Image = frm_Principal.img_Menus.Images(9)

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try

	End Sub

	Private Sub Pesquisar()

		Try

			' Defaults the caller to frm_Nome so the selection routines still know where to send
			' results if frm_Chamou was never set.
			If frm_Chamou = "" Then frm_Chamou = frm_Nome

			Dim SQL_Executa As String
			Dim SQL_WHERE As String
			Dim ds_Source As New DataSet
			Dim bs_Source As New BindingSource
			Dim Parametro As String = Nothing

			' Single quotes are removed from the box itself, so the user sees the stripped text
			' after searching.
			txt_Texto.Text = Replace(txt_Texto.Text, "'", "")

			' The base condition is always present, so empty text returns every row with a
			' positive CD_ENTIDADE and no parameter is added.
			SQL_WHERE = "(CD_ENTIDADE > 0)"

			If Trim(txt_Texto.Text) <> "" Then

				Select Case cmb_Campos.SelectedIndex
					Case 0
						' Method index 0 is a prefix match and any other index is a contains
						' match; typing "ana" gives "ana%" or "%ana%".
						If cmb_Metodo.SelectedIndex = 0 Then
							SQL_WHERE = SQL_WHERE & " AND (DS_CONTATO Like ?)"
							Parametro = txt_Texto.Text & "%"
						Else
							SQL_WHERE = SQL_WHERE & " AND (DS_CONTATO Like ?)"
							Parametro = "%" & txt_Texto.Text & "%"
						End If
					Case 1
						If cmb_Metodo.SelectedIndex = 0 Then
							SQL_WHERE = SQL_WHERE & " AND (DS_EMAIL Like ?)"
							Parametro = txt_Texto.Text & "%"
						Else
							SQL_WHERE = SQL_WHERE & " AND (DS_EMAIL Like ?)"
							Parametro = "%" & txt_Texto.Text & "%"
						End If
				End Select

			End If

			' The single "?" placeholder is positional in OleDb, so at most one parameter may be
			' added; a field index other than 0 or 1 leaves Parametro as Nothing and the query
			' unfiltered.
			SQL_Executa = "SELECT * FROM DBO.SEL_EMAIL_CONTATOS WHERE (" & SQL_WHERE & ") ORDER BY CD_ENTIDADE"

			st_Pesquisa.Text = "Aguarde... Pesquisando Dados."
			' Lets the status text repaint before the blocking Fill call.
			System.Windows.Forms.Application.DoEvents()
			Call Loading_Inicia()

			Dim Command = New System.Data.OleDb.OleDbDataAdapter(SQL_Executa, CnBanco.ConnectionString)

			If Parametro IsNot Nothing Then
				Command.SelectCommand.Parameters.AddWithValue("?", Parametro)
			End If

			Command.Fill(ds_Source, "SEL_EMAIL_CONTATOS")

			' The grid and the navigation bar share this BindingSource, so moving in one moves the
			' other.
			bs_Source.DataSource = ds_Source
			bs_Source.DataMember = ds_Source.Tables("SEL_EMAIL_CONTATOS").TableName

			Nav_Bar.BindingSource = bs_Source
			dgv_Pesquisa.DataSource = bs_Source

			' Focus goes to the grid only when rows exist, so Enter or a double-click can select
			' straight away.
			If dgv_Pesquisa.RowCount = 0 Then
				MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)
			Else
				dgv_Pesquisa.Focus()
			End If

			Call Loading_Fim()

			SQL_WHERE = String.Empty
			SQL_Executa = String.Empty

			st_Pesquisa.Text = "Pronto."

		Catch ex As Exception
			' Ends the loading indicator on failure too, so it is not left running after an error.
			Call Loading_Fim()
			st_Pesquisa.Text = "Pronto."
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try

	End Sub

	''' <summary>
	''' Joins the e-mail of every selected grid row into the recipient box with ";" between them,
	''' replacing whatever was there.
	''' </summary>
	Private Sub Multi_Selecao()

		Try

			Dim i As Int32 = 0

			' An empty grid exits without closing the form.
			If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

			st_Pesquisa.Text = "Aguarde... Selecionando Dados."

			Select Case frm_Chamou

				Case "enviar_Email",
					  "frm_Email"

					frm_Email.txt_Destinatario.Text = ""

					For i = 0 To dgv_Pesquisa.RowCount - 1

						If dgv_Pesquisa.Rows(i).Selected = True Then
							' Rows whose e-mail is DBNull are skipped and add no separator.
							If Not IsDBNull(dgv_Pesquisa.Rows(i).Cells("DS_EMAIL").Value) Then
								frm_Email.txt_Destinatario.Text = frm_Email.txt_Destinatario.Text & dgv_Pesquisa.Rows(i).Cells("DS_EMAIL").Value & ";"
							End If
						End If

					Next

					' Drops the trailing separator: "a@x;b@y;" becomes "a@x;b@y"; if nothing was
					' added the box stays empty.
					If Len(frm_Email.txt_Destinatario.Text) > 0 Then
						frm_Email.txt_Destinatario.Text = Mid(frm_Email.txt_Destinatario.Text, 1, Len(frm_Email.txt_Destinatario.Text) - 1)
					End If

					' Calls Provider_Erro on the recipient box with an empty message.
					Call Provider_Erro(frm_Principal.ErrorProvider, frm_Email.txt_Destinatario, "")

					System.Windows.Forms.SendKeys.Send("{TAB}")

			End Select

			' Runs for any caller, so a caller other than the e-mail screen just closes the form
			' with nothing copied.
			Me.Close()

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try

	End Sub

	''' <summary>
	''' Entry point for the button, Enter and double-click: more than one selected row goes to
	''' Multi_Selecao, otherwise the current row's e-mail is copied alone.
	''' </summary>
	Private Sub Selecionar()

		Try

			If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

			st_Pesquisa.Text = "Aguarde... Selecionando Dados."

			Select Case frm_Chamou

				Case "enviar_Email",
					  "frm_Email"

					If dgv_Pesquisa.SelectedRows.Count > 1 Then

						Call Multi_Selecao()

					Else

						' A DBNull e-mail leaves the recipient box unchanged while the form still
						' closes.
						If Not IsDBNull(dgv_Pesquisa.CurrentRow.Cells("DS_EMAIL").Value) Then
							frm_Email.txt_Destinatario.Text = dgv_Pesquisa.CurrentRow.Cells("DS_EMAIL").Value
						End If

						Call Provider_Erro(frm_Principal.ErrorProvider, frm_Email.txt_Destinatario, "")

						System.Windows.Forms.SendKeys.Send("{TAB}")

					End If

			End Select

			Me.Close()

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try

	End Sub

	Private Sub Alinha_Header()

		Try

			dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
			' With auto-generation off, binding in Pesquisar fills only the grid's existing
			' columns instead of adding one per view field.
			dgv_Pesquisa.AutoGenerateColumns = False
		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try

	End Sub

	Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus
		Try

			Call ComFocus(txt_Texto, "", 0)

			Select Case cmb_Campos.SelectedIndex
				Case 0
					st_Pesquisa.Text = "Nome do Contato."
				Case 1
					st_Pesquisa.Text = "Email do Contato."
			End Select

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try
	End Sub

	Private Sub frm_PesqEmail_Contatos_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

		Try

			frm_Nome = String.Empty

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try

	End Sub

	Private Sub frm_PesqEmail_Contatos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
		Try

			' Searches on the key code held in Cd_Pesquisar, but only when Shift is not pressed.
			If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
				e.Handled = False
				Call Pesquisar()
			End If

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try
	End Sub

	Private Sub frm_PesqEmail_Contatos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
		Try

			' KeyChar codes are compared with Keys values; Return (13) and Escape (27) match the
			' carriage-return and escape characters.
			Select Case Asc(e.KeyChar)
				Case Keys.Return
					' Marks Enter as handled here; the text box and grid run their own actions on
					' Enter through KeyDown.
					e.Handled = True
				Case Keys.Escape
					Me.Close()
			End Select

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try
	End Sub

	Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
		Try

			If e.KeyCode = Keys.Enter Then
				Call Pesquisar()
			End If

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try
	End Sub

	Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress
		Try

			Select Case cmb_Campos.SelectedIndex
				Case 0,
					1
					' The filter depends on the chosen field: indexes 0 and 1 pass each character
					' through Letras, others through Numeros.
					e.KeyChar = Letras(e.KeyChar)
				Case Else
					e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
			End Select

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try
	End Sub

	Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
		Try

			If Trim(txt_Texto.Text) <> "" Then
				Call Pesquisar()
			End If

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try
	End Sub

	Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
		Try

			Select Case cmb_Campos.SelectedIndex

				' The method combo is disabled for both listed field indexes and enabled for any
				' other.
				Case 0,
					1
					cmb_Metodo.Enabled = False
				Case Else
					cmb_Metodo.Enabled = True
			End Select

			' Clearing the text on a field change stops a search with text typed for the previous
			' field.
			txt_Texto.Text = ""
			txt_Texto.Focus()

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try
	End Sub

	Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
		Call SemFocus(txt_Texto, 1)
	End Sub

	Private Sub frm_PesqEmail_Contatos_Load(sender As Object, e As EventArgs) Handles Me.Load
		Call Alinha_Header()
	End Sub

	Private Sub frm_PesqEmail_Contatos_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		Try

			Call Carrega_Imagens()
			Call Dicas_BarraMenu(Me, Nav_Bar)
			Call Carrega_Configuracoes_Formulario(Me)

			If frm_Chamou = "" Then frm_Chamou = frm_Nome

			' When these indexes change they raise the combo handlers; the field change clears the
			' text, so the method change that follows starts no search.
			cmb_Campos.SelectedIndex = Codigo_Campo
			cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try
	End Sub

	Private Sub btn_Pesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btn_Pesquisar.Click
		Try

			' Sends the search key so a click follows the same key code that the form's KeyDown
			' handler tests.
			System.Windows.Forms.SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try
	End Sub

	Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
		Try

			Call Selecionar()

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try
	End Sub

	Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
		Try

			Me.Close()

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try
	End Sub

	Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
		Call Selecionar()
	End Sub

	Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
		Try

			If e.KeyCode = Keys.Enter Then
				Call Selecionar()
			End If

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try
	End Sub

	Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click

		Try

			' Passes this form and the view name read by Pesquisar.
			Call Informacao_Tabelas(Me, "", "SEL_EMAIL_CONTATOS")

		Catch ex As Exception
			Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
		End Try

	End Sub
End Class
