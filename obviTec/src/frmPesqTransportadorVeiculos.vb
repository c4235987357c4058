''' <summary>
''' Lets the user search vehicles in the SEL_ENTIDADES_VEICULOS view and hand the chosen vehicle
''' back to whichever form opened this one. Pesquisar builds a parameterised OleDb query from the
''' field combo, the match-method combo and the search text, then binds the result to the grid and
''' the navigator through one BindingSource. Selecionar reads the current or selected rows and
''' writes them either into the caller's controls or into shared variables, depending on frm_Chamou.
''' frm_Nome and frm_Chamou are shared with the rest of the program: they are set before this form
''' is used, defaulted in Shown and Pesquisar, and cleared on FormClosed.
''' </summary>
Public Class frmPesqTransportadorVeiculos

#Region "[PROCEDIMENTOS TÍPICOS]"
    ''' <summary>
    ''' Gives the navigator and buttons their icons from the main form's image list, so the icons
    ''' come from that list's indices.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            ' Coloca o Menu do Form Principal no Formulário
            Nav_Bar.ImageList = frm_Principal.img_Menus
            'Carrega Botões de Funções do Menu
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
            btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch ex As Exception
            ' Any failure, such as an index outside the image list, only shows a message box, so
            ' the form still opens without its icons.
            MsgBox(Err.Description)
        End Try
    End Sub
#End Region

#Region "[ROTINAS DO FORMULÁRIO]"

#End Region

