Imports Mivorio.Empresarial.Entities.Faturamento

''' <summary>
''' Asks the producer's fiscal note (number, series, issue date, access key, value) that an invoiced
''' purchase contract refers to. ObterNotaFiscalReferenciada gives Nothing when the user cancels.
''' </summary>
Public Class FrmInformacaoNotaFiscalProdutor
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtNumero As TextBox
    Friend WithEvents txtSerie As TextBox
    Friend WithEvents txtDataEmissao As TextBox
    Friend WithEvents txtChaveAcesso As TextBox
    Friend WithEvents txtValor As TextBox
    Friend WithEvents btnConfirmar As Button
    Friend WithEvents btnCancelar As Button

    ''' <summary>
    ''' This stays Nothing until Confirmar passes every check. Closing the window any other way
    ''' leaves it as it was, and a fresh form starts with Nothing.
    ''' </summary>
    Private _notaFiscal As NotaFiscalProdutor

    Public Sub New()
        ' NovoCampo places each row 30 pixels below the previous one. The buttons at y 170 sit
        ' below the fifth row, whose box is at y 132.
        txtNumero = NovoCampo("txtNumero", "Número:", 0, 100)
        txtSerie = NovoCampo("txtSerie", "Série:", 1, 60)
        txtDataEmissao = NovoCampo("txtDataEmissao", "Data Emissão:", 2, 100)
        txtChaveAcesso = NovoCampo("txtChaveAcesso", "Chave de Acesso:", 3, 320)
        txtValor = NovoCampo("txtValor", "Valor:", 4, 120)
        btnConfirmar = New Button With {.Name = "btnConfirmar", .Text = "Confirmar", .Location = New Point(120, 170)}
        btnCancelar = New Button With {.Name = "btnCancelar", .Text = "Cancelar", .Location = New Point(215, 170)}
        Controls.AddRange(New Control() {btnConfirmar, btnCancelar})
        Name = "FrmInformacaoNotaFiscalProdutor"
        Text = "Nota Fiscal do Produtor"
        ClientSize = New Size(460, 205)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = btnConfirmar
        CancelButton = btnCancelar
    End Sub

    Private Function NovoCampo(nome As String, rotulo As String, linha As Integer, largura As Integer) As TextBox
        ' Worked example: linha 2 puts the label at (12, 75) and the box at (120, 72), so each
        ' label sits 3 pixels below its box's top.
        Controls.Add(New Label With {.Text = rotulo, .Location = New Point(12, 15 + linha * 30), .AutoSize = True})
        Dim campo As New TextBox With {.Name = nome, .Location = New Point(120, 12 + linha * 30), .Width = largura}
        Controls.Add(campo)
        Return campo
    End Function

    ''' <summary>
    ''' Read this after ShowDialog returns. It gives Nothing when the user cancelled or closed the
    ''' form without a valid confirmation.
    ''' </summary>
    Public Function ObterNotaFiscalReferenciada() As INotaFiscalReferenciada
        Return _notaFiscal
    End Function

    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
        Try
            ' The previous attempt's marks are cleared first, so only this attempt's failures
            ' count.
            frm_Principal.ErrorProvider.Clear()
            If Not IsNumeric(txtNumero.Text) Then Provider_Erro(frm_Principal.ErrorProvider, txtNumero, "Número da Nota é Obrigatório.")
            If Not IsDate(txtDataEmissao.Text) Then Provider_Erro(frm_Principal.ErrorProvider, txtDataEmissao, "Data de Emissão é Obrigatória.")
            If txtValor.Text <> "" AndAlso Not IsNumeric(txtValor.Text) Then Provider_Erro(frm_Principal.ErrorProvider, txtValor, "Valor inválido.")
            ' Every failing check marks its own field, and Verifica_ErrorProvider then finds any
            ' mark on the form, so all problems show together and no note is built.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then Exit Sub

            ' The conversions rely on the checks above. A number beyond Integer range still fails
            ' in CInt, and the error goes to the Catch.
            _notaFiscal = New NotaFiscalProdutor With {
                .Numero = CInt(txtNumero.Text),
                .Serie = txtSerie.Text.Trim(),
                .DataEmissao = CDate(txtDataEmissao.Text),
                .ChaveAcesso = txtChaveAcesso.Text.Trim(),
                .Valor = If(txtValor.Text = "", 0D, CDec(txtValor.Text))}
            Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Name)
        End Try
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Resetting to Nothing here means a cancelled dialog never hands back a note from an
        ' earlier confirmation.
        _notaFiscal = Nothing
        frm_Principal.ErrorProvider.Clear()
        Close()
    End Sub

    Private Sub txtNumero_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumero.KeyPress
        ' Numeros turns any key other than a digit or a control key into the null character, which
        ' the box drops. Pasted text is not filtered, so btnConfirmar_Click checks again.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        ' NumerosD also lets the decimal comma through.
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txtDataEmissao_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDataEmissao.Validating
        ' An empty date may be left, because Confirmar marks it. Format_Data rewrites "141226" as
        ' "14/12/2026", and an invalid date keeps the focus in the field.
        If Trim(txtDataEmissao.Text) <> "" AndAlso Not Format_Data(txtDataEmissao, txtDataEmissao.Text) Then
            e.Cancel = True
        End If
    End Sub

End Class
