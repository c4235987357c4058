' Checks and looks up the code fields on this form: company, branch, city, entity, harvest and
' service type are checked against database tables, and status is checked locally. Most fields
' share the same set of handlers. Focus handlers call ComFocus and SemFocus, KeyPress passes each
' keystroke through a filter function, and KeyDown turns the Cd_Campo_Pesq key into the same
' search the field's button opens. Validating runs a one-row query on the shared CnBanco
' connection and shows the description in the paired label, or cancels the focus change when no
' row matches. Every handler that has a Try sends exceptions to Trata_Erros rather than letting
' them escape the event.
Imports ADODB

Partial Public Class frm_Rel_Aplicacao_Aerea
    Inherits System.Windows.Forms.Form

#Region "Empresas"
    ''' <summary>
    ''' Pressing the key held in Cd_Campo_Pesq calls the button handler directly, so the keyboard
    ''' and the mouse reach the same search. The KeyEventArgs can be passed where EventArgs is
    ''' expected because it derives from it.
    ''' </summary>
    Private Sub txt_Empresa_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Empresa.KeyDown

        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Empresa_Click(sender, e)
            End If
        Catch ex As Exception
            ' The message sent to Trata_Erros is the exception text, a new line, then "Natureza do
            ' Evento: " and the name of the running method found by reflection, for example
            ' "Natureza do Evento: txt_Empresa_KeyDown".
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs when focus tries to leave the company box. It decides whether the typed code exists in
    ''' TBL_EMPRESAS and fills lbl_Empresa with its description.
    ''' </summary>
    Private Sub txt_Empresa_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Empresa.Validating

        Try

            Dim rst_Empresa As Recordset
            Dim sSql As String

            ' When the text equals txt_DescCampo, the handler returns at once. No query runs, the
            ' label keeps its value and the focus change is not cancelled.
            If txt_Empresa.Text = txt_DescCampo Then

                Exit Sub

            Else

                ' Only numeric text is looked up. Anything else, including an empty box, goes to
                ' the Else branch and is accepted with a cleared label.
                If IsNumeric(txt_Empresa.Text) Then

                    rst_Empresa = New Recordset

                    With rst_Empresa

                        .ActiveConnection = CnBanco
                        ' A client-side cursor makes ADO fetch the result into a static cursor
                        ' even though adOpenDynamic is requested. That gives RecordCount a real
                        ' row count, which the zero test below depends on.
                        .CursorLocation = CursorLocationEnum.adUseClient
                        sSql = "SELECT CD_EMPRESA, DS_EMPRESA " _
                             & "FROM DBO.TBL_EMPRESAS " _
                             & "WHERE CD_EMPRESA = " & txt_Empresa.Text
                        .Open(sSql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                        sSql = String.Empty

                        ' A count of 0 means the code has no row. The message is attached to the
                        ' box through the main form's ErrorProvider.
                        If .RecordCount = 0 Then

                            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Empresa, "Nenhuma Empresa com este Código.")
                            ' Setting Cancel in Validating keeps focus in the box, so the user
                            ' cannot move on until the code matches a row or the text stops being
                            ' numeric.
                            e.Cancel = True

                        Else

                            ' The first returned row supplies the description. The same
                            ' Provider_Erro call is then made with an empty message, as in the
                            ' non-numeric branch.
                            lbl_Empresa.Text = .Fields.Item("DS_EMPRESA").Value
                            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Empresa, "")

                        End If

                        .Close()

                    End With

                    ' The recordset is closed before its reference is dropped. Each validation
                    ' opens its own recordset instead of reusing one.
                    rst_Empresa = Nothing

                Else

                    lbl_Empresa.Text = ""
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Empresa, "")

                End If

            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the company search through Centra_Pesquisa, passing the search form and a form name
    ''' string.
    ''' </summary>
    Private Sub btn_Empresa_Click(sender As Object, e As EventArgs) Handles btn_Empresa.Click

        Try
            ' frm_Nome gets the first 23 characters of this form's Name. For example,
            ' "frm_Rel_Aplicacao_Aerea" is exactly 23 characters and passes through whole, while a
            ' longer name would be cut at the 23rd character.
            frm_Nome = Mid(Me.Name, 1, 23)
            Call Centra_Pesquisa(frm_PesqEmpresa, "frm_Empresa")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region "Filiais"
    ''' <summary>
    ''' The prompt text and the number 1 are passed to ComFocus, and LostFocus calls SemFocus with
    ''' the same number. Status is the one field that passes 0 to ComFocus.
    ''' </summary>
    Private Sub txt_Filial_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Filial.GotFocus
        Call ComFocus(txt_Filial, "Código da Filial.", 1)
    End Sub

    Private Sub txt_Filial_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Filial.LostFocus
        Call SemFocus(txt_Filial, 1)
    End Sub

    ''' <summary>
    ''' Each typed character goes to NumerosP as its integer code, and the result is turned back
    ''' into a character that replaces the keystroke. NumerosP therefore decides what actually
    ''' reaches the box.
    ''' </summary>
    Private Sub txt_Filial_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Filial.KeyPress
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Filial_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Filial.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Filial_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Works like the company check, but the query also filters on Codigo_Empresa. The same branch
    ''' code can match for one company code and fail for another.
    ''' </summary>
    Private Sub txt_Filial_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Filial.Validating

        Try
            Dim rst_Filial As Recordset
            Dim sSql As String

            If txt_Filial.Text = txt_DescCampo Then

                Exit Sub

            Else

                If IsNumeric(txt_Filial.Text) Then

                    rst_Filial = New Recordset

                    With rst_Filial

                        .ActiveConnection = CnBanco
                        .CursorLocation = CursorLocationEnum.adUseClient
                        ' Codigo_Empresa is read when focus leaves the box, not when the branch
                        ' was typed. A company code changed afterwards does not re-check a branch
                        ' already accepted.
                        sSql = "SELECT DS_FILIAL " _
                             & "FROM DBO.TBL_EMPRESAS_FILIAIS " _
                             & "WHERE CD_FILIAL = " & txt_Filial.Text & " AND CD_EMPRESA = " & Codigo_Empresa
                        .Open(sSql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                        sSql = String.Empty

                        If .RecordCount = 0 Then

                            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "Nenhuma Filial com este Código")
                            e.Cancel = True

                        Else

                            lbl_Filial.Text = .Fields.Item("DS_FILIAL").Value
                            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "")

                        End If

                        .Close()

                    End With

                    rst_Filial = Nothing

                Else

                    lbl_Filial.Text = ""
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "")

                End If

            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Filial_Click(sender As Object, e As EventArgs) Handles btn_Filial.Click

        Try
            frm_Nome = Mid(Me.Name, 1, 23)
            Call Centra_Pesquisa(frm_PesqFilial, "frm_Filial")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region "Cidade"
    Private Sub txt_Cidade_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Cidade.GotFocus
        Call ComFocus(txt_Cidade, "Código da Cidade.", 1)
    End Sub

    ''' <summary>
    ''' City, status, harvest, service type and product filter keys through Numeros. Branch and
    ''' entity use NumerosP.
    ''' </summary>
    Private Sub txt_Cidade_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Cidade.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Cidade_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Cidade.LostFocus
        Call SemFocus(txt_Cidade, 1)
    End Sub

    Private Sub txt_Cidade_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Cidade.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Cidade_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Looks the city code up in SEL_ENDERECO_CIDADES, following the same skip, numeric and cancel
    ''' rules as the company field.
    ''' </summary>
    Private Sub txt_Cidade_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Cidade.Validating

        Try
            Dim rst_Cidade As Recordset
            Dim sSql As String

            If txt_Cidade.Text = txt_DescCampo Then

                Exit Sub

            Else

                If IsNumeric(txt_Cidade.Text) Then

                    rst_Cidade = New Recordset

                    With rst_Cidade

                        .ActiveConnection = CnBanco
                        .CursorLocation = CursorLocationEnum.adUseClient
                        sSql = "SELECT CD_CIDADE, DS_CIDADE, DS_UF " _
                             & "FROM DBO.SEL_ENDERECO_CIDADES " _
                             & "WHERE CD_CIDADE = " & txt_Cidade.Text
                        .Open(sSql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                        sSql = String.Empty

                        If .RecordCount = 0 Then

                            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "Nenhuma Cidade com este Código.")
                            e.Cancel = True

                        Else

                            ' The label joins the city and state columns with a slash. For
                            ' example, DS_CIDADE "Cuiaba" and DS_UF "MT" show as "Cuiaba/MT".
                            lbl_Cidade.Text = .Fields.Item("DS_CIDADE").Value & "/" & .Fields.Item("DS_UF").Value
                            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "")

                        End If

                        .Close()

                    End With

                    rst_Cidade = Nothing

                Else

                    lbl_Cidade.Text = ""
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "")

                End If

            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Like the other buttons, this stores the trimmed form name in frm_Nome before calling
    ''' Centra_Pesquisa, here with frm_PesqCidade.
    ''' </summary>
    Private Sub btn_Cidade_Click(sender As Object, e As EventArgs) Handles btn_Cidade.Click

        Try
            frm_Nome = Mid(Me.Name, 1, 23)

            Call Centra_Pesquisa(frm_PesqCidade, "frm_Cidade")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
