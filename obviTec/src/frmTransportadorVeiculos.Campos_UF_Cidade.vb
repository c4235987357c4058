' Validates and looks up the code fields for the vehicle's state, city, registration city and two
' trailer states, and filters keystrokes in several text fields. Each lookup field has up to three
' cooperating handlers. A KeyDown opens the search when the shared search key is pressed. A button
' Click opens frmPesquisaPadraoPraticagem and fills the field from the code left in
' Variaveis.Codigo_Pesquisado. A Validating handler queries the database over CnBanco for a typed
' numeric code, shows or clears an error through frm_Principal.ErrorProvider, and cancels on an
' unknown code so focus stays in the field.
Imports System.ComponentModel
Imports ADODB
Imports nMivorioEmpresarial

Partial Public Class frmTransportadorVeiculos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the typed state code in TBL_ENDERECO_ESTADOS and shows its description in
    ''' lbl_UFVeiculo. For input 12 the query ends with "WHERE CD_ESTADO = 12". A matching row fills
    ''' the label and clears the error, while no row sets the error text and cancels, keeping focus
    ''' here.
    ''' </summary>
    Private Sub txt_UFVeiculo_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txt_UFVeiculo.Validating

        Dim TabelaLocal As Recordset
        Dim SQL As String

        Try

            ' Text equal to Variaveis.txt_DescCampo skips every check, leaving the label and error
            ' icon as they were.
            If txt_UFVeiculo.Text = Variaveis.txt_DescCampo Then
                Exit Sub
            End If

            ' Non-numeric text, including an empty box, is accepted without a query: the Else
            ' branch clears the label and any error.
            If IsNumeric(txt_UFVeiculo.Text) Then

                frm_Principal.st_Status.Text = "Aguarde... Pesquisando UF/Estado."
                ' DoEvents lets the status bar repaint with the wait message before the query
                ' blocks the UI thread.
                Application.DoEvents()

                TabelaLocal = New ADODB.Recordset

                With TabelaLocal

                    .ActiveConnection = CnBanco

                    ' A client-side cursor is set before opening so that RecordCount below holds
                    ' the real number of rows; a server-side cursor may report it as unknown.
                    .CursorLocation = CursorLocationEnum.adUseClient
                    SQL = "SELECT DS_ESTADO FROM DBO.TBL_ENDERECO_ESTADOS WHERE CD_ESTADO = " & txt_UFVeiculo.Text
                    ' Abrir_RecordSet receives the handler and form names along with the recordset
                    ' and SQL, and is used here in place of calling Open directly.
                    Call Abrir_RecordSet(System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name, 0, TabelaLocal, SQL)
                    SQL = String.Empty

                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_UFVeiculo, "Nenhum Registro com este Código.")
                        e.Cancel = True
                    Else
                        ' Only the first row's DS_ESTADO is read, since the code is matched by
                        ' equality.
                        lbl_UFVeiculo.Text = .Fields.Item("DS_ESTADO").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_UFVeiculo, "")
                    End If

                    .Close()
                    TabelaLocal = Nothing

                End With

            Else
                lbl_UFVeiculo.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_UFVeiculo, "")
            End If

        Catch ex As Exception

            ' The message carries the handler name taken by reflection so the report shows which
            ' event failed. The exception is not rethrown, so an error here leaves e.Cancel as it
            ' was.
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the state search with a code column and a description column over
    ''' TBL_ENDERECO_ESTADOS. If a code was chosen, it passes that code to
    ''' BuscaNomePesquisaSecundaria with the table, lbl_UFVeiculo, txt_UFVeiculo and the
    ''' DS_ESTADO/CD_ESTADO column names.
    ''' </summary>
    Private Sub btn_UFVeiculo_Click(sender As System.Object, e As System.EventArgs) Handles btn_UFVeiculo.Click

        Dim Pesquisa As ParametrosPesquisa

        Try

            ' The form name is stored in shared Variaveis before the dialog opens, because the
            ' search exchanges data through shared state rather than return values.
            Variaveis.frm_Nome = Me.Name

            ' Reset to 0 so that a code left by an earlier search cannot be taken as this dialog's
            ' result; the test after ShowDialog depends on it.
            Variaveis.Codigo_Pesquisado = 0

            Pesquisa = New ParametrosPesquisa
            With Pesquisa

                .tituloFormulario = "Pesquisa de Estado"
                ' The code column is set 300 wide and the description 800 wide, and the boolean
                ' flags differ between the two columns.
                .AdicionarColunaGrid("Código", "CD_ESTADO", False, 300, True, False, DataGridViewContentAlignment.NotSet)
                .AdicionarColunaGrid("Descrição de Estado", "DS_ESTADO", True, 800, True, True, DataGridViewContentAlignment.NotSet)
                .tabelaPesquisa = "TBL_ENDERECO_ESTADOS"
                ' No WHERE clause, so the dialog is given every state.
                .sqlPesquisa = "SELECT CD_ESTADO, DS_ESTADO FROM TBL_ENDERECO_ESTADOS "

            End With

            Dim F As New frmPesquisaPadraoPraticagem(Pesquisa)
            ' ShowDialog blocks until the search form closes, so Codigo_Pesquisado is read only
            ' after the user finishes. A form shown with ShowDialog is not disposed on close,
            ' hence the explicit Dispose.
            F.ShowDialog()
            F.Dispose()

            ' Zero is the value set above, so closing the dialog without a pick leaves the field
            ' unchanged.
            If Variaveis.Codigo_Pesquisado > 0 Then
                BuscaNomePesquisaSecundaria(Variaveis.Codigo_Pesquisado, "TBL_ENDERECO_ESTADOS", Me.lbl_UFVeiculo, Me.txt_UFVeiculo, "DS_ESTADO", "CD_ESTADO", "", True)
            End If

        Catch ex As Exception

            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try


    End Sub

    ''' <summary>
    ''' Pressing the key held in Variaveis.Cd_Campo_Pesq opens the same city search as the button.
    ''' The KeyEventArgs is passed as the click's arguments, which works because it derives from
    ''' EventArgs.
    ''' </summary>
    Private Sub txt_Cidade_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Cidade.KeyDown

        Try

            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then
                btn_Cidade_Click(sender, e)
            End If

        Catch ex As Exception

            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Shared by txt_Modelo and txt_Cidade. The typed character's code goes through Numeros, and
    ''' the character it returns replaces the keystroke, so Numeros decides what each key becomes.
    ''' </summary>
    Private Sub txt_Cidade_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Modelo.KeyPress, txt_Cidade.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Same flow as the state search, but over SEL_ENDERECO_CIDADES. The query also selects DS_UF,
    ''' though only the code and description columns are configured for the grid.
    ''' </summary>
    Private Sub btn_Cidade_Click(sender As System.Object, e As System.EventArgs) Handles btn_Cidade.Click

        Dim Pesquisa As ParametrosPesquisa
        Try

            Variaveis.frm_Nome = Me.Name

            Variaveis.Codigo_Pesquisado = 0

            Pesquisa = New ParametrosPesquisa
            With Pesquisa
                .tituloFormulario = "Pesquisa de Cidade"
                .AdicionarColunaGrid("Código", "CD_CIDADE", False, 300, True, False, DataGridViewContentAlignment.NotSet)
                .AdicionarColunaGrid("Descrição de Cidade", "DS_CIDADE", True, 800, True, True, DataGridViewContentAlignment.NotSet)
                .tabelaPesquisa = "SEL_ENDERECO_CIDADES"
                .sqlPesquisa = "SELECT CD_CIDADE, DS_CIDADE, DS_UF FROM SEL_ENDERECO_CIDADES "
            End With

            Dim F As New frmPesquisaPadraoPraticagem(Pesquisa)
            F.ShowDialog()
            F.Dispose()

            If Variaveis.Codigo_Pesquisado > 0 Then
                BuscaNomePesquisaSecundaria(Variaveis.Codigo_Pesquisado, "SEL_ENDERECO_CIDADES", Me.lbl_Cidade, Me.txt_Cidade, "DS_CIDADE", "CD_CIDADE", "", True)
            End If

        Catch ex As Exception

            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Looks up a typed city code in SEL_ENDERECO_CIDADES. No check against Variaveis.txt_DescCampo
    ''' precedes the lookup, so any numeric text, including the value the other handlers skip, is
    ''' queried.
    ''' </summary>
    Private Sub txt_Cidade_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Cidade.Validating

        Dim TabelaLocal As Recordset
        Dim SQL As String

        Try

            If IsNumeric(txt_Cidade.Text) Then

                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Cidade."
                Application.DoEvents()

                TabelaLocal = New ADODB.Recordset

                With TabelaLocal

                    .ActiveConnection = CnBanco

                    .CursorLocation = CursorLocationEnum.adUseClient
                    SQL = "SELECT CD_CIDADE, DS_CIDADE, DS_UF FROM DBO.SEL_ENDERECO_CIDADES WHERE CD_CIDADE = " & txt_Cidade.Text
                    ' Opened directly rather than through Abrir_RecordSet. With the client cursor
                    ' set above, ADO provides a static cursor whatever type is requested, so
                    ' RecordCount is exact.
                    .Open(SQL, System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    SQL = String.Empty

                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "Nenhuma Cidade com este Código.")
                        e.Cancel = True
                    Else
                        ' The label joins name and state with " / ": a DS_CIDADE of X and a DS_UF
                        ' of Y give "X / Y".
                        lbl_Cidade.Text = .Fields.Item("DS_CIDADE").Value & " / " & .Fields.Item("DS_UF").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "")
                    End If

                    ' The recordset is closed but TabelaLocal is not set to Nothing here; it goes
                    ' out of scope when the handler ends.
                    .Close()

                End With

            Else
                lbl_Cidade.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "")
            End If

        Catch ex As Exception

            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Same search-key shortcut as txt_Cidade, here opening the registration-city search.
    ''' </summary>
    Private Sub txt_Cidade_Emplacamento_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Cidade_Emplacamento.KeyDown


        Try

            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then
                btn_Cidade_Emplacamento_Click(sender, e)
            End If

        Catch ex As Exception

            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Each keystroke is replaced by what Numeros returns for its character code.
    ''' </summary>
    Private Sub txt_Cidade_Emplacamento_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Cidade_Emplacamento.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' City search whose result goes to txt_Cidade_Emplacamento and lbl_Cidade_Emplacamento;
    ''' otherwise identical to btn_Cidade_Click.
    ''' </summary>
    Private Sub btn_Cidade_Emplacamento_Click(sender As System.Object, e As System.EventArgs) Handles btn_Cidade_Emplacamento.Click

        Dim Pesquisa As ParametrosPesquisa

        Try

            Variaveis.frm_Nome = Me.Name

            Variaveis.Codigo_Pesquisado = 0

            Pesquisa = New ParametrosPesquisa
            With Pesquisa
                .tituloFormulario = "Pesquisa de Cidade"
                .AdicionarColunaGrid("Código", "CD_CIDADE", False, 300, True, False, DataGridViewContentAlignment.NotSet)
                .AdicionarColunaGrid("Descrição de Cidade", "DS_CIDADE", True, 800, True, True, DataGridViewContentAlignment.NotSet)
                .tabelaPesquisa = "SEL_ENDERECO_CIDADES"
                .sqlPesquisa = "SELECT CD_CIDADE, DS_CIDADE, DS_UF FROM SEL_ENDERECO_CIDADES "
            End With

            Dim F As New frmPesquisaPadraoPraticagem(Pesquisa)
            F.ShowDialog()
            F.Dispose()

            If Variaveis.Codigo_Pesquisado > 0 Then
                BuscaNomePesquisaSecundaria(Variaveis.Codigo_Pesquisado, "SEL_ENDERECO_CIDADES", Me.lbl_Cidade_Emplacamento, Me.txt_Cidade_Emplacamento, "DS_CIDADE", "CD_CIDADE", "", True)
            End If

        Catch ex As Exception

            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Same lookup as txt_Cidade_Validating, but with the early exit for Variaveis.txt_DescCampo.
    ''' An unknown code cancels validation and keeps focus in txt_Cidade_Emplacamento.
    ''' </summary>
    Private Sub txt_Cidade_Emplacamento_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Cidade_Emplacamento.Validating

        Dim TabelaLocal As Recordset
        Dim SQL As String

        Try

            ' Matching the shared placeholder text ends validation with no query, label change or
            ' error change.
            If txt_Cidade_Emplacamento.Text = Variaveis.txt_DescCampo Then
                Exit Sub
            End If

            If IsNumeric(txt_Cidade_Emplacamento.Text) Then

                frm_Principal.st_Status.Text = "Aguarde... Pesquisando Cidade."
                Application.DoEvents()

                TabelaLocal = New ADODB.Recordset

                With TabelaLocal

                    .ActiveConnection = CnBanco

                    .CursorLocation = CursorLocationEnum.adUseClient
                    SQL = "SELECT CD_CIDADE, DS_CIDADE, DS_UF FROM DBO.SEL_ENDERECO_CIDADES WHERE CD_CIDADE = " & txt_Cidade_Emplacamento.Text
                    .Open(SQL, System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly, -1)
                    SQL = String.Empty

                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade_Emplacamento, "Nenhuma Cidade com este Código.")
                        e.Cancel = True
                    Else
                        ' The label is filled in the same "city / UF" form as lbl_Cidade.
                        lbl_Cidade_Emplacamento.Text = .Fields.Item("DS_CIDADE").Value & " / " & .Fields.Item("DS_UF").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade_Emplacamento, "")
                    End If

                    .Close()

                End With

            Else
                lbl_Cidade_Emplacamento.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade_Emplacamento, "")
            End If

        Catch ex As Exception

            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try

    End Sub


    ''' <summary>
    ''' The search key opens the trailer state search through btn_UFReboque_Click.
    ''' </summary>
    Private Sub txt_UFReboque_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_UFReboque.KeyDown

        Try

            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then
                btn_UFReboque_Click(sender, e)
            End If

        Catch ex As Exception

            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Each keystroke is replaced by what Numeros returns for its character code.
    ''' </summary>
    Private Sub txt_UFReboque_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_UFReboque.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Same state lookup as txt_UFVeiculo_Validating, writing to lbl_UFReboque and flagging
    ''' txt_UFReboque. An unknown code cancels so focus stays in the field.
    ''' </summary>
    Private Sub txt_UFReboque_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txt_UFReboque.Validating

        Dim TabelaLocal As Recordset
        Dim SQL As String

        Try

            If txt_UFReboque.Text = Variaveis.txt_DescCampo Then
                Exit Sub
            End If

            If IsNumeric(txt_UFReboque.Text) Then

                ' The status text names the trailer field so the user can tell which lookup is
                ' running.
                frm_Principal.st_Status.Text = "Aguarde... Pesquisando UF/Estado Reboque."
                Application.DoEvents()

                TabelaLocal = New ADODB.Recordset

                With TabelaLocal

                    .ActiveConnection = CnBanco

                    .CursorLocation = CursorLocationEnum.adUseClient
                    SQL = "SELECT DS_ESTADO FROM DBO.TBL_ENDERECO_ESTADOS WHERE CD_ESTADO = " & txt_UFReboque.Text
                    ' Opens through Abrir_RecordSet with the client cursor set above, so the
                    ' RecordCount test that follows is reliable.
                    Call Abrir_RecordSet(System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name, 0, TabelaLocal, SQL)
                    SQL = String.Empty
                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_UFReboque, "Nenhum Registro com este Código.")
                        e.Cancel = True
                    Else
                        lbl_UFReboque.Text = .Fields.Item("DS_ESTADO").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_UFReboque, "")
                    End If

                    .Close()
                    TabelaLocal = Nothing

                End With

            Else
                lbl_UFReboque.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_UFReboque, "")
            End If

        Catch ex As Exception

            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' State search for the trailer. The chosen code, if above zero, goes to
    ''' BuscaNomePesquisaSecundaria with txt_UFReboque and lbl_UFReboque.
    ''' </summary>
    Private Sub btn_UFReboque_Click(sender As System.Object, e As System.EventArgs) Handles btn_UFReboque.Click

        Dim Pesquisa As ParametrosPesquisa
        Try

            Variaveis.frm_Nome = Me.Name
            ' Reset before the dialog so that a stale code from another search is not applied.
            Variaveis.Codigo_Pesquisado = 0

            Pesquisa = New ParametrosPesquisa
            With Pesquisa
                .tituloFormulario = "Pesquisa de Estado"
                .AdicionarColunaGrid("Código", "CD_ESTADO", False, 300, True, False, DataGridViewContentAlignment.NotSet)
                .AdicionarColunaGrid("Descrição de Estado", "DS_ESTADO", True, 800, True, True, DataGridViewContentAlignment.NotSet)
                .tabelaPesquisa = "TBL_ENDERECO_ESTADOS"
                .sqlPesquisa = "SELECT CD_ESTADO, DS_ESTADO FROM TBL_ENDERECO_ESTADOS "
            End With

            Dim F As New frmPesquisaPadraoPraticagem(Pesquisa)
            F.ShowDialog()
            ' Disposed explicitly because a form closed after ShowDialog is not disposed
            ' automatically.
            F.Dispose()

            If Variaveis.Codigo_Pesquisado > 0 Then
                BuscaNomePesquisaSecundaria(Variaveis.Codigo_Pesquisado, "TBL_ENDERECO_ESTADOS", Me.lbl_UFReboque, Me.txt_UFReboque, "DS_ESTADO", "CD_ESTADO", "", True)
            End If

        Catch ex As Exception

            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Letras takes and returns a Char directly, unlike Numeros, which works on the integer
    ''' character code.
    ''' </summary>
    Private Sub txt_Marca_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Marca.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    ''' <summary>
    ''' The search key opens the extra-trailer state search through btn_UFReboque_Extra_Click.
    ''' </summary>
    Private Sub txt_UFReboque_Extra_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_UFReboque_Extra.KeyDown

        Try

            If e.KeyCode = Variaveis.Cd_Campo_Pesq Then
                btn_UFReboque_Extra_Click(sender, e)
            End If

        Catch ex As Exception

            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Each keystroke is replaced by what Numeros returns for its character code.
    ''' </summary>
    Private Sub txt_UFReboque_Extra_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_UFReboque_Extra.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Same state lookup again, for the extra trailer: placeholder text exits early, non-numeric
    ''' text clears the label, and a numeric code is queried.
    ''' </summary>
    Private Sub txt_UFReboque_Extra_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txt_UFReboque_Extra.Validating

        Dim TabelaLocal As Recordset
        Dim SQL As String

        Try

            If txt_UFReboque_Extra.Text = Variaveis.txt_DescCampo Then
                Exit Sub
            End If

            If IsNumeric(txt_UFReboque_Extra.Text) Then

                ' The status message names the extra-trailer field so the lookup in progress is
                ' identifiable.
                frm_Principal.st_Status.Text = "Aguarde... Pesquisando UF/Estado Reboque Extra."
                Application.DoEvents()

                TabelaLocal = New ADODB.Recordset

                With TabelaLocal

                    .ActiveConnection = CnBanco

                    .CursorLocation = CursorLocationEnum.adUseClient
                    SQL = "SELECT DS_ESTADO FROM DBO.TBL_ENDERECO_ESTADOS WHERE CD_ESTADO = " & txt_UFReboque_Extra.Text
                    Call Abrir_RecordSet(System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name, 0, TabelaLocal, SQL)
                    SQL = String.Empty
                    ' Zero rows sets the error text and cancels, keeping focus in
                    ' txt_UFReboque_Extra; otherwise the label gets DS_ESTADO and the error is
                    ' cleared.
                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_UFReboque_Extra, "Nenhum Registro com este Código.")
                        e.Cancel = True
                    Else
                        lbl_UFReboque_Extra.Text = .Fields.Item("DS_ESTADO").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_UFReboque_Extra, "")
                    End If

                    .Close()
                    TabelaLocal = Nothing

                End With

            Else
                lbl_UFReboque_Extra.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_UFReboque_Extra, "")
            End If

        Catch ex As Exception

            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' State search for the extra trailer. A chosen code fills txt_UFReboque_Extra and
    ''' lbl_UFReboque_Extra through BuscaNomePesquisaSecundaria.
    ''' </summary>
    Private Sub btn_UFReboque_Extra_Click(sender As System.Object, e As System.EventArgs) Handles btn_UFReboque_Extra.Click

        Dim Pesquisa As ParametrosPesquisa
        Try

            Variaveis.frm_Nome = Me.Name
            ' Zero marks "nothing chosen" for the test after the dialog closes.
            Variaveis.Codigo_Pesquisado = 0

            Pesquisa = New ParametrosPesquisa
            With Pesquisa
                .tituloFormulario = "Pesquisa de Estado"
                .AdicionarColunaGrid("Código", "CD_ESTADO", False, 300, True, False, DataGridViewContentAlignment.NotSet)
                .AdicionarColunaGrid("Descrição de Estado", "DS_ESTADO", True, 800, True, True, DataGridViewContentAlignment.NotSet)
                .tabelaPesquisa = "TBL_ENDERECO_ESTADOS"
                .sqlPesquisa = "SELECT CD_ESTADO, DS_ESTADO FROM TBL_ENDERECO_ESTADOS "
            End With

            Dim F As New frmPesquisaPadraoPraticagem(Pesquisa)
            F.ShowDialog()
            F.Dispose()

            If Variaveis.Codigo_Pesquisado > 0 Then
                BuscaNomePesquisaSecundaria(Variaveis.Codigo_Pesquisado, "TBL_ENDERECO_ESTADOS", Me.lbl_UFReboque_Extra, Me.txt_UFReboque_Extra, "DS_ESTADO", "CD_ESTADO", "", True)
            End If

        Catch ex As Exception

            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the change-history search only when lbl_Cod holds a numeric code; otherwise nothing
    ''' happens. The form name is stored first in Variaveis.frm_Nome, and Centra_Pesquisa is then
    ''' called with frm_PesqLog_Alteracoes and an empty string.
    ''' </summary>
    Private Sub btn_Historico_Alteracoes_Click(sender As System.Object, e As System.EventArgs) Handles btn_Historico_Alteracoes.Click
        If IsNumeric(lbl_Cod.Text) Then
            Variaveis.frm_Nome = Me.Name
            Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub

    ''' <summary>
    ''' The serial number field filters each keystroke through Letras, the same filter used for
    ''' txt_Marca.
    ''' </summary>
    Private Sub txt_NrSerie_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NrSerie.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Quilometragem_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Quilometragem.KeyPress

        ' NumerosD receives the key's character code and the current text of ActiveControl, the
        ' focused control, so the filter can judge the key against what is already typed.
        e.KeyChar = Convert.ToChar(nMivorioEmpresarial.Funcoes.NumerosD(Convert.ToInt32(e.KeyChar), ActiveControl.Text))

    End Sub

    ''' <summary>
    ''' Leaving the mileage field runs Formata_Campos unless the text equals the shared placeholder.
    ''' This handler never sets e.Cancel, so focus always moves on.
    ''' </summary>
    Private Sub txt_Quilometragem_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Quilometragem.Validating
        If txt_Quilometragem.Text <> Variaveis.txt_DescCampo Then
            Formata_Campos()
        End If
    End Sub

    ''' <summary>
    ''' Each keystroke is replaced by what Numeros returns for its character code.
    ''' </summary>
    Private Sub txt_Ano_Fabricacao_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Ano_Fabricacao.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Same Numeros filter as txt_Ano_Fabricacao.
    ''' </summary>
    Private Sub txt_Ano_Modelo_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Ano_Modelo.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

End Class
