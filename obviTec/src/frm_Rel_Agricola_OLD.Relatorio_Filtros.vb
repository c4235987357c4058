Imports System.ComponentModel
Imports ADODB

Partial Public Class frm_Rel_Agricola_OLD
    Inherits System.Windows.Forms.Form

#Region " Tela / Relatório "

    ''' <summary>
    ''' Runs this form's report screen: it closes the form on the exit key, fills the layout combo
    ''' and enables the filters when the report changes, and validates the class, harvest, area,
    ''' field, carrier and services boxes. Extrato_Produtor and MovimentacaodeProduto both end in
    ''' Pesagem_Diaria. Relatorio then picks a .lay file from the report and layout combo texts.
    ''' Each lookup or report launch first writes shared values (frm_Nome, frm_Chamou_Relatorio,
    ''' frm_Chamou, Ds_Formula_Relatorio) and only then opens the other form, which is the order
    ''' those forms rely on. The exit key closes the form only when Shift is not held, and btn_Sair
    ''' reaches this handler by replaying that same key.
    ''' </summary>
    Private Sub frm_Rel_Agricola_OLD_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Cd_Sair And e.Shift = 0 Then
                e.Handled = False
                Me.Close()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Every report listed here shows the same temporary and report tables. Any other combo
            ' text matches no Case and shows nothing.
            Select Case cmb_Relatorio.Text
                Case "Extrato - Produtor", "Diário de Pesagem", "Saldos", "Movimentação de Produto"
                    Call Informacao_Tabelas(Me, "TMP_CEREAIS_EXTRATO_PRODUTOR", "SRE_CEREAIS_EXTRATO_PRODUTOR")
            End Select
        Catch ex As Exception
            ' Unlike the other Catch blocks, this one passes the form's Name as the second
            ' argument instead of an empty string.
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Name)
        End Try
    End Sub

    ''' <summary>The producer statement and the balances: the producer is required for the statement.</summary>
    Private Sub Extrato_Produtor()
        ' The error mark does not stop the run: Pesagem_Diaria is called whatever this check
        ' finds. "Saldos" also comes through here.
        If cmb_Relatorio.SelectedIndex = 0 AndAlso Trim(txt_Entidade.Text) = "" Then
            Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Código do Produtor é Obrigatório.")
        End If
        Call Pesagem_Diaria()
    End Sub

    Private Sub MovimentacaodeProduto()
        ' Product movement has no routine of its own and runs the same steps as the daily
        ' weighing.
        Call Pesagem_Diaria()
    End Sub

    ''' <summary>
    ''' Same report choice as frm_Rel_Agricola.Relatorio, over the rows that Pesagem_Diaria or
    ''' Controle_Entrega have just copied for this user.
    ''' </summary>
    Private Sub Relatorio()
        Try
            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            ' DoEvents lets the status text paint before the work below holds the UI thread.
            Application.DoEvents()

            ' The dates are passed on as the raw box text. Only the model combo's index is passed,
            ' not its text.
            frm_Principal.Dt_Inicial_Relatorios = Me.txt_DtInicial.Text
            frm_Principal.Dt_Final_Relatorios = Me.txt_DtFinal.Text
            frm_Principal.X_Sintetico_Relatorios = cmb_Modelo.SelectedIndex

            ' The caller's name must be set before the print settings form opens, so that form
            ' knows which screen called it.
            frm_Chamou_Relatorio = Me.Name
            Call Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)

            ' The formula limits the report to the current user's rows. For example,
            ' Codigo_Usuario 7 gives "{TMP_CEREAIS_EXTRATO_PRODUTOR.CD_USUARIO} = 7".
            Ds_Formula_Relatorio = "{TMP_CEREAIS_EXTRATO_PRODUTOR.CD_USUARIO} = " & Codigo_Usuario

            Select Case cmb_Relatorio.Text
                Case "Extrato - Produtor"
                    frm_Chamou = Me.Name & "_Extrato_Produtor"
                    ' A layout text other than these two matches no Case, and no report opens.
                    Select Case Me.cmb_Layout.Text
                        Case "Layout 1"
                            Call Centra_Relatorio("rel_Cereais_Extrato_Produtor.lay", "EXTRATO PRODUTOR.", "RELATÓRIO DE EXTRATO DE PRODUTOR LAYOUT 1", False)
                        Case "Layout 2"
                            Call Centra_Relatorio("rel_Cereais_Extrato_Produtor_Layout2.lay", "EXTRATO PRODUTOR.", "RELATÓRIO DE EXTRATO DE PRODUTOR LAYOUT 2", False)
                    End Select
                Case "Diário de Pesagem"
                    frm_Chamou = Me.Name & "_Diario_Pesagem"
                    ' The file name comes from the layout text. " - " becomes "_", and Á, ç and ã
                    ' lose their accents. "Produto - Classe" gives
                    ' rel_Cereais_Diario_Pessagem_Produto_Classe.lay and "Operação" gives
                    ' ..._Operacao.lay, while the title keeps the accents: "DIÁRIO DE PESAGEM POR
                    ' OPERAÇÃO".
                    Call Centra_Relatorio("rel_Cereais_Diario_Pessagem_" & Replace(Replace(Replace(Replace(cmb_Layout.Text, " - ", "_"), "Á", "A"), "ç", "c"), "ã", "a") & ".lay", "DIÁRIO DE PESAGEM.", "DIÁRIO DE PESAGEM POR " & UCase(cmb_Layout.Text), False)
                Case "Saldos"
                    frm_Chamou = Me.Name & "_Saldos"
                    ' Here the layout text is used unchanged, so "Produto" gives
                    ' rel_Cereais_Saldos_Produto.lay. Any accented item added to this layout list
                    ' would end up inside the file name.
                    Call Centra_Relatorio("rel_Cereais_Saldos_" & cmb_Layout.Text & ".lay", "SALDOS.", "AGRUPADO POR " & UCase(cmb_Layout.Text), False)
                Case "Movimentação de Produto"
                    frm_Chamou = Me.Name & "_Movimentacao_Produto"
                    ' This report ignores cmb_Layout, which is left empty for it.
                    Call Centra_Relatorio("rel_Cereais_Movimentacao_Produto.lay", "MOVIMENTAÇÃO PRODUTO.", "AGRUPADO POR PRODUTO", False)
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub Configura_Layout_Combo_Relatorios()
        Try
            ' The list is rebuilt on every change. "Movimentação de Produto" adds no items, so the
            ' combo stays empty.
            cmb_Layout.Items.Clear()
            Select Case cmb_Relatorio.Text
                Case "Extrato - Produtor"
                    cmb_Layout.Items.AddRange(New Object() {"Layout 1", "Layout 2"})
                Case "Diário de Pesagem"
                    cmb_Layout.Items.AddRange(New Object() {"Data", "Produto", "Produto - Classe", "Área", "Silo", "Variedade", "Transportador", "Motorista", "Operação", "Lavoura"})
                Case "Saldos"
                    cmb_Layout.Items.AddRange(New Object() {"Produto", "Entidade"})
            End Select
            ' The first item is selected only when items exist, because setting index 0 on an
            ' empty list throws.
            If cmb_Layout.Items.Count > 0 Then Me.cmb_Layout.SelectedIndex = 0
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>Every report of this screen uses all its filters, so each choice enables them all.</summary>
    Private Sub Configura_Filtros()
        Try
            ' Only the controls in this array are touched, and none are ever disabled. The lavoura
            ' controls are not in the list, so they keep whatever Enabled state they already had.
            For Each Controle As Control In New Control() {btn_Produto, lab_Produto, txt_Produto, btn_Empresa, lab_Empresa, txt_Empresa, btn_Filial, lab_Filial, txt_Filial,
                                                          btn_SubGrupo, lab_SubGrupo, txt_SubGrupo, btn_Entidade, lab_Entidade, txt_Entidade, btn_Classe, lab_Classe, txt_Classe,
                                                          btn_Variedade, lab_Variedade, txt_Variedade, btn_Area, lab_Area, txt_Area, btn_Safra, lab_Safra, txt_Safra,
                                                          btn_Transportador, lab_Transportador, txt_Transportador, lab_PrServicos, txt_Servicos}
                Controle.Enabled = True
            Next
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region " Classe / Safra / Área / Lavoura / Transportador / Serviços "

    Private Sub txt_Codigo_GotFocus(sender As Object, e As EventArgs) Handles txt_Classe.GotFocus, txt_Safra.GotFocus, txt_Area.GotFocus, txt_Lavoura.GotFocus, txt_Transportador.GotFocus
        ' The dictionary is rebuilt on every focus and looked up by the control's Name through
        ' late binding. A control added to Handles without an entry here would throw
        ' KeyNotFoundException, which nothing catches here.
        Dim Descricao As New Dictionary(Of String, String) From {{"txt_Classe", "Código do Classe."}, {"txt_Safra", "Código da Safra."}, {"txt_Area", "Código da Area."}, {"txt_Lavoura", "Código da Lavoura."}, {"txt_Transportador", "Código do Transportador."}}
        Call ComFocus(sender, Descricao(sender.Name), 1)
    End Sub

    ''' <summary>
    ''' txt_Servicos shares this LostFocus handler but has its own GotFocus handler.
    ''' </summary>
    Private Sub txt_Codigo_LostFocus(sender As Object, e As EventArgs) Handles txt_Classe.LostFocus, txt_Safra.LostFocus, txt_Area.LostFocus, txt_Lavoura.LostFocus, txt_Transportador.LostFocus, txt_Servicos.LostFocus
        Call SemFocus(sender, 1)
    End Sub

    Private Sub txt_Codigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Classe.KeyPress, txt_Safra.KeyPress, txt_Area.KeyPress, txt_Lavoura.KeyPress, txt_Transportador.KeyPress
        ' These codes are filtered with Numeros, while the codes in the other file use NumerosP.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Codigo_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Classe.KeyDown, txt_Safra.KeyDown, txt_Area.KeyDown, txt_Lavoura.KeyDown, txt_Transportador.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                ' The dispatch matches on the box's Name. txt_Variedade is not in the Handles
                ' list, so its lookup opens only from btn_Variedade.
                Select Case sender.Name
                    Case "txt_Classe" : btn_Classe_Click(sender, e)
                    Case "txt_Safra" : btn_Safra_Click(sender, e)
                    Case "txt_Area" : btn_Area_Click(sender, e)
                    Case "txt_Lavoura" : btn_Lavoura_Click(sender, e)
                    Case "txt_Transportador" : btn_Transportador_Click(sender, e)
                End Select
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Classe_Validating(sender As Object, e As CancelEventArgs) Handles txt_Classe.Validating
        ' Each SQL prefix ends in "= ", and Valida_Codigo appends the numeric code to it.
        Valida_Codigo(txt_Classe, lbl_Classe, "SELECT DS_CLASSE FROM DBO.TBL_CEREAIS_CLASSES WHERE CD_CLASSE = ", e)
    End Sub

    Private Sub txt_Safra_Validating(sender As Object, e As CancelEventArgs) Handles txt_Safra.Validating
        Valida_Codigo(txt_Safra, lbl_Safra, "SELECT DS_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE CD_SAFRA = ", e)
    End Sub

    Private Sub txt_Area_Validating(sender As Object, e As CancelEventArgs) Handles txt_Area.Validating
        Valida_Codigo(txt_Area, lbl_Area, "SELECT DS_AREA FROM DBO.TBL_CEREAIS_AREAS WHERE CD_AREA = ", e)
    End Sub

    Private Sub txt_Lavoura_Validating(sender As Object, e As CancelEventArgs) Handles txt_Lavoura.Validating
        Valida_Codigo(txt_Lavoura, lbl_Lavoura, "SELECT DS_LAVOURA FROM DBO.TBL_CEREAIS_LAVOURAS WHERE CD_LAVOURA = ", e)
    End Sub

    Private Sub txt_Transportador_Validating(sender As Object, e As CancelEventArgs) Handles txt_Transportador.Validating
        ' Only entities flagged with X_Transportador = 1 count, so a real entity code without that
        ' flag is reported as not found.
        Valida_Codigo(txt_Transportador, lbl_Transportador, "SELECT DS_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE X_Transportador = 1 AND CD_ENTIDADE = ", e)
    End Sub

    ''' <summary>Same rules as the lookups of frm_Rel_Agricola: a numeric code must exist, any other text clears the label.</summary>
    Private Sub Valida_Codigo(Campo As TextBox, Descricao As Label, Sql As String, e As CancelEventArgs)
        Try
            If Campo.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(Campo.Text) Then
                Dim Rst_Geral As New ADODB.Recordset
                Rst_Geral.ActiveConnection = CnBanco
                Rst_Geral.CursorLocation = CursorLocationEnum.adUseClient
                ' For example, a Campo of "12" on the harvest box runs "... WHERE CD_SAFRA = 12".
                Rst_Geral.Open(Sql & CLng(Campo.Text), , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                If Rst_Geral.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "Nenhum Registro com este Código")
                    e.Cancel = True
                Else
                    ' The description is read by position, so every SQL prefix must select the
                    ' description as its first column.
                    Descricao.Text = Rst_Geral.Fields(0).Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
                End If
                Rst_Geral.Close()
                Rst_Geral = Nothing
            Else
                Descricao.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
            End If
        Catch ex As Exception
            ' The method name reported here is Valida_Codigo, not the Validating handler that
            ' called it.
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Classe_Click(sender As Object, e As EventArgs) Handles btn_Classe.Click
        Pesquisa(frm_PesqCereais_Classes, "frm_Cereais_Classes", "")
    End Sub

    Private Sub btn_Safra_Click(sender As Object, e As EventArgs) Handles btn_Safra.Click
        Pesquisa(frm_PesqCereais_Safras, "frm_Cereais_Safras", "")
    End Sub

    Private Sub btn_Area_Click(sender As Object, e As EventArgs) Handles btn_Area.Click
        Pesquisa(frm_PesqCereais_Areas, "frm_Cereais_Areas", "")
    End Sub

    Private Sub btn_Lavoura_Click(sender As Object, e As EventArgs) Handles btn_Lavoura.Click
        Pesquisa(frm_PesqCereais_Lavouras, "frm_Cereais_Lavouras", "")
    End Sub

    Private Sub btn_Variedade_Click(sender As Object, e As EventArgs) Handles btn_Variedade.Click
        Pesquisa(frm_PesqCereais_Variedades, "frm_Cereais_Variedades", "")
    End Sub

    Private Sub btn_Transportador_Click(sender As Object, e As EventArgs) Handles btn_Transportador.Click
        ' The "_Transportador" suffix does for the carrier what "_Produtor" does for the producer
        ' box. Both open frm_PesqEntidades, and frm_Nome tells it which box it is serving.
        Pesquisa(frm_PesqEntidades, "frm_Transportador", "_Transportador")
    End Sub

    Private Sub Pesquisa(Formulario As Form, Cadastro As String, Sufixo As String)
        Try
            ' frm_Nome must be set before the lookup opens. With an empty suffix, it holds just
            ' this form's name.
            frm_Nome = Me.Name & Sufixo
            Call Centra_Pesquisa(Formulario, Cadastro)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Servicos_GotFocus(sender As Object, e As EventArgs) Handles txt_Servicos.GotFocus
        ' The last argument is 0 here, as it is for the date boxes, while the code boxes pass 1.
        Call ComFocus(txt_Servicos, "Percentual de Desconto de Serviços.", 0)
    End Sub

    Private Sub txt_Servicos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Servicos.KeyPress
        ' The services percentage is filtered with NumerosD, not with the Numeros or NumerosP
        ' filters used by the other boxes.
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Servicos_Validating(sender As Object, e As CancelEventArgs) Handles txt_Servicos.Validating
        ' Formata_Campos takes no arguments and e.Cancel is never set here, so focus always leaves
        ' this box.
        Call Formata_Campos()
    End Sub

#End Region

End Class
