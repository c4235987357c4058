Imports System.ComponentModel
Imports ADODB

Partial Public Class frm_Rel_Aplicacao_Aerea_OLD
    Inherits System.Windows.Forms.Form

#Region "Códigos"

    ''' <summary>
    ''' One handler serves six code boxes. Each box's own Name picks its hint from the dictionary,
    ''' so any control added to Handles also needs an entry there, or the lookup throws
    ''' KeyNotFoundException. txt_Status has a separate GotFocus handler further down.
    ''' </summary>
    Private Sub txt_Codigo_GotFocus(sender As Object, e As EventArgs) Handles txt_Entidade.GotFocus, txt_Filial.GotFocus, txt_Cidade.GotFocus, txt_Safra.GotFocus, txt_Tipo_Servico.GotFocus, txt_Produto.GotFocus
        Dim Descricao As New Dictionary(Of String, String) From {{"txt_Entidade", "Código da Entidade."}, {"txt_Filial", "Código da Filial."}, {"txt_Cidade", "Código da Cidade."},
                                                                 {"txt_Safra", "Código da Safra."}, {"txt_Tipo_Servico", "Código do Tipo de Serviço."}, {"txt_Produto", "Código do Produto."}}
        Call ComFocus(sender, Descricao(sender.Name), 1)
    End Sub

    ''' <summary>
    ''' This list also includes txt_Status, so its focus is left through the same SemFocus call as
    ''' the code boxes even though it enters through its own handler.
    ''' </summary>
    Private Sub txt_Codigo_LostFocus(sender As Object, e As EventArgs) Handles txt_Entidade.LostFocus, txt_Filial.LostFocus, txt_Cidade.LostFocus, txt_Safra.LostFocus, txt_Tipo_Servico.LostFocus, txt_Produto.LostFocus, txt_Status.LostFocus
        Call SemFocus(sender, 1)
    End Sub

    ''' <summary>
    ''' txt_Status is filtered here too, but the "1;2" text it can receive comes from its Validating
    ''' handler, not from typing.
    ''' </summary>
    Private Sub txt_Codigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Cidade.KeyPress, txt_Safra.KeyPress, txt_Tipo_Servico.KeyPress, txt_Produto.KeyPress, txt_Status.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Only Entidade and Filial go through NumerosP. The other code boxes use Numeros.
    ''' </summary>
    Private Sub txt_CodigoP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Entidade.KeyPress, txt_Filial.KeyPress
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Codigo_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Empresa.KeyDown, txt_Entidade.KeyDown, txt_Filial.KeyDown, txt_Cidade.KeyDown, txt_Safra.KeyDown, txt_Tipo_Servico.KeyDown, txt_Produto.KeyDown
        Try
            ' Pressing Cd_Campo_Pesq in a box runs the click handler of its search button. A
            ' sender whose Name has no Case does nothing.
            If e.KeyCode = Cd_Campo_Pesq Then
                Select Case sender.Name
                    Case "txt_Empresa" : btn_Empresa_Click(sender, e)
                    Case "txt_Entidade" : btn_Entidade_Click(sender, e)
                    Case "txt_Filial" : btn_Filial_Click(sender, e)
                    Case "txt_Cidade" : btn_Cidade_Click(sender, e)
                    Case "txt_Safra" : btn_Safra_Click(sender, e)
                    Case "txt_Tipo_Servico" : btn_Tipo_Servico_Click(sender, e)
                    Case "txt_Produto" : btn_Produto_Click(sender, e)
                End Select
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Empresa_Validating(sender As Object, e As CancelEventArgs) Handles txt_Empresa.Validating
        Valida_Codigo(txt_Empresa, lbl_Empresa, "SELECT DS_EMPRESA FROM DBO.TBL_EMPRESAS WHERE CD_EMPRESA = ", "", "Nenhuma Empresa com este Código.", e)
    End Sub

    Private Sub txt_Filial_Validating(sender As Object, e As CancelEventArgs) Handles txt_Filial.Validating
        ' Filial is the only lookup with a complement. For code 3 the query ends "WHERE CD_FILIAL
        ' = 3 AND CD_EMPRESA = " & Codigo_Empresa, so a branch that exists only under another
        ' company is rejected.
        Valida_Codigo(txt_Filial, lbl_Filial, "SELECT DS_FILIAL FROM DBO.TBL_EMPRESAS_FILIAIS WHERE CD_FILIAL = ", " AND CD_EMPRESA = " & Codigo_Empresa, "Nenhuma Filial com este Código", e)
    End Sub

    Private Sub txt_Cidade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Cidade.Validating
        Valida_Codigo(txt_Cidade, lbl_Cidade, "SELECT DS_CIDADE || '/' || DS_UF FROM DBO.SEL_ENDERECO_CIDADES WHERE CD_CIDADE = ", "", "Nenhuma Cidade com este Código.", e)
    End Sub

    Private Sub txt_Entidade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Entidade.Validating
        Valida_Codigo(txt_Entidade, lbl_Entidade, "SELECT DS_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = ", "", "Nenhum Registro com este Código.", e)
    End Sub

    Private Sub txt_Safra_Validating(sender As Object, e As CancelEventArgs) Handles txt_Safra.Validating
        Valida_Codigo(txt_Safra, lbl_Safra, "SELECT DS_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE CD_SAFRA = ", "", "Nenhum Registro com este Código", e)
    End Sub

    Private Sub txt_Tipo_Servico_Validating(sender As Object, e As CancelEventArgs) Handles txt_Tipo_Servico.Validating
        Valida_Codigo(txt_Tipo_Servico, lbl_Tipo_Servico, "SELECT DS_TIPO FROM DBO.TBL_AVIACAO_TIPO_SERVICO WHERE CD_TIPO = ", "", "Nenhum Registro este Código.", e)
    End Sub

    ''' <summary>
    ''' The lookup of frm_Rel_Aplicacao_Aerea's code boxes: a numeric code must exist (its
    ''' description goes to the label), any other text clears the label.
    ''' </summary>
    Private Sub Valida_Codigo(Campo As TextBox, Descricao As Label, Sql As String, Complemento As String, Mensagem As String, e As CancelEventArgs)
        Try
            ' When the text equals txt_DescCampo, the method returns at once and leaves the label
            ' and the error mark as they were.
            If Campo.Text = txt_DescCampo Then Exit Sub
            ' IsNumeric accepts decimals, which CLng then rounds, so "3.7" is looked up as 4. A
            ' value too large for Long makes CLng throw; the Catch then reports it and focus is
            ' not held.
            If IsNumeric(Campo.Text) Then
                Dim rst As New Recordset
                With rst
                    .ActiveConnection = CnBanco
                    ' A client-side cursor makes RecordCount return the real number of rows. With
                    ' a server cursor ADO can return -1, which would fail the zero test below.
                    .CursorLocation = CursorLocationEnum.adUseClient
                    .Open(Sql & CLng(Campo.Text) & Complemento, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    ' A missing code both marks the box and cancels validation, so focus stays
                    ' until the code is fixed or removed.
                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, Campo, Mensagem)
                        e.Cancel = True
                    Else
                        ' The label takes the first column of the first row, so every Sql passed
                        ' in must select the description first.
                        Descricao.Text = .Fields(0).Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
                    End If
                    .Close()
                End With
                rst = Nothing
            Else
                ' Non-numeric text, including an empty box, clears the label and the mark without
                ' cancelling, so focus can leave.
                Descricao.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Status"

    Private Sub txt_Status_GotFocus(sender As Object, e As EventArgs) Handles txt_Status.GotFocus
        Call ComFocus(txt_Status, "Código Status.", 0)
    End Sub

    Private Sub txt_Status_Validating(sender As Object, e As CancelEventArgs) Handles txt_Status.Validating
        Try
            ' Only the exact text "1" or "2" is accepted. Text such as "01" or "3" is numeric but
            ' gets the message and keeps focus.
            If IsNumeric(txt_Status.Text) Then
                If txt_Status.Text = "1" Then
                    lbl_Status.Text = "PENDENTE"
                ElseIf txt_Status.Text = "2" Then
                    lbl_Status.Text = "CONCLUIDO"
                Else
                    MsgBox("Status só pode ser igual a 1 ou 2.", vbCritical, My.Application.Info.Title)
                    lbl_Status.Text = ""
                    e.Cancel = True
                    ' Focus is asked for only while the box is enabled.
                    If txt_Status.Enabled Then txt_Status.Focus()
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