#End Region

#Region "Entidade"
    Private Sub txt_Entidade_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Entidade.GotFocus
        Call ComFocus(txt_Entidade, "Código da Entidade.", 1)
    End Sub

    Private Sub txt_Entidade_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Entidade.LostFocus
        Call SemFocus(txt_Entidade, 1)
    End Sub

    Private Sub txt_Entidade_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Entidade.KeyPress
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Entidade_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Entidade.KeyDown

        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Entidade_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the entity code against TBL_ENTIDADES. A match fills lbl_Entidade, and a missing row
    ''' cancels the focus change.
    ''' </summary>
    Private Sub txt_Entidade_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Entidade.Validating

        Try
            Dim rst_Entidade As Recordset
            Dim sSql As String

            If txt_Entidade.Text = txt_DescCampo Then

                Exit Sub

            Else

                If IsNumeric(txt_Entidade.Text) Then

                    rst_Entidade = New Recordset

                    With rst_Entidade

                        .ActiveConnection = CnBanco
                        .CursorLocation = CursorLocationEnum.adUseClient
                        sSql = "SELECT CD_ENTIDADE, DS_ENTIDADE " _
                             & "FROM DBO.TBL_ENTIDADES " _
                             & "WHERE CD_ENTIDADE = " & txt_Entidade.Text
                        .Open(sSql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                        sSql = String.Empty

                        If .RecordCount = 0 Then

                            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Nenhum Registro com este Código.")
                            e.Cancel = True

                        Else

                            lbl_Entidade.Text = .Fields.Item("DS_ENTIDADE").Value
                            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "")

                        End If

                        .Close()

                    End With

                    rst_Entidade = Nothing

                Else

                    lbl_Entidade.Text = ""
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "")

                End If

            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Entidade_Click(sender As Object, e As EventArgs) Handles btn_Entidade.Click

        Try
            frm_Nome = Mid(Me.Name, 1, 23)
            ' The entity search is opened with the form name string "frm_Clientes" rather than one
            ' built from the entity name.
            Call Centra_Pesquisa(frm_PesqEntidades, "frm_Clientes")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
