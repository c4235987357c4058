' Event handlers for a Windows Forms screen that edits vehicles linked to transporter entities.
' Toolbar buttons do not act directly: each one sends its configured shortcut key through
' SendKeys, and the form's KeyDown handler turns that key into a call to routines such as Novo,
' Gravar, Localizar, Alterar, Excluir or Cancelar. Load reads the user's permissions into
' TbPermissoes, binds TbVeiculos to the shared connection CnBanco, and then either opens a vehicle
' code taken from an open cereal movement screen or starts a new record. Field validators record
' messages on frm_Principal.ErrorProvider, and Verifica_ErrorProvider later reads those messages
' to block closing or searching. The shared variables frm_Nome, frm_Chamou and Codigo_Pesquisado
' carry state between this form and its search windows.
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports Mivorio.Empresarial.Bibliotecas
Imports Mivorio.ViaCep
Imports MRG.Controls.UI

Partial Public Class frmTransportadorVeiculos
    Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Replaces non-numeric text in the four numeric fields with 0 before formatting, so each field
   ''' holds numeric text when it reaches Format with the VB named format "Standard" (thousands
   ''' separator, two decimals).
   ''' </summary>
   Private Sub Formata_Campos()
      Try
         frm_Principal.st_Status.Text = "Aguarde... Formatando Campos."
         ' Lets the status bar repaint before the work starts, because the UI thread would
         ' otherwise stay busy until the routine ends.
         Application.DoEvents()

         If Not IsNumeric(txt_Quilometragem.Text) Then txt_Quilometragem.Text = 0
         If Not IsNumeric(txt_NrPeso_Bruto.Text) Then txt_NrPeso_Bruto.Text = 0
         If Not IsNumeric(txt_Vl_Aquisicao.Text) Then txt_Vl_Aquisicao.Text = 0
         If Not IsNumeric(txt_TaraVeiculo.Text) Then txt_TaraVeiculo.Text = 0

         txt_TaraVeiculo.Text = Format(txt_TaraVeiculo.Text, "Standard")
         txt_Quilometragem.Text = Format(txt_Quilometragem.Text, "Standard")
         txt_NrPeso_Bruto.Text = Format(txt_NrPeso_Bruto.Text, "Standard")
         txt_Vl_Aquisicao.Text = Format(txt_Vl_Aquisicao.Text, "Standard")

         frm_Principal.st_Status.Text = "Pronto."

      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   ''' <summary>
   ''' Releases the form's recordsets after the form has closed. The State check is needed because
   ''' Close on a recordset that is not open raises an error, and that error would skip Libera_Form.
   ''' </summary>
   Private Sub frm_Transportador_Veiculos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
      Try

         If TbVeiculos.State = ADODB.ObjectStateEnum.adStateOpen Then TbVeiculos.Close()
         TbVeiculos = Nothing

         If TbPermissoes.State = ADODB.ObjectStateEnum.adStateOpen Then TbPermissoes.Close()
         TbPermissoes = Nothing

         Libera_Form(Me)

      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   ''' <summary>
   ''' Only users whose permission row has X_Alterar set are asked about unsaved data. Users without
   ''' that permission close without a prompt and without the ErrorProvider check.
   ''' </summary>
   Private Sub frm_Transportador_Veiculos_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      Try

         If TbPermissoes.Fields("X_Alterar").Value = True Then
            If btn_Editar.Enabled = False Then
               ' The button flags add up: vbOKCancel (1) plus vbAbortRetryIgnore (2) gives 3,
               ' which is the Yes/No/Cancel set. vbDefaultButton3 makes Cancel the default, so
               ' pressing Enter keeps the form open.
               Select Case MsgBox(Text & " não salvo." & Chr(13) & "Salvar Registro?", vbOKCancel + vbQuestion + vbDefaultButton3 + vbAbortRetryIgnore, My.Application.Info.Title)
                  Case vbCancel
                     e.Cancel = True
                     Exit Sub
                  Case vbYes
                     Call Gravar(0)
                  Case vbNo
                     ' Choosing No discards the edit, so the pending validation markers are
                     ' cleared. Otherwise they would block the close through the check below.
                     frm_Principal.ErrorProvider.Clear()

                     ' When the MDI parent is closing, the form is disposed directly instead of
                     ' waiting for the normal close to finish.
                     If e.CloseReason = CloseReason.MdiFormClosing Then Me.Dispose()
               End Select
            End If

            ' Runs after Yes or No. A True result cancels the close, so a form whose controls
            ' still carry ErrorProvider messages stays open.
            e.Cancel = Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)
         End If

      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   ''' <summary>
   ''' Central dispatcher for every toolbar action, reached both by real shortcut keys and by the
   ''' keys the buttons send. Each branch requires Shift to be up and exits after the first match,
   ''' so one key press triggers at most one action.
   ''' </summary>
   Private Sub frm_Transportador_Veiculos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      Try
         If e.KeyCode = Cd_Novo And e.Shift = False Then
            e.Handled = False
            Call Novo(0)
            ' Focus is moved only when the field is enabled, because Focus has no effect on a
            ' disabled control.
            If txt_Transportador.Enabled = True Then txt_Transportador.Focus()
            Exit Sub
         End If

         If e.KeyCode = Cd_Salvar And e.Shift = False Then
            e.Handled = False
            Call Gravar(0)
            Exit Sub
         End If

         If e.KeyCode = Cd_Pesquisar And e.Shift = False Then
            e.Handled = False
            ' Before a search replaces the current record, an edit in progress (alter permission
            ' and Editar button disabled) that Verifica_Localizar accepts for the current code is
            ' offered for saving. Declining clears the error markers so the check below does not
            ' block the search.
            If TbPermissoes.Fields("X_ALTERAR").Value = True Then
               If btn_Editar.Enabled = False Then
                  If Verifica_Localizar(lbl_Cod.Text, "TBL_ENTIDADES_VEICULOS", "CD_VEICULO", 0) = True Then
                     Select Case MsgBox("Salvar Registro?", vbQuestion + vbYesNo + vbDefaultButton2, My.Application.Info.Title)
                        Case vbYes
                           Call Gravar(0)
                        Case Else
                           frm_Principal.ErrorProvider.Clear()
                     End Select
                  End If
               End If
            End If

            ' Stops the search when validation messages remain, for example after a save that left
            ' errors.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then Exit Sub

            ' Marks this form as the caller before the search window opens. Localizar then runs
            ' once that window has been handled, as it does in Load after Codigo_Pesquisado has
            ' been set.
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frmPesqTransportadorVeiculos, "frm_Transportador_Veiculos")
            Call Localizar()

            Exit Sub
         End If

         If e.KeyCode = Cd_Imprimir And e.Shift = False Then
            e.Handled = False
            Call Relatorio()
            Exit Sub
         End If

         If e.KeyCode = Cd_Editar And e.Shift = False Then
            e.Handled = False
            Call Alterar()
            Exit Sub
         End If

         If e.KeyCode = Cd_Excluir And e.Shift = False Then
            e.Handled = False
            Call Excluir()
            Exit Sub
         End If

         If e.KeyCode = Cd_Cancelar And e.Shift = False Then
            e.Handled = False
            ' Transporter focus is set before Cancelar runs, so the cursor lands on the first
            ' field of the restored record.
            If txt_Transportador.Enabled = True Then txt_Transportador.Focus()
            Call Cancelar()
            Exit Sub
         End If

         If e.KeyCode = Cd_InfoTab And e.Shift = False Then
            e.Handled = False
            Call Informacao_Tabelas(Me, "TBL_ENTIDADES_VEICULOS", "SEL_ENTIDADES_VEICULOS")
            Exit Sub
         End If

         If e.KeyCode = Cd_Sair And e.Shift = False Then
            e.Handled = False
            ' Close raises FormClosing, so the same save prompt applies to Sair as to the window's
            ' close box.
            Me.Close()
         End If

      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub frm_Transportador_Veiculos_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
      Try
         ' Applies Enter_Tab to every key press that reaches the form.
         Call Enter_Tab(Me, e)
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub frm_Transportador_Veiculos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Try
         ' Permissions are loaded first because the closing and search paths read TbPermissoes
         ' fields later.
         Call Get_Permissao_Usuario(TbPermissoes, Me)
         Call Dicas_BarraMenu(Me, bar_Menu)
         Call Carrega_Imagens()
         Call Carrega_Configuracoes_Formulario(Me)
         Call Cria_TxtFoco(Me)

         With TbVeiculos
            .ActiveConnection = CnBanco
            ' adUseClient gives RecordCount a real count instead of -1.
            .CursorLocation = ADODB.CursorLocationEnum.adUseClient
         End With

         ' RetornarCodigoVeiculo is evaluated twice, and each call re-reads the other screen. Text
         ' "123" becomes Codigo_Pesquisado = 123 and that vehicle is opened. Text that IsNumeric
         ' accepts but Integer.Parse rejects, such as "1.5", raises an error that reaches
         ' Trata_Erros.
         If IsNumeric(RetornarCodigoVeiculo) Then
            Codigo_Pesquisado = Integer.Parse(RetornarCodigoVeiculo)
            Call Localizar()
         Else
            Call Novo(0)
         End If

      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   ''' <summary>
   ''' Returns the vehicle code typed on the cereal movement screen when an instance of that form is
   ''' open and its text is numeric. In every other case the function value is never assigned and
   ''' stays Nothing, and IsNumeric treats Nothing as non-numeric, so Load starts a new record.
   ''' </summary>
   Private Function RetornarCodigoVeiculo() As String
      If Application.OpenForms().OfType(Of frm_Cereais_Movimento_Entrada_Saida).Count > 0 Then
         If IsNumeric(frm_Cereais_Movimento_Entrada_Saida.txt_Veiculo.Text) Then
            RetornarCodigoVeiculo = frm_Cereais_Movimento_Entrada_Saida.txt_Veiculo.Text
         End If
      End If
   End Function

   Private Sub txt_Veiculo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Veiculo.KeyPress
      e.KeyChar = Letras(e.KeyChar)
   End Sub

   Private Sub txt_Veiculo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Veiculo.Validating
      Try
         If txt_Veiculo.Text = txt_DescCampo Then Exit Sub

         ' A blank name gets an error message but e.Cancel is not set, so the user can leave the
         ' field. The message stays on the ErrorProvider, where closing and searching find it.
         If Trim(txt_Veiculo.Text) = "" Then
            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Veiculo, "O Nome do Veículo é Obrigatório.")
            Exit Sub
         Else
            ' Clearing the message with an empty string removes the error icon once the field is
            ' filled.
            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Veiculo, "")
         End If

      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub btn_Novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Novo.Click
      Try
         ' Wrapping the key description in braces makes SendKeys send it as a named key. Each
         ' button therefore runs the same path in KeyDown as its shortcut.
         SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Novo) & "}")
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub btn_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Editar.Click
      Try
         SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Editar) & "}")
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub btn_Excluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Excluir.Click
      Try
         SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Excluir) & "}")
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
      Try
         ' frm_Chamou is recorded only for the search button, before the key is sent.
         frm_Chamou = Me.Name
         SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub btn_Imprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Imprimir.Click
      Try
         SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Imprimir) & "}")
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub btn_Salvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Salvar.Click
      Try
         SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Salvar) & "}")
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancelar.Click
      Try
         SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Cancelar) & "}")
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub btn_Ajuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ajuda.Click
      Try
         SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Ajuda) & "}")
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub btn_Informacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click
      Try
         SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_InfoTab) & "}")
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
      Try
         SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub frm_Transportador_Veiculos_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
      Try
         ' Only a form opened with frm_Nome set to "CHAMOU_CADASTRO" acts on Shown. It remembers
         ' the calling form in frm_Detalhamento and loads the record when a code above zero was
         ' passed. Any other frm_Nome value makes Shown do nothing.
         Select Case frm_Nome
            Case "CHAMOU_CADASTRO"
               frm_Detalhamento = frm_Chamou
               If Codigo_Pesquisado > 0 Then Call Localizar()

         End Select
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub txt_Motorista_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Motorista.KeyPress
      e.KeyChar = Letras(e.KeyChar)
   End Sub

   Private Sub txt_Placa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Placa.KeyPress
      e.KeyChar = Letras(e.KeyChar)
   End Sub

   Private Sub txt_Placa_Reboque_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Placa_Reboque.KeyPress
      e.KeyChar = Letras(e.KeyChar)
   End Sub

   Private Sub txt_ANTT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_ANTT.KeyPress
      e.KeyChar = Letras(e.KeyChar)
   End Sub

   Private Sub txt_ANTT_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_ANTT.Validating
   End Sub

   Private Sub txt_Transportador_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Transportador.KeyDown
      Try
         ' The Cd_Campo_Pesq key opens the transporter lookup as if its button were clicked.
         If e.KeyCode = Cd_Campo_Pesq Then Call btn_Transportador_Click(sender, e)
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub txt_Transportador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Transportador.KeyPress
      ' The character is converted to its Int32 code for Numeros, and the returned code is
      ' converted back to a Char.
      e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
   End Sub

   Private Sub txt_Transportador_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Transportador.Validating
      Try
         ' Text equal to txt_DescCampo skips the lookup entirely.
         If txt_Transportador.Text = txt_DescCampo Then Exit Sub

         ' The database is queried only for numeric text, so non-numeric input never reaches the
         ' concatenated SQL.
         If IsNumeric(txt_Transportador.Text) Then
            frm_Principal.st_Status.Text = "Aguarde... Pesquisando Transportador."
            Application.DoEvents()

            Dim TbEntidades As New Recordset
            Dim SQL As String

            With TbEntidades
               .ActiveConnection = CnBanco
               .CursorLocation = ADODB.CursorLocationEnum.adUseClient

               SQL = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.TBL_ENTIDADES" &
                     " WHERE CD_ENTIDADE = " & txt_Transportador.Text &
                     " AND X_TRANSPORTADOR = 1" & Get_Filtro_Entidade_Filial(Me)

               Call Abrir_RecordSet(System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name, 0, TbEntidades, SQL)
               SQL = String.Empty

               ' A client-side cursor is set above so RecordCount is accurate here. With no match,
               ' e.Cancel keeps focus in the field until a valid code or non-numeric text is
               ' entered.
               If .RecordCount = 0 Then
                  Call Provider_Erro(frm_Principal.ErrorProvider, txt_Transportador, "Nenhum Registro com este Código.")
                  e.Cancel = True
               Else
                  lbl_Transportador.Text = .Fields("DS_ENTIDADE").Value
                  Call Provider_Erro(frm_Principal.ErrorProvider, txt_Transportador, "")
               End If
               .Close()
            End With

            TbEntidades = Nothing
         Else
            ' Blank or non-numeric text is accepted: the description label and any error message
            ' are cleared.
            lbl_Transportador.Text = ""
            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Transportador, "")
         End If
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub btn_Transportador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Transportador.Click
      Try
         frm_Nome = Me.Name
         ' Resetting the shared code means that a search window closed without a choice leaves 0,
         ' and the description is not looked up.
         Codigo_Pesquisado = 0
         Dim parametrosPesquisa As New ParametrosPesquisa

         With parametrosPesquisa
            .tituloFormulario = "Pesquisa de Transportador"
            ' Column widths are 300 for the code and 800 for the description. The arguments after
            ' the widths are passed as they are to AdicionarColunaGrid.
            .AdicionarColunaGrid("Código", "CD_ENTIDADE", False, 300, True, False, DataGridViewContentAlignment.NotSet)
            .AdicionarColunaGrid("Descrição de Transportador", "DS_ENTIDADE", True, 800, True, True, DataGridViewContentAlignment.NotSet)
            .tabelaPesquisa = "TBL_ENDERECO_ESTADOS"
            .sqlPesquisa = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM TBL_ENTIDADES WHERE X_TRANSPORTADOR = 1 " &
                     Get_Filtro_Entidade_Filial(Me)
         End With

         Dim frmPesquisa = New frmPesquisaPadraoPraticagem(parametrosPesquisa)
         frmPesquisa.ShowDialog()
         ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
         ' explicitly here.
         frmPesquisa.Dispose()

         ' When a code was chosen, BuscaNomePesquisaSecundaria fills both the transporter text box
         ' and its description label from TBL_ENTIDADES by CD_ENTIDADE.
         If Codigo_Pesquisado > 0 Then BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_ENTIDADES", lbl_Transportador, txt_Transportador, "DS_ENTIDADE", "CD_ENTIDADE", "", True)
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub txt_UFVeiculo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_UFVeiculo.KeyDown
      Try
         ' The Cd_Campo_Pesq key opens the state lookup through its button handler, in the same
         ' way as the transporter field.
         If e.KeyCode = Cd_Campo_Pesq Then Call btn_UFVeiculo_Click(sender, e)
      Catch ex As Exception
         Call Trata_Erros(ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub

   Private Sub txt_UFVeiculo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_UFVeiculo.KeyPress
      ' Each typed character is passed through Numeros using the same Char to Int32 round trip as
      ' the transporter field.
      e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
   End Sub

End Class
