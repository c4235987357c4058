' Field handlers of the agricultural report form for the vehicle, production unit and silo codes.
' On validation, each code box looks up a description, shows it in a paired label, and flags
' problems through the main form's ErrorProvider. Pressing the Cd_Campo_Pesq key has the same
' effect as clicking the search button. The silo search passes its result through the shared
' Codigo_Pesquisado, then resets it. The Monsanto soy combo decides whether the test result combo
' can be edited. Handler exceptions go to Trata_Erros with the handler's name.
Imports System.ComponentModel
Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine
Imports Mivorio.Empresarial.BD
Partial Public Class frm_Rel_Agricola
    Inherits System.Windows.Forms.Form

    Private Sub txtVeiculo_Validating(sender As Object, e As CancelEventArgs) Handles txtVeiculo.Validating
        Try
            ' An empty code clears the description and skips the lookup.
            If txtVeiculo.Text = "" Then
                lblVeiculo.Text = ""
                Exit Sub
            End If
            ' If the text equals the shared txt_DescCampo value, it is left alone and no lookup
            ' runs.
            If txtVeiculo.Text = txt_DescCampo Then
                Exit Sub
            End If
            BuscarNome(txtVeiculo, lblVeiculo, "TBL_ENTIDADES_VEICULOS", "DS_VEICULO", "CD_VEICULO", "")
        Catch ex As System.Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Text with ";" holds several codes, the same form RetornarFiltros splits for CD_ tags. In
    ''' that case no lookup runs and the label shows a marker. The error on the box is cleared only
    ''' when the lookup returns True.
    ''' </summary>
    Private Sub BuscarNome(ByRef campoCodigo As TextBox, ByRef campoNome As Label, nomeTabela As String, campoPesquisa As String, campoPesquisaNome As String, Optional filtroAdicional As String = "")
        If campoCodigo.Text.Contains(";") Then
            campoNome.Text = "SELEÇÃO MULTIPLA"
            Exit Sub
        End If
        If Not FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(campoCodigo.Text, nomeTabela, campoNome, campoCodigo, campoPesquisa, campoPesquisaNome, "", True) Then
            Exit Sub
        End If
        Provider_Erro(frm_Principal.ErrorProvider, campoCodigo, "")
    End Sub
    Private Sub txtUnidadeProdutiva_Validating(sender As Object, e As CancelEventArgs) Handles txtUnidadeProdutiva.Validating
        Try
            BuscarNome(txtUnidadeProdutiva, lblUnidadeProdutiva, "TBL_CLIENTES_INSCRICOES_PRODUTOR", "DS_INSCRICAOPRODUTOR", "CD_ID", "")
        Catch ex As System.Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txtUnidadeProdutiva_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUnidadeProdutiva.KeyPress
        ' Numeros filters the typed key, and the character code it returns replaces it.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txtUnidadeProdutiva_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUnidadeProdutiva.KeyDown
        Try
            ' Pressing the Cd_Campo_Pesq key opens the search as if the button were clicked.
            If e.KeyCode = Cd_Campo_Pesq Then
                btnUnidadeProdutiva_Click(sender, e)
            End If
        Catch ex As System.Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub cmb_Soja_Monsanto_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles cmb_Soja_Monsanto.SelectedIndexChanged
        Try
            ' Only option 2 makes the test result selectable, starting at item 0. Any other option
            ' forces item 3 and locks the combo. The index is set before disabling, and a combo
            ' with fewer than four items throws, which lands in the Catch.
            If cmb_Soja_Monsanto.SelectedIndex = 2 Then
                cmb_Resultado_Teste.Enabled = True
                cmb_Resultado_Teste.SelectedIndex = 0
            Else
                cmb_Resultado_Teste.SelectedIndex = 3
                cmb_Resultado_Teste.Enabled = False
            End If

            ' The instance is not stored; it is created with this form after the enabled state
            ' changes.
            Dim Tab As New Mivorio.FormBase.TabOrder(Me)
        Catch ex As System.Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btnSilo_Click(sender As Object, e As EventArgs) Handles btnSilo.Click
        Try
            ' The shared frm_Nome gets the first 16 characters of this form's name before the
            ' search opens.
            frm_Nome = Mid(Me.Name, 1, 16)
            Centra_Pesquisa(frm_PesqCereais_Silos, "frm_Cereais_Silos")
            ' If the search leaves Codigo_Pesquisado at 0, the box shows 0 and the lookup runs for
            ' code 0.
            txtSilo.Text = Codigo_Pesquisado
            BuscarInformacoesSilo()
            ' Resetting keeps this code from carrying over into a later search.
            Codigo_Pesquisado = 0
        Catch ex As System.Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txtSilo_Validating(sender As Object, e As CancelEventArgs) Handles txtSilo.Validating
        Try
            ' The label and the error are cleared first, so non-numeric text ends with no
            ' description and no error.
            lblSilo.Text = ""
            If txtSilo.Text = txt_DescCampo Then Exit Sub
            Provider_Erro(frm_Principal.ErrorProvider, txtSilo, "")
            If Not IsNumeric(txtSilo.Text) Then
                Exit Sub
            End If
            BuscarInformacoesSilo()
        Catch ex As System.Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Loads every silo record and matches in memory. CDbl fails on non-numeric text, so callers
    ''' pass numeric codes. When no silo is found, the label is left as it was.
    ''' </summary>
    Private Sub BuscarInformacoesSilo()
        Dim silo As Tabelas.Cereais.CereaisSilos

        ' Example: text "12" becomes 12.0 and matches the silo whose Codigo is 12.
        silo = _contexto.BuscarTodosRegistros(Of Tabelas.Cereais.CereaisSilos)().FirstOrDefault(Function(x) x.Codigo = CDbl(txtSilo.Text))

        If IsNothing(silo) Then
            Provider_Erro(frm_Principal.ErrorProvider, txtSilo, "Nenhum Registro com este Código")
            Exit Sub
        End If
        lblSilo.Text = silo.DescricaoSilo
    End Sub
    Private Sub txtSilo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSilo.KeyPress
        ' Same idea as the unit box, but NumerosP does the key filtering.
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txtSilo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSilo.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                btnSilo_Click(sender, e)
            End If
        Catch ex As System.Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
End Class
