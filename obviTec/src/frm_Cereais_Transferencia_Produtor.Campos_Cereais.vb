' Handles the input events for the cereal fields of the producer transfer form. Each keystroke in
' the code and yield boxes goes through a Funcoes helper. Typed codes are looked up into the
' labels beside them. Pressing the search key opens a search. Both yield boxes call Formata_Campos
' only when their text differs from the value saved in _rendimentoIncialAnterior or
' _rendimentoFinalAnterior. Most handlers catch exceptions and pass the message to Trata_Erros,
' adding the handler's name.
Imports System.ComponentModel
Imports Mivorio.Empresarial
Imports Mivorio.Empresarial.Entities.Enumeracoes
Imports Mivorio.Empresarial.Negocios
Imports Mivorio.Empresarial.Repositorio

Partial Public Class frm_Cereais_Transferencia_Produtor
    Inherits System.Windows.Forms.Form


#Region "Cereais"

    Private Sub txtVariedade_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txtVariedade.Validating
        Try
            ' An empty variety clears the error marker and the label. Any other text goes to the
            ' secondary lookup against TBL_CEREAIS_VARIEDADES, which uses CD_VARIEDADE as the key
            ' and DS_VARIEDADE as the text shown in lblVariedade.
            If txtVariedade.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txtVariedade, "")
                lblVariedade.Text = ""
            Else
                FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(txtVariedade.Text, "TBL_CEREAIS_VARIEDADES", lblVariedade, txtVariedade, "DS_VARIEDADE", "CD_VARIEDADE", "", True)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txtVariedade_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVariedade.KeyDown
        Try
            ' Compares the pressed key with the configured search key Cd_Campo_Pesq. Other keys
            ' fall through unchanged.
            If e.KeyCode = Cd_Campo_Pesq Then PesquisarVariedades()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txtRendimentoInicial_Validating(sender As Object, e As CancelEventArgs) Handles txtRendimentoInicial.Validating
        ' Leaving the field with the same text it had at the last check does not reformat. For
        ' example, typing 12 and leaving calls Formata_Campos once, and leaving again with 12 does
        ' nothing. The saved value is updated first, so the next comparison uses the new text.
        If (txtRendimentoInicial.Text <> _rendimentoIncialAnterior) Then
            _rendimentoIncialAnterior = txtRendimentoInicial.Text
            Formata_Campos()
        End If
    End Sub

    ''' <summary>
    ''' The variety box and both yield boxes share this filter. The key code is passed to
    ''' Funcoes.NumerosD and the character it returns replaces the typed one.
    ''' </summary>
    Private Sub SomenteNumeros_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtVariedade.KeyPress, txtRendimentoFinal.KeyPress, txtRendimentoInicial.KeyPress
        '----Para Permitir Somente Numeros 
        e.KeyChar = Convert.ToChar(Funcoes.NumerosD(Convert.ToInt32(e.KeyChar)))
        '-------------------------------------------------------------------
    End Sub

    Private Sub txtRendimentoFinal_Validating(sender As Object, e As CancelEventArgs) Handles txtRendimentoFinal.Validating
        If (txtRendimentoFinal.Text <> _rendimentoFinalAnterior) Then
            _rendimentoFinalAnterior = txtRendimentoFinal.Text
            Formata_Campos()
        End If
    End Sub

    Private Sub cmb_Soja_Monsanto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Soja_Monsanto.SelectedIndexChanged
        Try
            ' Only the third item (index 2) enables the test result combo and resets it to the
            ' first item. Any other choice forces index 3 and disables the combo, so the user
            ' cannot change it.
            If cmb_Soja_Monsanto.SelectedIndex = 2 Then
                cmb_Resultado_Teste.Enabled = True
                cmb_Resultado_Teste.SelectedIndex = 0
            Else
                cmb_Resultado_Teste.SelectedIndex = 3
                cmb_Resultado_Teste.Enabled = False
            End If
            Dim ordemTabulacao As New Mivorio.FormBase.TabOrder(Me)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Entidade_Monsanto_Click(sender As Object, e As EventArgs) Handles btn_Entidade_Monsanto.Click
        Try

            ' The global form name gets a _Monsanto suffix before the entity search opens, so the
            ' value is already set when that search runs.
            Variaveis.frm_Nome = String.Format("{0}_Monsanto", Me.Name)
            Centra_Pesquisa(frm_PesqEntidades, "frm_Cereais_Transferencia_Produtor")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Cod_Outro_Recebedor_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Cod_Outro_Recebedor.KeyDown
        Try
            ' The search key reuses the button handler, so both paths open the same entity search.
            If e.KeyCode = Cd_Campo_Pesq Then btn_Entidade_Monsanto_Click(sender, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Cod_Outro_Recebedor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Cod_Outro_Recebedor.KeyPress
        e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Cod_Outro_Recebedor_Validating(sender As Object, e As CancelEventArgs) Handles txt_Cod_Outro_Recebedor.Validating
        Try
            ' The IsNumeric check guards the CInt conversion. Non-numeric text leaves the label as
            ' it was. A failed entity lookup ends in the catch below.
            If IsNumeric(txt_Cod_Outro_Recebedor.Text) Then
                lblOutroRecebedor.Text = _repositorioEntidade.ObterEntidade(CInt(txt_Cod_Outro_Recebedor.Text)).Nome
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region


End Class