#Region "[ROTINAS GERAIS]"
    ''' <summary>
    ''' Builds the WHERE text and a matching list of values, runs the query and binds the grid.
    ''' OleDb "?" placeholders are positional, so each value must be added to Lc_Parametros in the
    ''' same order its "?" is appended to Ls_Complemento.
    ''' </summary>
    Private Sub Pesquisar()
        Try
            ' EXECUTA O PROCESSO DO BOTÃO PESQUISAR

            Dim Ls_Sql As String
            Dim Ls_Complemento As String
            Dim Ld_Dados As New DataSet

            ' Defaults the caller to frm_Nome when the form was opened without one, the same
            ' default that Shown applies.
            If frm_Chamou = "" Then
                frm_Chamou = frm_Nome
            End If

            Dim Lbs_Tabela As New BindingSource
            Dim Lc_Parametros As New List(Of String)

            ' Starts from an always-present condition so that every later filter can simply append
            ' " AND (...)".
            Ls_Complemento = "(CD_VEICULO > 0)"

            ' The transporter filter is chosen by frm_Nome, not frm_Chamou, and reads the
            ' transporter code straight from that open form's text box.
            Select Case frm_Nome
                Case "frm_Cereais_Movimento_Entrada_Saida"
                    Ls_Complemento += "AND (CD_TRANSPORTADOR = ?)"
                    Lc_Parametros.Add(frm_Cereais_Movimento_Entrada_Saida.txt_Transportador.Text)
            End Select

            ' Blank or whitespace-only text adds no filter, so the search returns every vehicle
            ' allowed by the conditions above.
            If Trim(txt_Texto.Text) <> "" Then

                Select Case cmb_Campos.SelectedIndex

                    Case 0 ' CAMPO CÓDIGO 

                        Ls_Complemento += " AND (CD_VEICULO = ?)"
                        Lc_Parametros.Add(txt_Texto.Text)

                    ' Example: method index 1 with text "ABC" adds "DS_VEICULO Like ?" with the
                    ' value "%ABC%", while index 0 sends "ABC%" to match only names that start
                    ' with the text.
                    Case 1 ' CAMPO DESCRIÇÃO (pesquisar palavra inteira)

                        If cmb_Metodo.SelectedIndex = 0 Then ' Inicia

                            Ls_Complemento += " AND (DS_VEICULO Like ?)"
                            Lc_Parametros.Add(txt_Texto.Text & "%")

                        Else ' Contem
                            Ls_Complemento += " AND (DS_VEICULO Like ?)"
                            Lc_Parametros.Add("%" & txt_Texto.Text & "%")

                        End If

                    ' The plate is compared for exact equality, so partial plates find nothing.
                    Case 2 ' CAMPO PLACA 

                        Ls_Complemento += " AND (NR_PLACA = ?)"
                        Lc_Parametros.Add(txt_Texto.Text)

                    Case Else

                End Select

            End If

            ' Example: caller frm_Cereais_Movimento_Entrada_Saida, code field, text "5" gives
            ' WHERE ((CD_VEICULO > 0)AND (CD_TRANSPORTADOR = ?) AND (CD_VEICULO = ?)) with the
            ' transporter code first and "5" second.
            Ls_Sql = "SELECT CD_VEICULO, DS_VEICULO, NR_PLACA, NR_PLACA_REBOQUE, DS_UF_SIGLA_PLACA, NR_ANTT, DS_UF_PLACA " & _
                           "FROM DBO.SEL_ENTIDADES_VEICULOS WHERE (" & Ls_Complemento & ") ORDER BY CD_VEICULO"

            ' Exibe Mensagem
            sta_Info.Text = "Aguarde... Pesquisando Dados."

            ' Inicia Animação
            Loading_Inicia()

            ' Executa Pesquisa
            Dim adapter As New OleDb.OleDbDataAdapter(Ls_Sql, CnBanco.ConnectionString)
            ' All values go in as strings, which leaves any type conversion to the provider and
            ' the database.
            For Each Ls_Valor As String In Lc_Parametros
                adapter.SelectCommand.Parameters.AddWithValue("?", Ls_Valor)
            Next

            ' Manipula os dados no DATASET
            adapter.Fill(Ld_Dados, "SEL_ENTIDADES_VEICULOS")

            ' Preenche a Tabela Temporaria
            Lbs_Tabela.DataSource = Ld_Dados
            ' The table name given to Fill is the one looked up here, so the two strings must stay
            ' equal.
            Lbs_Tabela.DataMember = Ld_Dados.Tables("SEL_ENTIDADES_VEICULOS").TableName

            ' BINDINGNAVIGATOR
            Nav_Bar.BindingSource = Lbs_Tabela

            ' BINDING DATAGRID
            dgv_Pesquisa.DataSource = Lbs_Tabela

            ' RowCount is checked after binding, so an empty result keeps an empty grid and shows
            ' the message instead of moving focus.
            If dgv_Pesquisa.RowCount = 0 Then

                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)

            Else

                dgv_Pesquisa.Focus()

            End If

            ' Finaliza Animação
            Loading_Fim()

            ' Limpa Variáveis
            Ls_Sql = String.Empty
            Ls_Complemento = String.Empty

            ' Exibe Mensagem
            sta_Info.Text = "Pronto."

        Catch Err As Exception
            ' On error the animation and status are reset here, because the normal path that
            ' resets them was skipped.
            Loading_Fim()
            sta_Info.Text = "Pronto."
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form when the grid has rows and returns without closing when it is empty. For the
    ''' one listed caller, the Select Case writes nothing back.
    ''' </summary>
    Private Sub Multi_Selecao()
        Try
            ' EXECUTA O PROCESSO DE SELEÇÃO MÚLTIPLA
            If dgv_Pesquisa.RowCount <= 0 Then
                Exit Sub
            End If

            ' Exibe Mensagem
            sta_Info.Text = "Aguarde... Selecionando Dados."

            ' Verificando se existem dados para selecionar.
            If Me.dgv_Pesquisa.RowCount <= 0 Then
                Exit Sub
            End If

            ' Exibe Mensagem
            sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case frm_Chamou
                Case "frm_Rel_Materiais"

            End Select

            ' Descarrega Form
            Me.Close()
        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
#End Region

#Region "[ROTINAS DESTE ITEM DE MENU]"

    ''' <summary>
    ''' Hands the selected vehicle to the caller and then closes. With an empty grid it returns at
    ''' once and the form stays open.
    ''' </summary>
    Private Sub Selecionar()
        Try
            ' Sai da tela inserindo codigo e descrição do veículo em tela


            If Me.dgv_Pesquisa.RowCount <= 0 Then
                Exit Sub
            End If

            ' Exibe Mensagem
            sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case frm_Chamou

                Case "frm_Transportador_Veiculos"
                    ' Only the code is passed back, through the shared Codigo_Pesquisado.
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells("CD_VEICULO").Value
                Case "frm_Cereais_Movimento_Entrada_Saida"

                    frm_Cereais_Movimento_Entrada_Saida.txt_Veiculo.Text = dgv_Pesquisa.CurrentRow.Cells("CD_VEICULO").Value
                    frm_Cereais_Movimento_Entrada_Saida.lbl_Veiculo.Text = dgv_Pesquisa.CurrentRow.Cells("DS_VEICULO").Value

                    ' Plate, UF and ANTT fields are only overwritten when the row has a value, so
                    ' database nulls leave the caller's existing text in place.
                    If Not IsDBNull(dgv_Pesquisa.CurrentRow.Cells("NR_PLACA").Value) Then
                        frm_Cereais_Movimento_Entrada_Saida.txt_Placa.Text = dgv_Pesquisa.CurrentRow.Cells("NR_PLACA").Value
                    End If

                    If Not IsDBNull(dgv_Pesquisa.CurrentRow.Cells("DS_UF_SIGLA_PLACA").Value) Then
                        frm_Cereais_Movimento_Entrada_Saida.txt_UFVeiculo.Text = dgv_Pesquisa.CurrentRow.Cells("DS_UF_SIGLA_PLACA").Value
                    End If

                    If Not IsDBNull(dgv_Pesquisa.CurrentRow.Cells("NR_ANTT").Value) Then
                        frm_Cereais_Movimento_Entrada_Saida.txt_ANTT.Text = dgv_Pesquisa.CurrentRow.Cells("NR_ANTT").Value
                    End If


                    ' ZERA A CRITICA
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Movimento_Entrada_Saida.txt_Veiculo, "")
                    ' SendKeys queues a Tab keystroke to whichever window is active once the
                    ' message is processed.
                    SendKeys.Send("{TAB}")

                Case Else
                    ' Default path: flags that a record was chosen and passes the current row's
                    ' code, plus every selected row's code.
                    SelecionouRegistroPesquisa = True
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells("CD_VEICULO").Value
                    Codigos_Pesquisados = Codigo_Pesquisado
                    Dim strSeparator As String = ";"
                    ' Joins the codes of all selected rows with ";", in grid order. Example: rows
                    ' with codes 3 and 7 selected give "3;7", and a single selected row gives just
                    ' its code.
                    Codigos_Pesquisados = _
                           String.Join(strSeparator, _
                                       (From x As DataGridViewRow In dgv_Pesquisa.Rows _
                                            Where x.Selected = True _
                                            Select CInt(x.Cells("CD_VEICULO").Value)).ToList())
            End Select

            ' Closing raises FormClosed, which clears frm_Nome and frm_Chamou after the values
            ' above have been written.
            Me.Close()

        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

#End Region

#Region "[ROTINAS DE INICIALIZAÇÃO DO FORM]"
    ''' <summary>
    ''' Runs from Load, before any search binds data. With AutoGenerateColumns off, the grid only
    ''' shows its designed columns, and Columns(0) requires at least one of them to exist.
    ''' </summary>
    Private Sub Alinha_Header()
        ' Propriedades e Codificação Refere-se ao Grid Dos Dados 
        Try
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False

        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
#End Region

#Region "[TRATAMENTO DOS EVENTOS DO FORM]"

    '13 - ENTER
    '27 - ESC

    Private Sub frm_PesqTransportador_Veiculos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the shared caller names so the next opening of a search form starts from an empty
        ' frm_Chamou and takes the default again.
        Try
            frm_Nome = ""
            frm_Chamou = ""

        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Enter in the text box runs the search directly.
            If e.KeyCode = Keys.Enter Then
                Call Pesquisar()

            End If
        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub frm_PesqTransportador_Veiculos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' The search key counts only when Shift is not held. This handler is also where
            ' btn_Pesquisar's simulated keystroke ends up.
            If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False
                Call Pesquisar()
            End If

        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqTransportador_Veiculos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)

                ' Marks Enter as handled so the character is not processed any further after
                ' KeyDown has acted on it.
                Case 13
                    e.Handled = True

                ' Esc closes the form without selecting anything, so FormClosed still clears the
                ' caller names.
                Case 27
                    Close()

            End Select
        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' SELECIONA O TIPO DE PESQUISA
            If Trim(txt_Texto.Text) <> "" Then
                Call Pesquisar()

            End If
        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            ' EVENTO: Sempre que alterar os dados da combo de campos
            ' Define o Método de Pesquisa

            Select Case cmb_Campos.SelectedIndex

                ' The code field uses exact equality in Pesquisar, so the Starts-with/Contains
                ' choice only matters for other fields.
                Case 0 '  CÓDIGO

                    cmb_Metodo.Enabled = False

                Case Else

                    cmb_Metodo.Enabled = True

            End Select

            ' LIMPA O CAMPO TEXTO
            txt_Texto.Text = ""
            txt_Texto.Focus()

        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress

        Try
            ' EVENTO: SOMENTE NÚMEROS 
            Select Case cmb_Campos.SelectedIndex

                ' Key filtering depends on the chosen field: code keys pass through Numeros,
                ' description keys through Letras, and the plate field (index 2) takes keys
                ' unfiltered.
                Case 0 '  CÓDIGO
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1 ' DESCRIÇÃO
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus

        Try
            ' EVENTO: Inclui pontuação e valor zerado padrão 
            Call ComFocus(txt_Texto, "", 0)
            ' Exibe Mensagem
            Select Case cmb_Campos.SelectedIndex
                Case 0 ' CÓDIGO
                    sta_Info.Text = "Código da Região."
                Case 1 ' DESCRIÇÃO
                    sta_Info.Text = "Nome da Região."
            End Select
        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub frm_PesqTransportador_Veiculos_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' EVENTO: Sempre que Iniciar o Form
        ' Executa Rotinas
        Call Alinha_Header()

    End Sub

    ''' <summary>
    ''' Loads icons, tips and saved settings, then restores the field and method choices. cmb_Campos
    ''' is set first, and its change handler clears the text, so setting cmb_Metodo afterwards does
    ''' not start a search.
    ''' </summary>
    Private Sub frm_PesqTransportador_Veiculos_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' MOSTRA AS IMAGENS E BOTÕES DA BARRA DE NAVEGAÇÃO
        Try
            'Carrega Imagens da Barra de Botões
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Carrega_Configuracoes_Formulario(Me)
            ' SE A TELA FOI CHAMADA DA TELA PRINCIPAL DO SITEMA:
            If frm_Chamou = "" Then
                frm_Chamou = frm_Nome
            End If
            ' Carrega Valor de Campo
            cmb_Campos.SelectedIndex = Codigo_Campo
            ' Carrega Valor do Método
            cmb_Metodo.SelectedIndex = X_Metodo


        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
        Try
            ' RETIRA OS PONTOS DO CAMPO 
            Call SemFocus(txt_Texto, 1)

        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        ' EVENTO DO BOTÃO PESQUISAR
        Try
            ' CHAMA O BOTÃO PESQUISAR
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}") ' BOTÃO PESQUISAR
        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this button runs the normal Selecionar, whose default branch already
    ''' gathers every selected row.
    ''' </summary>
    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' EVENTO CLICK DO BOTÃO multi_SELECAO
            Selecionar()
        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

#Region "[ROTINAS ESPECIFÍCAS]"
    ''' <summary>
    ''' A double-click anywhere on the grid selects the current row, even when the grid is empty, in
    ''' which case Selecionar simply returns.
    ''' </summary>
    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' seleciona VEÍCULOS
        Call Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        ' SELECIONA COM ENTER
        Try
            ' Enter on the grid selects the current row and closes the form through Selecionar.
            If e.KeyCode = Keys.Enter Then
                Call Selecionar()
            End If

        Catch Err As Exception
            Trata_Erros(Err.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
#End Region

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes both the base table and the view that Pesquisar queries.
            Call Informacao_Tabelas(Me, "TBL_ENTIDADES_VEICULOS", "SEL_ENTIDADES_VEICULOS")

        Catch ex As Exception
            Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
#End Region

End Class
