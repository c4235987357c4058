Imports System.ComponentModel

''' <summary>
''' Maintenance of saved weighing tickets (TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA): the company (frm_PesqEmpresa writes
''' txt_Empresa/lbl_Empresa) and the ticket code load a ticket; Editar opens its producer, harvest, plate, driver,
''' producer invoice, weights and note to correction, Salvar writes them back (the net weight worked out again from
''' the corrected weights with the discount percentages the ticket holds), Excluir deletes it. lbl_Cod is the code
''' frm_PesqLog_Alteracoes reads for the change history.
''' </summary>
Public Class frm_Cereais_Manutencao_Movimento_Entrada_Saida

    ''' <summary>
    ''' The user's permission row for this screen, filled by Get_Permissao_Usuario at Load;
    ''' Controla_Botoes reads its X_ALTERAR and X_EXCLUIR fields to enable Editar and Excluir, and
    ''' FormClosed closes it if it is still open.
    ''' </summary>
    Private TbPermissoes As New ADODB.Recordset
    ''' <summary>
    ''' Screen snapshots for the change history: Atual is the screen as it now stands, Anterior the
    ''' baseline it is compared with. A one-element array means no baseline, which is why
    ''' Controla_Botoes tests Length &gt; 1.
    ''' </summary>
    Dim Vetor_Dados_Atual(0) As String
    Dim Vetor_Dados_Anterior(0) As String
    Private Const Tabela_Movimento As String = "TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA"
    ''' <summary>
    ''' Only this Cd_Estoque value makes Gravar treat the ticket as an exit; every other value,
    ''' including 0 from a null field, is weighed as an entry.
    ''' </summary>
    Private Const Estoque_Saida As Integer = 2

    ''' <summary>What the loaded ticket holds that the correction needs: the stock direction and the discount percentages.</summary>
    Private Cd_Estoque As Integer
    ''' <summary>
    ''' Set by each Localizar that finds a ticket and used by Gravar. Values that are null or not
    ''' numeric arrive as 0 through Numero, so a 0 percentage gives no discount.
    ''' </summary>
    Private Pr_Umidade, Pr_Impureza, Pr_Secagem, Vl_Unitario As Double

#Region "Controla Botões"

    ''' <summary>
    ''' Takes the toolbar icons by position from the main form's shared image list; any failure is
    ''' shown in a message box and the screen opens without them.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            bar_Menu.ImageList = frm_Principal.img_Menus
            btn_Editar.Image = frm_Principal.img_Menus.Images(1)
            btn_Excluir.Image = frm_Principal.img_Menus.Images(2)
            btn_Salvar.Image = frm_Principal.img_Menus.Images(5)
            btn_Cancelar.Image = frm_Principal.img_Menus.Images(6)
            btn_Historico_Alteracoes.Image = frm_Principal.img_Menus.Images(56)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>0: no ticket or one loaded (key fields open); 3: the loaded ticket open to correction.</summary>
    Private Sub Controla_Botoes(ByVal Comando As Byte)
        Try
            ' lbl_Cod holds a number only after Localizar found a ticket, so this flag is what "a
            ' ticket is loaded" means everywhere in the class.
            Dim Carregado As Boolean = IsNumeric(lbl_Cod.Text)
            ' Command 3 without a loaded ticket or without the alter permission falls back to the
            ' view state below, including its history step.
            Dim Editando As Boolean = Comando = 3 AndAlso Carregado AndAlso TbPermissoes.Fields("X_ALTERAR").Value = True
            Call Habilita_Campo(If(Editando, Campo_Habilitado, Campo_Desabilitado), gb_Ticket)
            ' The company, ticket and search button close while editing so the key of the ticket
            ' under correction cannot change before Salvar writes it back.
            txt_Empresa.Enabled = Not Editando
            txt_Ticket.Enabled = Not Editando
            btn_Empresa.Enabled = Not Editando
            btn_Editar.Enabled = Carregado AndAlso Not Editando AndAlso TbPermissoes.Fields("X_ALTERAR").Value = True
            btn_Excluir.Enabled = Carregado AndAlso TbPermissoes.Fields("X_EXCLUIR").Value = True
            btn_Salvar.Enabled = Editando
            btn_Cancelar.Enabled = Editando
            If Editando Then
                txt_Entidade.Focus()
            Else
                frm_Principal.ErrorProvider.Clear()
                ' The screen as saved is what the next correction is compared with in the change history.
                Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)
                ' On the first load Anterior is still the one-element array, so nothing is
                ' recorded; a later pass compares the screen now shown with the baseline and lets
                ' Grava_Vetor_Dados_Tela log the differences under the ticket code.
                If Carregado AndAlso Vetor_Dados_Anterior.Length > 1 Then
                    Call Grava_Vetor_Dados_Tela(Me, Tabela_Movimento, lbl_Cod.Text, Vetor_Dados_Atual, Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)
                End If
                ' With no ticket loaded, the baseline goes back to the one-element array, so the
                ' next ticket loaded starts a fresh comparison instead of logging against stale
                ' data.
                Vetor_Dados_Anterior = If(Carregado, Vetor_Dados_Atual, New String(0) {})
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

#End Region

#Region "Operações"

    ''' <summary>The ticket of the company and code typed, or an empty screen when there is none.</summary>
    Private Sub Localizar()
        Try
            ' CLng raises an error on empty or non-numeric text, which goes to Trata_Erros before
            ' the screen is cleared; txt_Ticket_Validating checks both fields first.
            Dim Empresa As Long = CLng(txt_Empresa.Text), Ticket As Long = CLng(txt_Ticket.Text)
            Call Type_Cast(gb_Ticket)
            ' Clearing before the query means a miss leaves an empty screen and an empty lbl_Cod,
            ' which Controla_Botoes then reads as nothing loaded.
            lbl_Cod.Text = "" : lbl_Status.Text = ""

            frm_Principal.st_Status.Text = "Aguarde... Buscando Registro."
            ' Lets the status text repaint before the query blocks the UI thread.
            Application.DoEvents()

            ' The parameters fill the placeholders in order, ticket then company, so a ticket code
            ' is only found within the company typed.
            Dim Tb As ADODB.Recordset = Executar_Consulta(CnBanco, "SELECT * FROM DBO.SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE (CD_LANCAMENTO = ?) AND (CD_EMPRESA = ?)", Ticket, Empresa)
            If Not Tb.EOF Then
                With Tb
                    lbl_Cod.Text = .Fields("CD_LANCAMENTO").Value
                    ' The status text gets the entry date and time as day/month/year hour:minute
                    ' only when DT_ENTRADA holds a date.
                    lbl_Status.Text = .Fields("DS_STATUS").Value & If(IsDate(.Fields("DT_ENTRADA").Value), " - " & Format(.Fields("DT_ENTRADA").Value, "dd/MM/yyyy HH:mm"), "")
                    If Not IsDBNull(.Fields("DS_PRODUTO").Value) Then lbl_Produto.Text = .Fields("DS_PRODUTO").Value
                    ' In a single-line If every statement after the colon belongs to the Then
                    ' part, so the description is only set together with a numeric code.
                    If IsNumeric(.Fields("CD_ENTIDADE").Value) Then txt_Entidade.Text = .Fields("CD_ENTIDADE").Value : lbl_Entidade.Text = .Fields("DS_ENTIDADE").Value & ""
                    If IsNumeric(.Fields("CD_SAFRA").Value) Then txt_Safra.Text = .Fields("CD_SAFRA").Value : lbl_Safra.Text = .Fields("DS_SAFRA").Value & ""
                    ' Appending "" turns a DBNull field into an empty string instead of raising a
                    ' conversion error.
                    txt_Placa.Text = .Fields("NR_PLACA").Value & ""
                    txt_Motorista.Text = .Fields("DS_MOTORISTA").Value & ""
                    txt_NFP.Text = .Fields("NR_NFP").Value & ""
                    ' Weights go through Numero, so a null weight shows as 0; the format adds
                    ' thousands separators and no decimals.
                    txt_Peso_Entrada.Text = Format(Numero(.Fields("NR_PESO_ENTRADA").Value), "#,##0")
                    txt_Peso_Saida.Text = Format(Numero(.Fields("NR_PESO_SAIDA").Value), "#,##0")
                    ' The net weight is shown as stored; Gravar works it out again and never reads
                    ' this label.
                    lbl_Peso_Liquido.Text = Format(Numero(.Fields("NR_PESO_LIQUIDO").Value), "#,##0")
                    txt_Obs.Text = .Fields("DS_OBS").Value & ""
                    Cd_Estoque = CInt(Numero(.Fields("CD_ESTOQUE").Value))
                    Pr_Umidade = Numero(.Fields("NR_PR_DESC_UMIDADE").Value)
                    Pr_Impureza = Numero(.Fields("NR_PR_DESC_IMPUREZA").Value)
                    Pr_Secagem = Numero(.Fields("NR_SECAGEM").Value)
                    Vl_Unitario = Numero(.Fields("VL_UNITARIO").Value)
                End With
            End If
            Tb.Close()

            Call Controla_Botoes(0)
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 for anything IsNumeric rejects (DBNull, empty or typed text), so the weight and
    ''' percentage arithmetic never sees a null.
    ''' </summary>
    Private Shared Function Numero(ByVal Valor As Object) As Double
        Return If(IsNumeric(Valor), CDbl(Valor), 0)
    End Function

    Private Sub Alterar()
        ' Both guards repeat the button state so the keyboard shortcuts obey the same permission
        ' and mode rules as the buttons.
        If btn_Editar.Enabled = False Then Exit Sub
        Call Controla_Botoes(3)
    End Sub

    Private Sub Cancelar()
        If btn_Cancelar.Enabled = False Then Exit Sub
        ' Cancelling reloads the ticket from the database, which drops the unsaved corrections and
        ' returns to state 0.
        Call Localizar()
    End Sub

    ''' <summary>
    ''' Writes the corrections back. The weights give the ticket's weight again as the ticket screen works it out
    ''' (an entry arrives loaded: first weight gross; an exit arrives empty: second weight gross), less the
    ''' discounts of the percentages the ticket holds; a second weight closes the ticket, none leaves it pending.
    ''' </summary>
    Private Sub Gravar()
        Try
            If btn_Salvar.Enabled = False Then Exit Sub
            frm_Principal.st_Status.Text = "Aguarde... Validando Campos Obrigatórios."

            ' Example: an entry ticket (Cd_Estoque not 2) with entry weight 30,000 and exit weight
            ' 12,000 gives gross 30,000 and tare 12,000; an exit ticket swaps them, the truck
            ' arriving empty at 12,000 and leaving at 30,000.
            Dim Entrada As Double = Numero(txt_Peso_Entrada.Text), Saida As Double = Numero(txt_Peso_Saida.Text)
            Dim Bruto As Double = If(Cd_Estoque = Estoque_Saida, Saida, Entrada), Tara As Double = If(Cd_Estoque = Estoque_Saida, Entrada, Saida)

            ' The producer check only flags; e.Cancel in the Validating handler is the other place
            ' a bad producer code is caught.
            If Not IsNumeric(txt_Entidade.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Código do Produtor é Obrigatório.")
            ' Each weight check passes either a message or empty text, so the call is made on
            ' every save.
            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Peso_Entrada, If(Entrada <= 0, "Peso de Entrada é Obrigatório.", ""))
            ' No second weight passes (a pending ticket); otherwise gross must be at least tare.
            ' Example: an entry with entry weight 30,000 and exit weight 31,000 has gross 30,000
            ' below tare 31,000 and gets the second message.
            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Peso_Saida, If(Saida <= 0 OrElse Bruto >= Tara, "",
                               If(Cd_Estoque = Estoque_Saida, "Peso de Saída Menor que o Peso de Entrada (Tara).", "Peso de Saída Maior que o Peso de Entrada.")))

            ' Checked after all fields so every bad field is flagged at once before focus moves to
            ' the first.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", vbCritical, My.Application.Info.Title)
                Call Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            frm_Principal.st_Status.Text = "Aguarde... Iniciando Gravação."
            ' Without a second weight the total, every discount and the net weight are all 0.
            ' Example: 30,000 − 12,000 gives 18,000.
            Dim Peso_Total As Double = If(Saida > 0, Bruto - Tara, 0)
            ' Each discount is rounded to a whole unit with halves away from zero. Example: total
            ' 18,020 at 2.5 gives 450.5, stored as 451, where banker's rounding would give 450.
            Dim Desconto = Function(Percentual As Double) Math.Round(Peso_Total * Percentual / 100, MidpointRounding.AwayFromZero)
            ' Each discount is rounded before summing, so the sum can differ by a unit from
            ' rounding the combined percentage once.
            Dim Descontos As Double = Desconto(Pr_Umidade) + Desconto(Pr_Impureza) + Desconto(Pr_Secagem)
            ' Read once, so the exit date and the update stamp written below carry the same server
            ' time.
            Dim Agora As Object = Busca_DataHora_Servidor(4)

            Dim TbMovimento As New ADODB.Recordset With {.ActiveConnection = CnBanco, .CursorLocation = ADODB.CursorLocationEnum.adUseClient}
            ' The code goes in through CLng, so a non-numeric lbl_Cod raises an error before any
            ' query runs; the pessimistic lock keeps the row from being changed by others while it
            ' is written.
            TbMovimento.Open("SELECT * FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE (CD_LANCAMENTO = " & CLng(lbl_Cod.Text) & ")",
                             CursorType:=ADODB.CursorTypeEnum.adOpenDynamic, LockType:=ADODB.LockTypeEnum.adLockPessimistic)
            With TbMovimento
                .Fields("CD_ENTIDADE").Value = CLng(txt_Entidade.Text)
                ' The harvest is optional: an empty field stores DBNull, and CObj gives both
                ' branches of If the common type Object.
                .Fields("CD_SAFRA").Value = If(IsNumeric(txt_Safra.Text), CObj(CLng(txt_Safra.Text)), DBNull.Value)
                .Fields("NR_PLACA").Value = txt_Placa.Text
                .Fields("DS_MOTORISTA").Value = txt_Motorista.Text
                .Fields("NR_NFP").Value = txt_NFP.Text
                .Fields("DS_OBS").Value = txt_Obs.Text
                .Fields("NR_PESO_ENTRADA").Value = Entrada
                .Fields("NR_PESO_SAIDA").Value = Saida
                .Fields("NR_PESO_TOTAL").Value = Peso_Total
                .Fields("NR_VL_DESC_UMIDADE").Value = Desconto(Pr_Umidade)
                .Fields("NR_VL_DESC_IMPUREZA").Value = Desconto(Pr_Impureza)
                .Fields("VL_SECAGEM").Value = Desconto(Pr_Secagem)
                .Fields("VL_DESCONTOS").Value = Descontos
                ' Example: total 18,000 with discounts 450 + 225 + 0 = 675 gives net 17,325, and
                ' at a unit value of 1.5 the invoice total 25,987.50, rounded to two decimals.
                .Fields("NR_PESO_LIQUIDO").Value = Peso_Total - Descontos
                .Fields("VL_TOTAL_NF").Value = Math.Round((Peso_Total - Descontos) * Vl_Unitario, 2)
                ' A second weight closes the ticket (status 2); DT_SAIDA keeps an existing date
                ' and only a ticket closed for the first time gets Agora.
                If Saida > 0 Then
                    .Fields("CD_STATUS").Value = 2
                    If IsDBNull(.Fields("DT_SAIDA").Value) Then .Fields("DT_SAIDA").Value = Agora
                Else
                    ' Removing the second weight reopens the ticket (status 1) and clears its exit
                    ' date.
                    .Fields("CD_STATUS").Value = 1
                    .Fields("DT_SAIDA").Value = DBNull.Value
                End If
                .Fields("CD_USUARIOAT").Value = Codigo_Usuario
                .Fields("DT_ATUALIZACAO").Value = Agora
                .Update()
                .Close()
            End With

            frm_Principal.st_Status.Text = "Gravação Concluída com Sucesso."
            ' Reloading shows the values as stored and, through Controla_Botoes(0), logs the
            ' correction against the baseline and leaves edit mode.
            Call Localizar()

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub Excluir()
        Try
            If btn_Excluir.Enabled = False Then Exit Sub
            If MsgBox("Confirma Exclusão do Ticket de Pesagem: " & lbl_Cod.Text & "?", vbQuestion + vbDefaultButton2 + vbYesNo, My.Application.Info.Title) = vbNo Then Exit Sub

            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            Application.DoEvents()
            ' Deletes by launch code alone; the company typed only served to find the ticket.
            Executar_Consulta(CnBanco, "DELETE FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE (CD_LANCAMENTO = ?)", CLng(lbl_Cod.Text))

            Call Type_Cast(gb_Ticket)
            ' With lbl_Cod empty, Controla_Botoes resets the history baseline, so no comparison is
            ' logged for the deleted ticket.
            lbl_Cod.Text = "" : lbl_Status.Text = "" : txt_Ticket.Text = ""
            Call Controla_Botoes(0)
            txt_Ticket.Focus()
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

#End Region

#Region "Campos"

    ''' <summary>The description of a code (Sql takes it as its parameter): refused with its message when none.</summary>
    Private Sub Valida_Codigo(ByVal Campo As TextBox, ByVal Descricao As Label, ByVal Sql As String, ByVal Obrigatorio As String, ByVal e As CancelEventArgs)
        Try
            ' A field whose text equals txt_DescCampo is not checked; Load sets it to "" so a
            ' typed code always differs.
            If Campo.Text = txt_DescCampo Then Exit Sub
            Descricao.Text = ""
            ' A code that is not numeric is flagged with the field's own message but does not hold
            ' focus; the harvest passes "" as its message, so leaving it empty is accepted.
            If Not IsNumeric(Campo.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Campo, Obrigatorio)
                Exit Sub
            End If
            ' Sql takes the code as its single parameter, and its first column becomes the
            ' description.
            Dim Tb As ADODB.Recordset = Executar_Consulta(CnBanco, Sql, CLng(Campo.Text))
            If Tb.EOF Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "Nenhum Registro com este Código.")
                ' An unknown code holds focus in the field until it is corrected.
                e.Cancel = True
            Else
                Descricao.Text = Tb.Fields(0).Value & ""
                Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
            End If
            Tb.Close()

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Empresa_Validating(sender As Object, e As CancelEventArgs) Handles txt_Empresa.Validating
        Call Valida_Codigo(txt_Empresa, lbl_Empresa, "SELECT DS_EMPRESA FROM DBO.TBL_EMPRESAS WHERE (CD_EMPRESA = ?)", "Código da Empresa é Obrigatório.", e)
    End Sub

    Private Sub txt_Ticket_Validating(sender As Object, e As CancelEventArgs) Handles txt_Ticket.Validating
        Try
            ' Loading happens here: a numeric ticket with a numeric company runs Localizar, and a
            ' miss holds focus in the ticket field.
            If txt_Ticket.Text = txt_DescCampo Then Exit Sub
            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Ticket, "")
            If Not IsNumeric(txt_Ticket.Text) Then Exit Sub
            ' The company is needed because Localizar filters by both codes.
            If Not IsNumeric(txt_Empresa.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Empresa, "Código da Empresa é Obrigatório.")
                Exit Sub
            End If
            Call Localizar()
            If Not IsNumeric(lbl_Cod.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Ticket, "Nenhum Ticket de Pesagem com este Código na Empresa.")
                e.Cancel = True
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Entidade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Entidade.Validating
        Call Valida_Codigo(txt_Entidade, lbl_Entidade, "SELECT DS_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE (CD_ENTIDADE = ?)", "Código do Produtor é Obrigatório.", e)
    End Sub

    Private Sub txt_Safra_Validating(sender As Object, e As CancelEventArgs) Handles txt_Safra.Validating
        Call Valida_Codigo(txt_Safra, lbl_Safra, "SELECT DS_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE (CD_SAFRA = ?)", "", e)
    End Sub

    Private Sub Pesos_Validating(sender As Object, e As CancelEventArgs) Handles txt_Peso_Entrada.Validating, txt_Peso_Saida.Validating
        Dim Campo = CType(sender, TextBox)
        ' Weights are reformatted with thousands separators on leaving, matching how Localizar
        ' shows them.
        If IsNumeric(Campo.Text) Then Campo.Text = Format(CDbl(Campo.Text), "#,##0")
    End Sub

    Private Sub Codigos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Empresa.KeyPress, txt_Ticket.KeyPress, txt_Entidade.KeyPress, txt_Safra.KeyPress, txt_Peso_Entrada.KeyPress, txt_Peso_Saida.KeyPress
        ' Every keystroke in the code and weight fields goes through Numeros before it reaches the
        ' box.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub Textos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Placa.KeyPress, txt_Motorista.KeyPress, txt_NFP.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub Campos_GotFocus(sender As Object, e As EventArgs) Handles txt_Empresa.GotFocus, txt_Ticket.GotFocus, txt_Entidade.GotFocus, txt_Safra.GotFocus,
        txt_Placa.GotFocus, txt_Motorista.GotFocus, txt_NFP.GotFocus, txt_Peso_Entrada.GotFocus, txt_Peso_Saida.GotFocus, txt_Obs.GotFocus
        Call ComFocus(CType(sender, Control), "", 0)
    End Sub

    Private Sub Campos_LostFocus(sender As Object, e As EventArgs) Handles txt_Empresa.LostFocus, txt_Ticket.LostFocus, txt_Entidade.LostFocus, txt_Safra.LostFocus,
        txt_Placa.LostFocus, txt_Motorista.LostFocus, txt_NFP.LostFocus, txt_Peso_Entrada.LostFocus, txt_Peso_Saida.LostFocus, txt_Obs.LostFocus
        Call SemFocus(CType(sender, Control), 1)
    End Sub

    Private Sub txt_Empresa_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Empresa.KeyDown
        ' The search key in the company field opens the same company search as the button.
        If e.KeyCode = Cd_Campo_Pesq Then Call btn_Empresa_Click(sender, e)
    End Sub

    Private Sub btn_Empresa_Click(sender As Object, e As EventArgs) Handles btn_Empresa.Click
        Try
            ' frm_Nome carries this form's name before a search opens, for both the company search
            ' and the history search.
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqEmpresa, "frm_Empresas")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

