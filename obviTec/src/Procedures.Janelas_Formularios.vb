Imports System.Globalization

Partial Module Procedures

    ''' <summary>
    ''' Habilita_Campo's commands: 1 enables the form's fields, 2 disables them.
    ''' </summary>
    Public Const Campo_Habilitado As Integer = 1
    Public Const Campo_Desabilitado As Integer = 2

    ''' <summary>
    ''' The hidden text box Cria_TxtFoco adds to a form. It keeps the focus, and so the form's
    ''' shortcut keys, while Habilita_Campo has every field disabled.
    ''' </summary>
    Private Const Nome_TxtFoco As String = "txt_Foco"

#Region "Erros"

    ''' <summary>
    ''' Shows the error in frm_Erros and waits for the user to close it. Formulario, when given,
    ''' names the screen the error came from and is shown under the message.
    ''' </summary>
    Public Sub Trata_Erros(ByVal Mensagem As String, Optional ByVal Formulario As String = "")

        Try
            Cursor.Current = Cursors.Default

            Dim Frm_Erro As New frm_Erros
            Frm_Erro.txt_Erro.Text = Mensagem & If(Trim(Formulario) <> "", vbNewLine & "Formulário: " & Formulario, "")
            Call Mostrar_Dialogo(Frm_Erro)

        Catch ex As Exception
            ' frm_Erros itself failed: the message still reaches the user.
            MsgBox(Mensagem & vbNewLine & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    ''' <summary>
    ''' Sends the error report (message and the screen capture Print_Erro.jpeg) to the support
    ''' desk. The support desk is not reachable from here, so it always refuses; frm_Erros shows the
    ''' refusal and stays open.
    ''' </summary>
    Public Sub Enviar_Relatorio_Erro(ByVal Erro As String, ByVal Formulario As String)
        Throw New InvalidOperationException("Serviço de suporte indisponível. O relatório de erro não foi enviado.")
    End Sub

#End Region

