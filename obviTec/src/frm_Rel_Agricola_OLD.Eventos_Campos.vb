' Event handlers for a report filter form. Each code box (company, branch, sub-group, entity,
' product) filters keystrokes and opens a search form on a configured key or its button. On
' Validating, each code box looks its code up through the shared CnBanco connection and either
' shows the description in its label or flags an error. The date boxes are prefilled from the main
' form's period text and checked by Format_Data. Changing the report combo reconfigures the layout
' and filters, and the execute button dispatches on the combo's text. The branch lookup reads
' txt_Empresa at the moment it runs, so the branch result depends on what the company box holds
' then.
Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports ADODB
Partial Public Class frm_Rel_Agricola_OLD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every key press reaching the form goes through Enter_Tab with the form itself, so the
    ''' Enter/Tab handling applies to every control on it.
    ''' </summary>
    Private Sub frm_Rel_Materiais_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            Enter_Tab(Me, e)
        Catch ex As Exception
            ' Every handler in this form reports errors the same way: the exception text plus the
            ' handler's own name, which is obtained by reflection so the line can be copied
            ' unchanged.
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Permissions, images and saved form settings are loaded before the fields are filled, so the
    ''' defaults below are written last.
    ''' </summary>
    Private Sub frm_Rel_Materiais_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Get_Permissao_User()
            Carrega_Imagens()
            Carrega_Configuracoes_Formulario(Me)

            ' The first 10 characters of the main form's period text become the start date.
            Me.txt_DtInicial.Text = Mid(frm_Principal.st_Periodo.Text, 1, 10)
            ' Reads up to 24 characters starting at position 14, so characters 11 to 13 (the
            ' separator between the two dates) are skipped.
            Me.txt_DtFinal.Text = Mid(frm_Principal.st_Periodo.Text, 14, 24)
            ' Default status filter; the text holds two values separated by a semicolon.
            Me.txt_Status.Text = "2;5"
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            ' Braces make SendKeys treat the looked-up description as a named key rather than
            ' literal text, so exiting behaves like pressing the key configured as Cd_Sair.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Empresa_GotFocus(sender As Object, e As EventArgs) Handles txt_Empresa.GotFocus
        ' Shows the hint text for the field; the date boxes pass 0 instead of 1 as the last
        ' argument.
        ComFocus(txt_Empresa, "Código da Empresa.", 1)
    End Sub

    Private Sub txt_Empresa_LostFocus(sender As Object, e As EventArgs) Handles txt_Empresa.LostFocus
        SemFocus(txt_Empresa, 1)
    End Sub

    Private Sub txt_Empresa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Empresa.KeyPress
        ' The typed character is replaced by whatever character code NumerosP returns for it, so
        ' NumerosP decides what can be entered here.
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Empresa_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Empresa.KeyDown
        Try
            ' The configured search key opens the same lookup as the button, by calling its click
            ' handler directly with the KeyEventArgs.
            If e.KeyCode = Cd_Campo_Pesq Then btn_Empresa_Click(sender, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' On Validating, three outcomes are possible: a found code sets the label, an unknown numeric
    ''' code sets an error and cancels, and non-numeric text (including empty) clears both the label
    ''' and the error and is accepted.
    ''' </summary>
    Private Sub txt_Empresa_Validating(sender As Object, e As CancelEventArgs) Handles txt_Empresa.Validating
        Try
            ' When the text equals txt_DescCampo, validation is skipped and the label and error
            ' are left as they are.
            If txt_Empresa.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Empresa.Text) Then

                Dim rst As New ADODB.Recordset
                Dim texto As String

                With rst
                    .ActiveConnection = CnBanco
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    ' IsNumeric was checked first, so CLng can only fail on a value too large for
                    ' Long, which lands in the Catch block without cancelling. A decimal entry is
                    ' rounded, so "2.5" queries code 2.
                    texto = "SELECT CD_EMPRESA, DS_EMPRESA FROM DBO.TBL_EMPRESAS WHERE CD_EMPRESA = " & CLng(txt_Empresa.Text)
                    .Open(texto, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    texto = String.Empty

                    ' With a client-side cursor, RecordCount is the real number of rows, so 0
                    ' reliably means the code was not found.
                    If .RecordCount = 0 Then
                        Provider_Erro(frm_Principal.ErrorProvider, txt_Empresa, "Nenhuma Empresa com este Código.")
                        ' Cancelling Validating keeps focus in the box until a valid code or
                        ' non-numeric text is entered.
                        e.Cancel = True
                    Else
                        lbl_Empresa.Text = .Fields("DS_EMPRESA").Value
                        Provider_Erro(frm_Principal.ErrorProvider, txt_Empresa, "")
                    End If
                    .Close()
                End With
                rst = Nothing
            Else
                ' A non-numeric entry (including empty) is treated as "no filter", so the error is
                ' cleared rather than raised.
                lbl_Empresa.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txt_Empresa, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Empresa_Click(sender As Object, e As EventArgs) Handles btn_Empresa.Click
        Try
            ' frm_Nome must hold this form's name before Centra_Pesquisa opens the search form.
            frm_Nome = Me.Name

            Centra_Pesquisa(frm_PesqEmpresa, "frm_Empresa")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Filial_GotFocus(sender As Object, e As EventArgs) Handles txt_Filial.GotFocus
        ComFocus(txt_Filial, "Código da Filial.", 1)
    End Sub

    Private Sub txt_Filial_LostFocus(sender As Object, e As EventArgs) Handles txt_Filial.LostFocus
        SemFocus(txt_Filial, 1)
    End Sub

    Private Sub txt_Filial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Filial.KeyPress
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Filial_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Filial.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then btn_Filial_Click(sender, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the company check, but the branch is accepted only if it belongs
    ''' to the company, so the same branch code can pass or fail depending on the company box.
    ''' </summary>
    Private Sub txt_Filial_Validating(sender As Object, e As CancelEventArgs) Handles txt_Filial.Validating
        Try
            If txt_Filial.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Filial.Text) Then

                Dim rst As New ADODB.Recordset
                Dim texto As String

                With rst
                    .ActiveConnection = CnBanco
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    ' The branch is looked up under the code typed in txt_Empresa, or under
                    ' Codigo_Empresa when that box holds no numeric code.
                    texto = "SELECT DS_FILIAL FROM DBO.TBL_EMPRESAS_FILIAIS WHERE CD_FILIAL = " & CLng(txt_Filial.Text) & " AND CD_EMPRESA = " & If(IsNumeric(txt_Empresa.Text), CStr(CLng(txt_Empresa.Text)), CStr(Codigo_Empresa))
                    .Open(texto, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    texto = String.Empty

                    ' A branch code that exists only under another company also gives zero rows
                    ' and is rejected here.
                    If .RecordCount = 0 Then
                        Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "Nenhuma Filial com este Código")
                        e.Cancel = True
                    Else
                        lbl_Filial.Text = .Fields("DS_FILIAL").Value
                        Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "")
                    End If
                    .Close()
                End With
                rst = Nothing
            Else
                lbl_Filial.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Filial_Click(sender As Object, e As EventArgs) Handles btn_Filial.Click
        Try
            frm_Nome = Me.Name

            Centra_Pesquisa(frm_PesqFilial, "frm_Filial")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_SubGrupo_GotFocus(sender As Object, e As EventArgs) Handles txt_SubGrupo.GotFocus
        ComFocus(txt_SubGrupo, "Código do Sub-Grupo.", 1)
    End Sub

    Private Sub txt_SubGrupo_LostFocus(sender As Object, e As EventArgs) Handles txt_SubGrupo.LostFocus
        SemFocus(txt_SubGrupo, 1)
    End Sub

    Private Sub txt_SubGrupo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_SubGrupo.KeyPress
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_SubGrupo_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_SubGrupo.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then btn_SubGrupo_Click(sender, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same validation pattern as the company box, against the material sub-group
    ''' table.
    ''' </summary>
    Private Sub txt_SubGrupo_Validating(sender As Object, e As CancelEventArgs) Handles txt_SubGrupo.Validating
        Try
            If txt_SubGrupo.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_SubGrupo.Text) Then

                Dim rst As New ADODB.Recordset
                Dim texto As String

                With rst
                    .ActiveConnection = CnBanco
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    ' Sub-groups are looked up by their own code alone, with no company condition.
                    texto = "SELECT CD_SUBGRUPO, DS_SUBGRUPO FROM DBO.TBL_MATERIAIS_SUBGRUPO WHERE CD_SUBGRUPO = " & CLng(txt_SubGrupo.Text)
                    .Open(texto, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    texto = String.Empty

                    If .RecordCount = 0 Then
                        Provider_Erro(frm_Principal.ErrorProvider, txt_SubGrupo, "Nenhum Sub-Grupo com este Código.")
                        e.Cancel = True
                    Else
                        lbl_SubGrupo.Text = .Fields("DS_SUBGRUPO").Value
                        Provider_Erro(frm_Principal.ErrorProvider, txt_SubGrupo, "")
                    End If
                    .Close()
                End With
                rst = Nothing
            Else
                lbl_SubGrupo.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txt_SubGrupo, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_SubGrupo_Click(sender As Object, e As EventArgs) Handles btn_SubGrupo.Click
        Try
            frm_Nome = Me.Name

            Centra_Pesquisa(frm_PesqMateriais_SubGrupo, "frm_Materiais_SubGrupo")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Entidade_GotFocus(sender As Object, e As EventArgs) Handles txt_Entidade.GotFocus
        ComFocus(txt_Entidade, "Código da Entidade.", 1)
    End Sub

    Private Sub txt_Entidade_LostFocus(sender As Object, e As EventArgs) Handles txt_Entidade.LostFocus
        SemFocus(txt_Entidade, 1)
    End Sub

    Private Sub txt_Entidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Entidade.KeyPress
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Entidade_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Entidade.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then btn_Entidade_Click(sender, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The entity box adds a required-field rule that applies only when the first report in the
    ''' combo is selected.
    ''' </summary>
    Private Sub txt_Entidade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Entidade.Validating
        Try
            ' For index 0, a blank entity sets the error and clears the label but does not cancel,
            ' so focus can still leave the box with the error showing. For other reports, a blank
            ' box falls through to the non-numeric branch and the error is cleared.
            If cmb_Relatorio.SelectedIndex = 0 Then

                If Trim(txt_Entidade.Text) = "" Then
                    Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Código do Produtor é Obrigatório.")
                    lbl_Entidade.Text = ""
                    Exit Sub
                End If

            End If

            ' The txt_DescCampo skip comes after the required check, so the required rule is
            ' applied first.
            If txt_Entidade.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Entidade.Text) Then

                Dim rst As New ADODB.Recordset
                Dim texto As String

                With rst
                    .ActiveConnection = CnBanco
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    texto = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & CLng(txt_Entidade.Text)
                    .Open(texto, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    texto = String.Empty

                    If .RecordCount = 0 Then
                        Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Nenhum Registro com este Código.")
                        e.Cancel = True
                    Else
                        lbl_Entidade.Text = .Fields("DS_ENTIDADE").Value
                        Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "")
                    End If
                    .Close()
                End With
                rst = Nothing
            Else
                lbl_Entidade.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The search form for entities is opened as the customer search.
    ''' </summary>
    Private Sub btn_Entidade_Click(sender As Object, e As EventArgs) Handles btn_Entidade.Click
        Try
            ' The "_Produtor" suffix makes frm_Nome differ from the plain form name used by the
            ' other lookup buttons.
            frm_Nome = Me.Name & "_Produtor"

            Centra_Pesquisa(frm_PesqEntidades, "frm_Clientes")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on the combo's visible text, so these strings must match the combo items exactly;
    ''' any other text runs nothing.
    ''' </summary>
    Private Sub btn_Executar_Click(sender As Object, e As EventArgs) Handles btn_Executar.Click
        Try
            Select Case cmb_Relatorio.Text
                Case "Extrato - Produtor"
                    Extrato_Produtor()
                Case "Diário de Pesagem"
                    Pesagem_Diaria()
                ' "Saldos" runs the same routine as the producer statement; any difference between
                ' the two reports has to come from state set elsewhere, such as the layout chosen
                ' for the combo selection.
                Case "Saldos"
                    Extrato_Produtor()
                Case "Movimentação de Produto"
                    MovimentacaodeProduto()
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Produto_GotFocus(sender As Object, e As EventArgs) Handles txt_Produto.GotFocus
        ComFocus(txt_Produto, "Código do Produto.", 1)
    End Sub

    Private Sub txt_Produto_LostFocus(sender As Object, e As EventArgs) Handles txt_Produto.LostFocus
        SemFocus(txt_Produto, 1)
    End Sub

    Private Sub txt_Produto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Produto.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then btn_Produto_Click(sender, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Product codes use the same keystroke filter as the other code boxes.
    ''' </summary>
    Private Sub txt_Produto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Produto.KeyPress
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Follows the same validation pattern as the other code boxes, against the materials source.
    ''' </summary>
    Private Sub txt_Produto_Validating(sender As Object, e As CancelEventArgs) Handles txt_Produto.Validating
        Try
            If txt_Produto.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Produto.Text) Then

                Dim rst As New ADODB.Recordset
                Dim texto As String

                With rst
                    .ActiveConnection = CnBanco
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    ' The description is read from SEL_MATERIAIS rather than a TBL_ table, and
                    ' only DS_MATERIAL is selected because only that field is used.
                    texto = "SELECT DS_MATERIAL FROM DBO.SEL_MATERIAIS WHERE CD_MATERIAL = " & CLng(txt_Produto.Text)
                    .Open(texto, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    texto = String.Empty

                    If .RecordCount = 0 Then
                        Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Nenhum Produto com este Código.")
                        e.Cancel = True
                    Else
                        lbl_Produto.Text = .Fields("DS_MATERIAL").Value
                        Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "")
                    End If
                    .Close()
                End With
                rst = Nothing
            Else
                lbl_Produto.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Produto_Click(sender As Object, e As EventArgs) Handles btn_Produto.Click
        Try
            frm_Nome = Me.Name

            Centra_Pesquisa(frm_PesqMateriais, "frm_Materiais")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Layout is reconfigured before the filters every time the selection changes, so the filter
    ''' setup sees the new layout.
    ''' </summary>
    Private Sub cmb_Relatorio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Relatorio.SelectedIndexChanged

        Call Configura_Layout_Combo_Relatorios()
        Call Configura_Filtros()

    End Sub

    Private Sub txt_DtInicial_GotFocus(sender As Object, e As EventArgs) Handles txt_DtInicial.GotFocus
        ' Date boxes pass 0 to ComFocus where the code boxes pass 1; the matching SemFocus calls
        ' still pass 1.
        ComFocus(txt_DtInicial, "Data Inicial.", 0)
    End Sub

    Private Sub txt_DtInicial_LostFocus(sender As Object, e As EventArgs) Handles txt_DtInicial.LostFocus
        SemFocus(txt_DtInicial, 1)
    End Sub

    Private Sub txt_DtInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DtInicial.KeyPress
        ' Dates use Numeros instead of NumerosP, so the accepted characters can differ from those
        ' of the code boxes.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' An empty start date only shows the required-field error and does not cancel, so focus can
    ''' leave. Text made only of spaces matches neither branch and gets no check at all.
    ''' </summary>
    Private Sub txt_DtInicial_Validating(sender As Object, e As CancelEventArgs) Handles txt_DtInicial.Validating
        Try
            If txt_DtInicial.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "A Data Inicial é Obrigatório.")
            ElseIf Trim(txt_DtInicial.Text) <> "" Then
                ' Format_Data receives the box itself as well as its text, and a False result
                ' keeps focus in the box.
                If Not Format_Data(txt_DtInicial, txt_DtInicial.Text) Then e.Cancel = True
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_DtFinal_GotFocus(sender As Object, e As EventArgs) Handles txt_DtFinal.GotFocus
        ComFocus(txt_DtFinal, "Data Final.", 0)
    End Sub

    Private Sub txt_DtFinal_LostFocus(sender As Object, e As EventArgs) Handles txt_DtFinal.LostFocus
        SemFocus(txt_DtFinal, 1)
    End Sub

    Private Sub txt_DtFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DtFinal.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Follows the same rules as the start date: empty shows an error without cancelling, spaces
    ''' only are ignored, and other text must pass Format_Data.
    ''' </summary>
    Private Sub txt_DtFinal_Validating(sender As Object, e As CancelEventArgs) Handles txt_DtFinal.Validating
        Try
            If txt_DtFinal.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_DtFinal, "A Data Final é Obrigatório.")
            ElseIf Trim(txt_DtFinal.Text) <> "" Then
                ' The end date is checked only on its own format; nothing here compares it with
                ' the start date.
                If Not Format_Data(txt_DtFinal, txt_DtFinal.Text) Then e.Cancel = True
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
End Class