#End Region

#Region "Eventos do Form"

    Private Sub frm_Cereais_Manutencao_Movimento_Entrada_Saida_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Shortcuts held with Shift are ignored; each one called below checks its own button,
            ' so a disabled action does nothing.
            If e.Shift Then Exit Sub
            Select Case e.KeyCode
                Case Cd_Editar : Call Alterar()
                Case Cd_Salvar : Call Gravar()
                Case Cd_Excluir : Call Excluir()
                Case Cd_Cancelar : Call Cancelar()
                Case Cd_Sair : Me.Close()
            End Select

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_Cereais_Manutencao_Movimento_Entrada_Saida_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Call Enter_Tab(Me, e)
    End Sub

    Private Sub btn_Editar_Click(sender As Object, e As EventArgs) Handles btn_Editar.Click
        Call Alterar()
    End Sub

    Private Sub btn_Excluir_Click(sender As Object, e As EventArgs) Handles btn_Excluir.Click
        Call Excluir()
    End Sub

    Private Sub btn_Salvar_Click(sender As Object, e As EventArgs) Handles btn_Salvar.Click
        Call Gravar()
    End Sub

    Private Sub btn_Cancelar_Click(sender As Object, e As EventArgs) Handles btn_Cancelar.Click
        Call Cancelar()
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Me.Close()
    End Sub

    Private Sub btn_Historico_Alteracoes_Click(sender As Object, e As EventArgs) Handles btn_Historico_Alteracoes.Click
        ' The history opens only with a ticket loaded, since it is read by the code in lbl_Cod.
        If IsNumeric(lbl_Cod.Text) Then
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub

    Private Sub frm_Cereais_Manutencao_Movimento_Entrada_Saida_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Call Get_Permissao_Usuario(TbPermissoes, Me)
            Call Dicas_BarraMenu(Me, bar_Menu)
            Call Carrega_Imagens()
            Call Carrega_Configuracoes_Formulario(Me)
            Call Cria_TxtFoco(Me)

            ' The user's company comes typed.
            txt_Empresa.Text = Codigo_Empresa
            txt_DescCampo = ""
            ' Runs the company validation directly so lbl_Empresa shows the user's company at
            ' once; the Cancel of this new argument is not read.
            Call txt_Empresa_Validating(txt_Empresa, New CancelEventArgs)
            ' Starts in state 0 with nothing loaded, which also sets the empty history baseline.
            Call Controla_Botoes(0)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_Cereais_Manutencao_Movimento_Entrada_Saida_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Salvar is enabled only while editing, so the prompt appears only with corrections
            ' pending; the default button is Cancel.
            If btn_Salvar.Enabled Then
                Select Case MsgBox(Me.Text & " não salvo." & Chr(13) & "Salvar Registro?", vbQuestion + vbYesNoCancel + vbDefaultButton3, My.Application.Info.Title)
                    Case vbCancel
                        e.Cancel = True
                        Exit Sub
                    Case vbYes
                        Call Gravar()
                        ' If Gravar left a field flagged, the form stays open on the errors.
                        If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then e.Cancel = True : Exit Sub
                End Select
            End If
            frm_Principal.ErrorProvider.Clear()
            e.Cancel = Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_Cereais_Manutencao_Movimento_Entrada_Saida_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The permission recordset is closed only if it is still open, since closing a closed
            ' one raises an error.
            If TbPermissoes.State = ADODB.ObjectStateEnum.adStateOpen Then TbPermissoes.Close()
            Call Libera_Form(Me)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

#End Region

End Class