#End Region

#Region "Status"
    ''' <summary>
    ''' Status passes 0 to ComFocus, where every other field in this form passes 1, but it still
    ''' passes 1 to SemFocus.
    ''' </summary>
    Private Sub txt_Status_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Status.GotFocus
        Call ComFocus(txt_Status, "Código Status.", 0)
    End Sub

    Private Sub txt_Status_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Status.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Status_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Status.LostFocus
        Call SemFocus(txt_Status, 1)
    End Sub

    ''' <summary>
    ''' Status is checked without a database query. Only the exact texts "1" and "2" map to labels,
    ''' and blank or non-numeric text is turned into the all-statuses value.
    ''' </summary>
    Private Sub txt_Status_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Status.Validating
        Try
            If IsNumeric(txt_Status.Text) Then
                ' The comparison is on text, not number. For example, "01" passes IsNumeric but is
                ' not equal to "1", so it falls to the message branch and is rejected.
                If txt_Status.Text = "1" Then
                    lbl_Status.Text = "PENDENTE"
                ElseIf txt_Status.Text = "2" Then
                    lbl_Status.Text = "CONCLUIDO"
                ElseIf txt_Status.Text <> "1" Or txt_Status.Text <> "2" Then
                    MsgBox("Status só pode ser igual a 1 ou 2.", vbCritical, My.Application.Info.Title)
                    lbl_Status.Text = ""
                    e.Cancel = True
                    ' Focus is also set explicitly, but only when the box is enabled, in addition
                    ' to e.Cancel keeping it there.
                    If txt_Status.Enabled Then
                        txt_Status.Focus()
                    End If
                    Exit Sub
                End If
            Else
                txt_Status.Text = "1;2"
                lbl_Status.Text = "TODOS"
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region "Safra"
    Private Sub txt_Safra_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Safra.GotFocus
        Call ComFocus(txt_Safra, "Código da Safra.", 1)
    End Sub

    Private Sub txt_Safra_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Safra.LostFocus
        Call SemFocus(txt_Safra, 1)
    End Sub

    Private Sub txt_Safra_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Safra.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Safra_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Safra.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Safra_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the harvest code against TBL_CEREAIS_SAFRAS and shows DS_SAFRA. A code with no row
    ''' keeps focus in the box.
    ''' </summary>
    Private Sub txt_Safra_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Safra.Validating

        Try
            Dim rst_Safra As Recordset
            Dim sSql As String

            If txt_Safra.Text = txt_DescCampo Then

                Exit Sub

            Else

                If IsNumeric(txt_Safra.Text) Then

                    rst_Safra = New Recordset

                    With rst_Safra

                        .ActiveConnection = CnBanco
                        .CursorLocation = CursorLocationEnum.adUseClient
                        sSql = "SELECT DS_SAFRA " _
                             & "FROM DBO.TBL_CEREAIS_SAFRAS " _
                             & "WHERE CD_SAFRA = " & txt_Safra.Text
                        .Open(sSql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                        sSql = String.Empty

                        If .RecordCount = 0 Then

                            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "Nenhum Registro com este Código")
                            e.Cancel = True

                        Else

                            lbl_Safra.Text = .Fields.Item("DS_SAFRA").Value
                            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "")

                        End If

                        .Close()

                    End With

                    rst_Safra = Nothing

                Else

                    lbl_Safra.Text = ""
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "")

                End If

            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the harvest search form frm_PesqCereais_Safras with the name string
    ''' "frm_Cereais_Safras".
    ''' </summary>
    Private Sub btn_Safra_Click(sender As Object, e As EventArgs) Handles btn_Safra.Click

        Try
            frm_Nome = Mid(Me.Name, 1, 23)
            Call Centra_Pesquisa(frm_PesqCereais_Safras, "frm_Cereais_Safras")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region "Tipo Serviço"
    Private Sub txt_Tipo_Servico_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Tipo_Servico.GotFocus
        Call ComFocus(txt_Tipo_Servico, "Código do Tipo de Serviço.", 1)
    End Sub

    Private Sub txt_Tipo_Servico_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Tipo_Servico.LostFocus
        Call SemFocus(txt_Tipo_Servico, 1)
    End Sub

    Private Sub txt_Tipo_Servico_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Tipo_Servico.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Tipo_Servico_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Tipo_Servico.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Tipo_Servico_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the service type code against TBL_AVIACAO_TIPO_SERVICO, where the key column is
    ''' CD_TIPO, and shows DS_TIPO in lbl_Tipo_Servico.
    ''' </summary>
    Private Sub txt_Tipo_Servico_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Tipo_Servico.Validating

        Try
            Dim rst_Tipo_Servico As Recordset
            Dim sSql As String

            If txt_Tipo_Servico.Text = txt_DescCampo Then

                Exit Sub

            Else

                If IsNumeric(txt_Tipo_Servico.Text) Then

                    rst_Tipo_Servico = New Recordset

                    With rst_Tipo_Servico

                        .ActiveConnection = CnBanco
                        .CursorLocation = CursorLocationEnum.adUseClient
                        sSql = "SELECT DS_TIPO " _
                             & "FROM DBO.TBL_AVIACAO_TIPO_SERVICO " _
                             & "WHERE CD_TIPO = " & txt_Tipo_Servico.Text
                        .Open(sSql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                        sSql = String.Empty

                        If .RecordCount = 0 Then

                            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Tipo_Servico, "Nenhum Registro este Código.")
                            e.Cancel = True

                        Else

                            lbl_Tipo_Servico.Text = .Fields.Item("DS_TIPO").Value
                            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Tipo_Servico, "")

                        End If

                        .Close()

                    End With

                    rst_Tipo_Servico = Nothing

                Else

                    lbl_Tipo_Servico.Text = ""
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Tipo_Servico, "")

                End If

            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Tipo_Servico_Click(sender As Object, e As EventArgs) Handles btn_Tipo_Servico.Click

        Try
            frm_Nome = Mid(Me.Name, 1, 23)
            ' The service type search is called with an empty form name string, unlike the other
            ' buttons, which each pass a name.
            Call Centra_Pesquisa(frm_PesqAviacao_Tipo_Servico, "")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region "Produtos"
    ''' <summary>
    ''' The product box uses the same focus pair as the other fields, with the prompt "Código do
    ''' Produto." and the number 1.
    ''' </summary>
    Private Sub txt_Produto_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Produto.GotFocus
        Call ComFocus(txt_Produto, "Código do Produto.", 1)
    End Sub

    Private Sub txt_Produto_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Produto.LostFocus
        Call SemFocus(txt_Produto, 1)
    End Sub

    ''' <summary>
    ''' Product keystrokes are filtered through Numeros, the same as city, status, harvest and
    ''' service type.
    ''' </summary>
    Private Sub txt_Produto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Produto.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' The Cd_Campo_Pesq key calls btn_Produto_Click, which is expected to open the product search
    ''' the same way the other buttons open theirs.
    ''' </summary>
    Private Sub txt_Produto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Produto.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Produto_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region
End Class