#Region "Janelas"

    ''' <summary>
    ''' Opens Form_Filho as a child window of Form_Pai (frm_Principal). Cd_Modulo is the module the
    ''' screen belongs to (TBL_FORMULARIOS.CD_MODULO; 0 none).
    ''' </summary>
    Public Sub CentraMDIFilho(ByVal Form_Pai As Form, ByVal Form_Filho As Form, Optional ByVal Cd_Modulo As Long = 0)

        Try
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões do Módulo."
            Application.DoEvents()

            Form_Filho.MdiParent = Form_Pai
            Form_Filho.AutoScroll = True
            Form_Filho.KeyPreview = True
            Call Prepara_Tela(Form_Filho)
            ' Mono validates the field a child has the focus in whenever frm_Principal activates the child (as Show
            ' opens it, or as it is picked again), marking a required field still empty; Windows validates nothing then.
            Call Liga_Saida(Form_Filho)
            Form_Filho.Show()

            If Form_Filho.WindowState = FormWindowState.Minimized Then
                Form_Filho.WindowState = FormWindowState.Maximized
            End If

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub Liga_Saida(ByVal Formulario As Form)
        For Each Controle As Control In Controles(Formulario)
            RemoveHandler Controle.Leave, AddressOf Sai_Do_Campo
            AddHandler Controle.Leave, AddressOf Sai_Do_Campo
        Next
    End Sub

    ''' <summary>
    ''' A field left while it is still its screen's active control (the focus went to another screen, or
    ''' Mono activates the screen again) is not validated: Windows validates a field only when the
    ''' focus goes to another control of its own screen.
    ''' </summary>
    Private Sub Sai_Do_Campo(ByVal sender As Object, ByVal e As EventArgs)
        Dim Campo As Control = CType(sender, Control)
        If Not Campo.CausesValidation OrElse Controle_Ativo(Campo.FindForm()) IsNot Campo Then Exit Sub
        Campo.CausesValidation = False
        Campo.BeginInvoke(New MethodInvoker(Sub() Campo.CausesValidation = True))
    End Sub

    ''' <summary>
    ''' Opens one of the shared report screens (frm_Rel_Agricola, frm_Rel_Aplicacao_Aerea) as the
    ''' report the menu names: the window takes the name Nome (its permissions and report settings
    ''' go by it) and the title Titulo, and its cmb_Relatorio and cmb_Layout are set to Relatorio and
    ''' Layout, which the screen then keeps locked.
    ''' </summary>
    Public Sub CentraMDIFilho_Relatorio(ByVal Form_Pai As Form, ByVal Form_Filho As Form, ByVal Nome As String, ByVal Titulo As String,
                                        ByVal Relatorio As String, ByVal Layout As String, Optional ByVal Cd_Modulo As Long = 0)

        Try
            Form_Filho.Name = Nome
            Form_Filho.Text = Titulo

            Call CentraMDIFilho(Form_Pai, Form_Filho, Cd_Modulo)

            Dim Cmb_Layout As ComboBox = TryCast(Form_Filho.Controls.Find("cmb_Layout", True).FirstOrDefault(), ComboBox)
            Dim Cmb_Relatorio As ComboBox = TryCast(Form_Filho.Controls.Find("cmb_Relatorio", True).FirstOrDefault(), ComboBox)

            If Cmb_Layout IsNot Nothing Then
                Cmb_Layout.Items.Clear()
                Cmb_Layout.Items.Add(Layout)
            End If

            If Cmb_Relatorio IsNot Nothing Then
                If Cmb_Relatorio.FindStringExact(Relatorio) < 0 Then Cmb_Relatorio.Items.Add(Relatorio)
                Cmb_Relatorio.SelectedIndex = Cmb_Relatorio.FindStringExact(Relatorio)
            End If

            If Cmb_Layout IsNot Nothing Then Cmb_Layout.SelectedIndex = 0

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Opens a search screen (frm_Pesq*) over the calling screen and waits for it to close; the
    ''' search hands its choice back through Codigo_Pesquisado or the caller's fields. It is then
    ''' disposed, so the next opening is a fresh one, without the rows listed before.
    ''' Ds_Formulario names the registration screen of what is searched: its TBL_FORMULARIOS
    ''' X_CAMPO_PESQUISA chooses the field the search starts on (Codigo_Campo: 0 the code, 1 the
    ''' name). Without it the search starts on the code.
    ''' </summary>
    Public Sub Centra_Pesquisa(ByVal Form_Pesquisa As Form, Optional ByVal Ds_Formulario As String = "")

        Try
            Codigo_Campo = 0

            If Trim(Ds_Formulario) <> "" Then
                Dim Rst As ADODB.Recordset = Funcoes.Executar_Consulta(CnBanco, "SELECT X_CAMPO_PESQUISA FROM DBO.TBL_FORMULARIOS WHERE (DS_NOMEFORM = ?)", Ds_Formulario)
                If Not Rst.EOF AndAlso IsNumeric(Rst.Fields(0).Value) Then Codigo_Campo = CInt(Rst.Fields(0).Value)
                Rst.Close()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

        ' A report's searches write into its default instance (My.Forms): the report on screen becomes it.
        If TypeOf frm_Principal.ActiveMdiChild Is frm_Rel_Agricola Then My.Forms.m_frm_Rel_Agricola = frm_Principal.ActiveMdiChild
        If TypeOf frm_Principal.ActiveMdiChild Is frm_Rel_Aplicacao_Aerea Then My.Forms.m_frm_Rel_Aplicacao_Aerea = frm_Principal.ActiveMdiChild
        Call Centra_Pesquisa_Sem_Maximizar(Form_Pesquisa)
        If Not Form_Pesquisa.IsDisposed Then Form_Pesquisa.Dispose()

    End Sub

    ''' <summary>
    ''' Shows a dialog screen (print settings, credit authorization, e-mail) centred and modal; the
    ''' caller goes on once it is closed.
    ''' </summary>
    Public Sub Centra_Pesquisa_Sem_Maximizar(ByVal Formulario As Form)

        Try
            Formulario.KeyPreview = True
            Formulario.StartPosition = FormStartPosition.CenterScreen
            Formulario.ShowInTaskbar = False
            Call Mostrar_Dialogo(Formulario)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Shows Formulario modal. On Mono the windows a modal dialog disables come back only when it
    ''' closes; one that ends itself with Me.Dispose() (frm_Erros, frm_Email) left every window of
    ''' the program disabled, so they are enabled again here. One that closes is then disposed: a
    ''' message box shown over a dialog is owned by it, and a dialog left undisposed, finalized at
    ''' exit, let go of its boxes by laying itself out with fonts already gone (mono's FATAL).
    ''' </summary>
    Private Sub Mostrar_Dialogo(ByVal Formulario As Form)

        Dim Janelas As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(Janela) Janela IsNot Formulario AndAlso Janela.Enabled).ToList()

        Formulario.ShowDialog()

        If Formulario.IsDisposed Then
            For Each Janela As Form In Janelas
                If Not Janela.IsDisposed Then Janela.Enabled = True
            Next
        Else
            Formulario.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Shows a detail screen of the current record (contacts, vehicles, imported files) centred
    ''' and modal.
    ''' </summary>
    Public Sub Centra_Detalhamento(ByVal Formulario As Form)
        Call Centra_Pesquisa_Sem_Maximizar(Formulario)
    End Sub

    ''' <summary>
    ''' Opens the report Arquivo (rpt\Personalizado when the user has a copy there, else rpt\Grafico
    ''' or rpt\Texto by Imp_Estilo) over the rows Ds_Formula_Relatorio selects, titled Titulo, in
    ''' the report window captioned Descricao. X_Exportar False keeps the export button off.
    ''' </summary>
    Public Sub Centra_Relatorio(ByVal Arquivo As String, ByVal Titulo As String, ByVal Descricao As String, Optional ByVal X_Exportar As Boolean = True)

        Try
            frm_Principal.st_Status.Text = "Aguarde... Carregando Relatório."
            Application.DoEvents()

            Dim Pasta As String = My.Application.Info.DirectoryPath & "\rpt\"
            Dim Caminho As String = Pasta & "Personalizado\" & Arquivo
            If Not IO.File.Exists(Caminho) Then Caminho = Pasta & If(Imp_Estilo = 2, "Texto\", "Grafico\") & Arquivo

            Dim Rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Rpt.Load(Caminho)
            Rpt.SetDatabaseLogon(User_DB, Senha_DB, Ds_ServerName_Relatorio, Ds_DatabaseName_Relatorio)
            Rpt.DataDefinition.RecordSelectionFormula = Ds_Formula_Relatorio
            Rpt.RecordSelectionFormula = Ds_Formula_Relatorio

            ' A layout without one of these formula fields keeps its own text.
            Dim Formulas As New Dictionary(Of String, String) From {{"Nome_Empresa", frm_Principal.st_Empresa.Text}, {"Titulo_Relatorio", Titulo}}
            For Each Formula In Formulas
                Try
                    Rpt.DataDefinition.FormulaFields.Item(Formula.Key).Text = "'" & Replace(Formula.Value, "'", "''") & "'"
                Catch
                End Try
            Next

            Dim Frm_Relatorio As New frm_Relatorio_Padrao(False)
            Frm_Relatorio.Tag = Arquivo
            Frm_Relatorio.Text = Descricao
            Frm_Relatorio.KeyPreview = True
            Frm_Relatorio.btn_Exportar.Enabled = X_Exportar
            Frm_Relatorio.Viewer.ReportSource = Rpt
            Frm_Relatorio.MdiParent = frm_Principal
            Frm_Relatorio.WindowState = FormWindowState.Maximized
            Frm_Relatorio.Show()

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

#End Region

#Region "Formulários"

    ''' <summary>
    ''' Sets a screen up the same way for every screen: its shortcut keys reach the form first
    ''' (KeyPreview), a child of frm_Principal carries the program's icon, and Prepara_Tela.
    ''' </summary>
    Public Sub Carrega_Configuracoes_Formulario(ByVal Formulario As Form)

        Try
            Formulario.KeyPreview = True
            If Formulario.IsMdiChild Then Formulario.Icon = Formulario.MdiParent.Icon
            Call Prepara_Tela(Formulario)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Formulario.Name)
        End Try

    End Sub

    ''' <summary>
    ''' What every screen needs on Mono. Its grids' rows are made tall enough for their font: Mono
    ''' draws a cell's text only when a whole line fits in the row less 5 pixels, and the screens'
    ''' rows of 16 pixels (RowTemplate.Height) are too short for the font that stands in for
    ''' Tahoma here, so they showed no text. And when a dialog or message box it opened closes,
    ''' Mono enables the screen again but gives the keyboard to none: the field that had the focus
    ''' takes it back. And its closing validates as on Windows (Fechamento).
    ''' </summary>
    Private Sub Prepara_Tela(ByVal Formulario As Form)

        If Not TypeOf Formulario.WindowTarget Is Fechamento Then Formulario.WindowTarget = New Fechamento(Formulario)

        For Each Grade As DataGridView In Controles(Formulario).OfType(Of DataGridView)()
            Dim Fonte As Font = If(Grade.RowsDefaultCellStyle.Font, If(Grade.DefaultCellStyle.Font, Grade.Font))
            Grade.RowTemplate.Height = Math.Max(Grade.RowTemplate.Height, Fonte.Height + 5)
        Next

        RemoveHandler Formulario.EnabledChanged, AddressOf Devolve_Foco
        AddHandler Formulario.EnabledChanged, AddressOf Devolve_Foco

        ' Windows gives a screen's first field the focus as it first shows it, before its Shown event; Mono may
        ' leave a dialog with none, and the screens read ActiveControl as they load the record they open with.
        If Formulario.IsHandleCreated Then Formulario.BeginInvoke(New MethodInvoker(
            Sub()
                If Not Formulario.IsDisposed AndAlso Formulario.ActiveControl Is Nothing Then Formulario.SelectNextControl(Nothing, True, True, True, False)
            End Sub))

    End Sub

    Private Iterator Function Controles(ByVal Container As Control) As IEnumerable(Of Control)
        For Each Controle As Control In Container.Controls
            Yield Controle
            For Each Filho As Control In Controles(Controle)
                Yield Filho
            Next
        Next
    End Function

    ''' <summary>
    ''' Mono validates every field of a screen, disabled ones too, as the screen gets WM_CLOSE and
    ''' before its closing events; Windows validates none when a dialog closes and, for any other
    ''' screen, only the field being edited. The screens' Validating handlers mark fields that their
    ''' FormClosing then refuses, so a dialog showing a record without an optional value could never
    ''' be closed. The screen's messages reach it through here (a NativeWindow on its handle gets
    ''' them only after the form), and during WM_CLOSE the other fields cause no validation.
    ''' </summary>
    Private Class Fechamento
        Implements IWindowTarget

        Private ReadOnly Formulario As Form, Alvo As IWindowTarget

        Public Sub New(ByVal Formulario As Form)
            Me.Formulario = Formulario
            Alvo = Formulario.WindowTarget
        End Sub

        Public Sub OnHandleChange(ByVal newHandle As IntPtr) Implements IWindowTarget.OnHandleChange
            Alvo.OnHandleChange(newHandle)
        End Sub

        Public Sub OnMessage(ByRef m As Message) Implements IWindowTarget.OnMessage

            If m.Msg <> &H10 Then
                Alvo.OnMessage(m)
                Exit Sub
            End If

            ' The field being edited and the panels holding it, unless the screen is a dialog.
            Dim Validados As New List(Of Control)
            Dim Ativo As Control = If(Formulario.Modal, Nothing, Controle_Ativo(Formulario))
            While Ativo IsNot Nothing AndAlso Ativo IsNot Formulario
                Validados.Add(Ativo)
                Ativo = Ativo.Parent
            End While

            Dim Desligados As List(Of Control) = Controles(Formulario).Where(Function(Controle) Controle.CausesValidation AndAlso Not Validados.Contains(Controle)).ToList()
            Try
                For Each Controle As Control In Desligados
                    Controle.CausesValidation = False
                Next
                Alvo.OnMessage(m)
            Finally
                For Each Controle As Control In Desligados
                    Controle.CausesValidation = True
                Next
            End Try

        End Sub

    End Class

    ''' <summary>
    ''' The screen is enabled again after a dialog: once the dialog is gone, its field takes the
    ''' focus back, unless another dialog is still open over it or, for a child of frm_Principal,
    ''' another child is the active one.
    ''' </summary>
    Private Sub Devolve_Foco(ByVal sender As Object, ByVal e As EventArgs)

        Dim Formulario As Form = CType(sender, Form)
        If Not Formulario.Enabled OrElse Not Formulario.IsHandleCreated Then Exit Sub

        Formulario.BeginInvoke(New MethodInvoker(
            Sub()
                If Formulario.IsDisposed OrElse Not Formulario.Enabled OrElse Not Formulario.Visible Then Exit Sub
                If Application.OpenForms.Cast(Of Form)().Any(Function(Janela) Janela IsNot Formulario AndAlso Janela.Modal AndAlso Janela.Visible) Then Exit Sub
                If Formulario.IsMdiChild AndAlso Formulario.MdiParent.ActiveMdiChild IsNot Formulario Then Exit Sub

                Dim Ativo As Control = Controle_Ativo(Formulario)
                If Ativo Is Nothing OrElse Not Ativo.Focus() Then Formulario.Focus()
            End Sub))

    End Sub

    ''' <summary>
    ''' Gives each toolbar button its tip: what it does and the user's key for it ("Novo - F2").
    ''' </summary>
    Public Sub Dicas_BarraMenu(ByVal Formulario As Form, ByVal Barra As ToolStrip)

        Try
            For Each Item As ToolStripItem In Barra.Items
                Dim Descricao As String = ""
                Dim Tecla As Integer = 0

                Select Case Item.Name
                    Case "btn_Novo" : Descricao = "Novo" : Tecla = Cd_Novo
                    Case "btn_Editar" : Descricao = "Editar" : Tecla = Cd_Editar
                    Case "btn_Excluir" : Descricao = "Excluir" : Tecla = Cd_Excluir
                    Case "btn_Pesquisar" : Descricao = "Pesquisar" : Tecla = Cd_Pesquisar
                    Case "btn_Imprimir" : Descricao = "Imprimir" : Tecla = Cd_Imprimir
                    Case "btn_Salvar" : Descricao = "Salvar" : Tecla = Cd_Salvar
                    Case "btn_Cancelar" : Descricao = "Cancelar" : Tecla = Cd_Cancelar
                    Case "btn_Ajuda" : Descricao = "Ajuda" : Tecla = Cd_Ajuda
                    Case "btn_Informacao" : Descricao = "Informações da Tabela" : Tecla = Cd_InfoTab
                    Case "btn_Sair" : Descricao = "Sair" : Tecla = Cd_Sair
                    Case "btn_Historico_Alteracoes" : Descricao = "Histórico de Alterações"
                    Case "btn_MultiSelecao" : Descricao = "Selecionar Vários"
                End Select

                If Descricao <> "" Then
                    Item.ToolTipText = Descricao & If(Busca_Descricao_Tecla(Tecla) <> "", " - " & Busca_Descricao_Tecla(Tecla), "")
                End If
            Next

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Formulario.Name)
        End Try

    End Sub

    ''' <summary>
    ''' The form's KeyPress: Enter moves to the next field as Tab does. A text box that takes
    ''' Enter itself (multiline with AcceptsReturn) and a grid keep it.
    ''' </summary>
    Public Sub Enter_Tab(ByVal Formulario As Form, ByVal e As KeyPressEventArgs)

        If e.KeyChar <> ChrW(Keys.Enter) Then Exit Sub

        Dim Ativo As Control = Controle_Ativo(Formulario)

        If TypeOf Ativo Is TextBox AndAlso CType(Ativo, TextBox).Multiline AndAlso CType(Ativo, TextBox).AcceptsReturn Then Exit Sub
        If TypeOf Ativo Is DataGridView OrElse TypeOf Ativo Is IDataGridViewEditingControl Then Exit Sub

        e.Handled = True
        Formulario.SelectNextControl(If(Ativo, Formulario), True, True, True, True)

    End Sub

    ''' <summary>
    ''' The control that has the focus, looked for through nested containers.
    ''' </summary>
    Friend Function Controle_Ativo(ByVal Formulario As Control) As Control
        Dim Ativo As Control = TryCast(Formulario, ContainerControl)?.ActiveControl
        While TypeOf Ativo Is ContainerControl AndAlso CType(Ativo, ContainerControl).ActiveControl IsNot Nothing
            Ativo = CType(Ativo, ContainerControl).ActiveControl
        End While
        Return Ativo
    End Function

    ''' <summary>
    ''' Adds the hidden text box txt_Foco to the form, once.
    ''' </summary>
    Public Sub Cria_TxtFoco(ByVal Formulario As Form)

        If Formulario.Controls.ContainsKey(Nome_TxtFoco) Then Exit Sub

        Dim Txt_Foco As New TextBox
        Txt_Foco.Name = Nome_TxtFoco
        Txt_Foco.Size = New Size(1, 1)
        Txt_Foco.Location = New Point(-10, -10)
        Txt_Foco.TabStop = False
        Txt_Foco.ReadOnly = True
        Formulario.Controls.Add(Txt_Foco)

    End Sub

    ''' <summary>
    ''' Comando 1 (Campo_Habilitado) enables the form's input fields, 2 (Campo_Desabilitado)
    ''' disables them, at any depth. Buttons, labels, grids and toolbars are left as they are. When
    ''' the field that had the focus is disabled, txt_Foco takes it.
    ''' </summary>
    Public Sub Habilita_Campo(ByVal Comando As Integer, ByVal Formulario As Control)

        Try
            Dim Ativo As Control = Controle_Ativo(Formulario)

            For Each Controle As Control In Formulario.Controls

                If Controle.Name = Nome_TxtFoco Then Continue For

                If TypeOf Controle Is TextBoxBase OrElse TypeOf Controle Is ComboBox OrElse TypeOf Controle Is CheckBox OrElse
                   TypeOf Controle Is RadioButton OrElse TypeOf Controle Is DateTimePicker OrElse TypeOf Controle Is NumericUpDown Then
                    Select Case Comando
                        Case Campo_Habilitado : Controle.Enabled = True
                        Case Campo_Desabilitado : Controle.Enabled = False
                    End Select
                ElseIf Controle.HasChildren AndAlso Not TypeOf Controle Is DataGridView Then
                    Call Habilita_Campo(Comando, Controle)
                End If

            Next

            If Comando = Campo_Desabilitado AndAlso TypeOf Formulario Is Form AndAlso Formulario.Controls.ContainsKey(Nome_TxtFoco) Then
                If Ativo Is Nothing OrElse Not Ativo.Enabled Then CType(Formulario, Form).ActiveControl = Formulario.Controls(Nome_TxtFoco)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Formulario.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the form for a new record: text boxes and editable combos empty, list combos with no
    ''' choice, check boxes unchecked, and the data labels (named lbl_*, on the form or in its
    ''' status strips, such as lbl_Cod and lbl_DtCadastro) empty, so lbl_Cod is no longer a code.
    ''' </summary>
    Public Sub Type_Cast(ByVal Formulario As Control)

        Try
            For Each Controle As Control In Formulario.Controls

                If Controle.Name = Nome_TxtFoco Then Continue For

                If TypeOf Controle Is TextBoxBase Then
                    Controle.Text = ""
                ElseIf TypeOf Controle Is ComboBox Then
                    CType(Controle, ComboBox).SelectedIndex = -1
                    If CType(Controle, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList Then Controle.Text = ""
                ElseIf TypeOf Controle Is CheckBox Then
                    CType(Controle, CheckBox).Checked = False
                ElseIf TypeOf Controle Is Label Then
                    If Controle.Name.StartsWith("lbl", StringComparison.OrdinalIgnoreCase) Then Controle.Text = ""
                ElseIf TypeOf Controle Is StatusStrip Then
                    For Each Item As ToolStripItem In CType(Controle, StatusStrip).Items
                        If Item.Name.StartsWith("lbl_", StringComparison.OrdinalIgnoreCase) Then Item.Text = ""
                    Next
                ElseIf Controle.HasChildren AndAlso Not TypeOf Controle Is DataGridView Then
                    Call Type_Cast(Controle)
                End If

            Next

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Formulario.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Snapshot of what the screen shows, for Grava_Vetor_Dados_Tela: 501 entries (0 to 500), one
    ''' per field in the form's control order, each "value" &amp; "Separa_Nome_Campo" &amp; "field
    ''' name". Fields are the text boxes, combos, check boxes, option buttons, date pickers and the
    ''' code labels lbl_Cod and lbl_ID; the unused entries stay Nothing.
    ''' </summary>
    Public Function Carrega_Vetor_Dados_Tela(ByVal Formulario As Form) As String()

        Dim Vetor_Dados(500) As String
        Dim Posicao As Integer = 0

        Try
            Call Carrega_Vetor_Controles(Formulario, Vetor_Dados, Posicao)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Formulario.Name)
        End Try

        Return Vetor_Dados

    End Function

    Private Sub Carrega_Vetor_Controles(ByVal Container As Control, ByVal Vetor_Dados() As String, ByRef Posicao As Integer)

        For Each Controle As Control In Container.Controls

            If Posicao > Vetor_Dados.Length - 1 Then Exit Sub
            If Controle.Name = Nome_TxtFoco Then Continue For

            Dim Valor As String = Nothing

            If TypeOf Controle Is TextBoxBase OrElse TypeOf Controle Is ComboBox Then
                Valor = Controle.Text
            ElseIf TypeOf Controle Is CheckBox Then
                Valor = CStr(CType(Controle, CheckBox).Checked)
            ElseIf TypeOf Controle Is RadioButton Then
                Valor = CStr(CType(Controle, RadioButton).Checked)
            ElseIf TypeOf Controle Is DateTimePicker Then
                Valor = CType(Controle, DateTimePicker).Value.ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture)
            ElseIf TypeOf Controle Is Label AndAlso (Controle.Name = "lbl_Cod" Or Controle.Name = "lbl_ID") Then
                Valor = Controle.Text
            ElseIf Controle.HasChildren AndAlso Not TypeOf Controle Is DataGridView Then
                Call Carrega_Vetor_Controles(Controle, Vetor_Dados, Posicao)
                Continue For
            Else
                Continue For
            End If

            Vetor_Dados(Posicao) = Valor & "Separa_Nome_Campo" & Controle.Name
            Posicao += 1

        Next

    End Sub

#End Region

#Region "Banco de Dados"

    ''' <summary>
    ''' Opens Rst on Sql, on CnBanco (Cod_Origem 0) or CnBanco_Log (1) when the caller has not
    ''' given Rst a connection. A deadlock waits a second and tries again; any other error is
    ''' reported under Ds_Natureza_Evento and Ds_Formulario, and Rst stays closed.
    ''' </summary>
    Public Sub Abrir_RecordSet(ByVal Ds_Natureza_Evento As String, ByVal Ds_Formulario As String, ByVal Cod_Origem As Long,
                               ByRef Rst As ADODB.Recordset, ByRef Sql As String)

        If Rst Is Nothing Then Rst = New ADODB.Recordset
        If Rst.State = ADODB.ObjectStateEnum.adStateOpen Then Rst.Close()

        If Rst.ActiveConnection Is Nothing Then
            Select Case Cod_Origem
                Case 0 : Rst.ActiveConnection = CnBanco
                Case 1 : Rst.ActiveConnection = CnBanco_Log
            End Select
            Rst.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        End If

        Do
            Try
                Rst.Open(Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                Exit Do
            Catch ex As Exception
                If Not Get_DeadLock(Ds_Natureza_Evento, Ds_Formulario, ex.Message) Then Exit Do
            End Try
        Loop

    End Sub

    ''' <summary>
    ''' Libera_Memoria's request to trim the process's memory, done the managed way: a full
    ''' garbage collection. Always True.
    ''' </summary>
    Public Function SetProcessWorkingSetSize(ByVal Processo As IntPtr, ByVal Tamanho_Minimo As Integer, ByVal Tamanho_Maximo As Integer) As Boolean
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
        Return True
    End Function

#End Region

End Module