#Region "Pesquisas"

    Private Sub btn_Empresa_Click(sender As Object, e As EventArgs) Handles btn_Empresa.Click
        Pesquisa(frm_PesqEmpresa, "frm_Empresa", "")
    End Sub

    Private Sub btn_Filial_Click(sender As Object, e As EventArgs) Handles btn_Filial.Click
        Pesquisa(frm_PesqFilial, "frm_Filial", "")
    End Sub

    Private Sub btn_Cidade_Click(sender As Object, e As EventArgs) Handles btn_Cidade.Click
        Pesquisa(frm_PesqCidade, "frm_Cidade", "")
    End Sub

    Private Sub btn_Entidade_Click(sender As Object, e As EventArgs) Handles btn_Entidade.Click
        Pesquisa(frm_PesqEntidades, "frm_Clientes", "")
    End Sub

    Private Sub btn_Safra_Click(sender As Object, e As EventArgs) Handles btn_Safra.Click
        Pesquisa(frm_PesqCereais_Safras, "frm_Cereais_Safras", "")
    End Sub

    Private Sub btn_Tipo_Servico_Click(sender As Object, e As EventArgs) Handles btn_Tipo_Servico.Click
        ' Tipo de Serviço is the only search that passes an empty Cadastro.
        Pesquisa(frm_PesqAviacao_Tipo_Servico, "", "")
    End Sub

    Private Sub Pesquisa(Formulario As Form, Cadastro As String, Sufixo As String)
        Try
            ' frm_Nome is set before Centra_Pesquisa runs. Mid keeps at most 23 characters, so a
            ' Name of "frm_Rel_Aplicacao_Aerea_OLD" gives "frm_Rel_Aplicacao_Aerea". All six
            ' callers here pass an empty Sufixo.
            frm_Nome = Mid(Me.Name, 1, 23) & Sufixo
            Call Centra_Pesquisa(Formulario, Cadastro)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

End Class
