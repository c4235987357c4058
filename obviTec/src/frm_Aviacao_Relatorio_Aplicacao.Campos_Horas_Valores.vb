' Handles the hour, hectare, discount and value text boxes of the form. Every box except
' txt_Hora_Final_Horimetro calls ComFocus with its own label when it gains focus and passes typed
' keys through NumerosD, and every box calls SemFocus when it loses focus and Formata_Campos when
' it validates. Two boxes fill themselves in when they gain focus: txt_Numero_Total_Horas from the
' two Horimetro readings, and txt_Valor_Total from unit value, hectares and discount, so their
' inputs must be filled before focus reaches them. Pressing Enter in txt_Valor_Desconto saves
' through Gravar and can then open the detail through btn_Detalhamento_Click.
Partial Public Class frm_Aviacao_Relatorio_Aplicacao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the leave and validate events of this box are handled, so a new final reading reaches
    ''' txt_Numero_Total_Horas only when that box next gains focus.
    ''' </summary>
    Private Sub txt_Hora_Final_Horimetro_LostFocus(sender As Object, e As EventArgs) Handles txt_Hora_Final_Horimetro.LostFocus
        SemFocus(txt_Hora_Final_Horimetro, 1)
    End Sub

    ''' <summary>
    ''' e.Cancel is never set, so focus always moves on even when Formata_Campos throws and the
    ''' error is reported.
    ''' </summary>
    Private Sub txt_Hora_Final_Horimetro_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Hora_Final_Horimetro.Validating

        Try

            ' When the text equals txt_DescCampo the formatting step is skipped; every Validating
            ' handler below starts with the same guard.
            If txt_Hora_Final_Horimetro.Text = txt_DescCampo Then Exit Sub

            Formata_Campos()

        Catch ex As Exception
            ' GetCurrentMethod.Name gives this handler's own name, so the report shows which box
            ' raised the error.
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Numero_Quantidade_Hectares_Veiculante_GotFocus(sender As Object, e As EventArgs) Handles txt_Numero_Quantidade_Hectares_Veiculante.GotFocus
        ' Each box passes its own label text to ComFocus; the trailing 0 here, and the 1 given to
        ' SemFocus, are the same for every box in this class.
        ComFocus(txt_Numero_Quantidade_Hectares_Veiculante, "Número da Quantidade Hectares Veiculante.", 0)
    End Sub

    Private Sub txt_Numero_Quantidade_Hectares_Veiculante_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Numero_Quantidade_Hectares_Veiculante.KeyPress
        ' The typed character becomes its integer code and goes through NumerosD, and the code
        ' that comes back replaces e.KeyChar, so NumerosD decides which character the box
        ' receives; the other numeric boxes use the same line.
        e.KeyChar = Convert.ToChar(NumerosD(System.Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Numero_Quantidade_Hectares_Veiculante_LostFocus(sender As Object, e As EventArgs) Handles txt_Numero_Quantidade_Hectares_Veiculante.LostFocus
        SemFocus(txt_Numero_Quantidade_Hectares_Veiculante, 1)
    End Sub

    Private Sub txt_Numero_Quantidade_Hectares_Veiculante_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Numero_Quantidade_Hectares_Veiculante.Validating

        Try

            If txt_Numero_Quantidade_Hectares_Veiculante.Text = txt_DescCampo Then Exit Sub

            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Numero_Total_Horas_GotFocus(sender As Object, e As EventArgs) Handles txt_Numero_Total_Horas.GotFocus

        ' ComFocus runs before the calculation, so it sees the text the box held before any
        ' recalculated total is written.
        ComFocus(txt_Numero_Total_Horas, "Número Total de Horas.", 0)

        ' If either reading is blank or not numeric, nothing is written and the box keeps its
        ' current text.
        If IsNumeric(txt_Hora_Final_Horimetro.Text) Then
            ' Both texts are converted to numbers implicitly, once both readings are checked as
            ' numeric. For example, 1250.5 - 1248.0 gives 2.5. This runs on every focus, so
            ' it overwrites any value typed into the field earlier.
            If IsNumeric(txt_Hora_Inicial_Horimetro.Text) Then
                txt_Numero_Total_Horas.Text = txt_Hora_Final_Horimetro.Text - txt_Hora_Inicial_Horimetro.Text
            End If
        End If

    End Sub

    Private Sub txt_Numero_Total_Horas_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Numero_Total_Horas.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(System.Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Numero_Total_Horas_LostFocus(sender As Object, e As EventArgs) Handles txt_Numero_Total_Horas.LostFocus
        SemFocus(txt_Numero_Total_Horas, 1)
    End Sub

    Private Sub txt_Numero_Total_Horas_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Numero_Total_Horas.Validating

        Try

            If txt_Numero_Total_Horas.Text = txt_DescCampo Then Exit Sub

            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Numero_Hectares_GotFocus(sender As Object, e As EventArgs) Handles txt_Numero_Hectares.GotFocus
        ComFocus(txt_Numero_Hectares, "Número de Hectares.", 0)
    End Sub

    Private Sub txt_Numero_Hectares_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Numero_Hectares.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(System.Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Numero_Hectares_LostFocus(sender As Object, e As EventArgs) Handles txt_Numero_Hectares.LostFocus
        SemFocus(txt_Numero_Hectares, 1)
    End Sub

    Private Sub txt_Numero_Hectares_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Numero_Hectares.Validating

        Try

            If txt_Numero_Hectares.Text = txt_DescCampo Then Exit Sub

            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' txt_Desconto feeds the txt_Valor_Total calculation, so a change here shows in the total only
    ''' while the total is still empty or zero.
    ''' </summary>
    Private Sub txt_Desconto_GotFocus(sender As Object, e As EventArgs) Handles txt_Desconto.GotFocus
        ComFocus(txt_Desconto, "Desconto.", 0)
    End Sub

    Private Sub txt_Desconto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Desconto.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(System.Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Desconto_LostFocus(sender As Object, e As EventArgs) Handles txt_Desconto.LostFocus
        SemFocus(txt_Desconto, 1)
    End Sub

    Private Sub txt_Desconto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Desconto.Validating

        Try

            If txt_Desconto.Text = txt_DescCampo Then Exit Sub

            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Valor_Total_GotFocus(sender As Object, e As EventArgs) Handles txt_Valor_Total.GotFocus

        ' As with the hours box, ComFocus runs on the text from before the automatic fill below.
        ComFocus(txt_Valor_Total, "Valor Total.", 0)

        ' The total is filled in only while it is empty or numerically zero, and only when the
        ' other three fields are numeric, so a total typed by hand is kept. For example, 35 per hectare * 120 hectares - 200
        ' discount gives 4000. The amount subtracted is taken from txt_Desconto, not
        ' txt_Valor_Desconto.
        If IsNumeric(txt_Valor_Unitario.Text) AndAlso IsNumeric(txt_Numero_Hectares.Text) AndAlso IsNumeric(txt_Desconto.Text) _
            AndAlso (txt_Valor_Total.Text = "" OrElse (IsNumeric(txt_Valor_Total.Text) AndAlso txt_Valor_Total.Text = 0)) Then
            ' AndAlso and OrElse short-circuit, so the comparison of the total with 0 runs only on
            ' numeric text and blank or non-numeric text never reaches a numeric conversion.
            txt_Valor_Total.Text = (txt_Valor_Unitario.Text * txt_Numero_Hectares.Text) - txt_Desconto.Text
        End If

    End Sub

    Private Sub txt_Valor_Total_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Valor_Total.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(System.Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Valor_Total_LostFocus(sender As Object, e As EventArgs) Handles txt_Valor_Total.LostFocus
        SemFocus(txt_Valor_Total, 1)
    End Sub

    Private Sub txt_Valor_Total_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Valor_Total.Validating

        Try

            If txt_Valor_Total.Text = txt_DescCampo Then Exit Sub

            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Valor_Unitario_GotFocus(sender As Object, e As EventArgs) Handles txt_Valor_Unitario.GotFocus
        ComFocus(txt_Valor_Unitario, "Valor Unitário.", 0)
    End Sub

    Private Sub txt_Valor_Unitario_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Valor_Unitario.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(System.Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Valor_Unitario_LostFocus(sender As Object, e As EventArgs) Handles txt_Valor_Unitario.LostFocus
        SemFocus(txt_Valor_Unitario, 1)
    End Sub

    Private Sub txt_Valor_Unitario_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Valor_Unitario.Validating

        Try

            If txt_Valor_Unitario.Text = txt_DescCampo Then Exit Sub

            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Valor_Desconto_GotFocus(sender As Object, e As EventArgs) Handles txt_Valor_Desconto.GotFocus
        ComFocus(txt_Valor_Desconto, "Valor Desconto.", 0)
    End Sub

    Private Sub txt_Valor_Desconto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Valor_Desconto.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(System.Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Valor_Desconto_LostFocus(sender As Object, e As EventArgs) Handles txt_Valor_Desconto.LostFocus
        SemFocus(txt_Valor_Desconto, 1)
    End Sub

    Private Sub txt_Valor_Desconto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Valor_Desconto.Validating

        Try

            If txt_Valor_Desconto.Text = txt_DescCampo Then Exit Sub

            Formata_Campos()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Only the Enter key is acted on; every other key reaches the box unchanged.
    ''' </summary>
    Private Sub txt_Valor_Desconto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Valor_Desconto.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                ' Suppressing the key press stops the Enter keystroke from also reaching the text
                ' box.
                e.SuppressKeyPress = True 'Retorno da tela

                ' When lbl_Cod is not numeric the record is saved straight away; if lbl_Cod is
                ' still not numeric after Gravar(0), the handler ends and the detail prompt is
                ' never shown.
                If Not IsNumeric(lbl_Cod.Text) Then
                    Call Gravar(0)
                    If Not IsNumeric(lbl_Cod.Text) Then Exit Sub
                Else
                    ' With a numeric lbl_Cod, saving is offered only when the X_ALTERAR field of
                    ' TbPermissoes is True and btn_Editar is disabled; vbDefaultButton2 makes No
                    ' the default answer, so an Enter pressed by reflex at the prompt does not
                    ' save.
                    If TbPermissoes.Fields("X_ALTERAR").Value = True AndAlso btn_Editar.Enabled = False Then
                        If MsgBox("Salvar Registro?", vbQuestion + vbYesNo + vbDefaultButton2, My.Application.Info.Title) = vbYes Then
                            Call Gravar(0)
                        End If
                    End If
                End If

                ' The prompt for flight hours depends only on btn_Salvar being disabled at this
                ' point, whichever branch ran above and whether or not the user agreed to save.
                If btn_Salvar.Enabled = False Then

                    If MsgBox("Deseja Informar as Horas de Voo do Relatório?", vbYesNo + vbQuestion, My.Application.Info.Title) = vbYes Then
                        ' The KeyEventArgs is passed as the click handler's EventArgs, which the
                        ' language accepts because KeyEventArgs derives from EventArgs.
                        btn_Detalhamento_Click(Me, e)
                    End If

                End If

            End If

        Catch ex As Exception
            ' Errors thrown by Gravar or by the detail handler end up here as well, tagged with
            ' this handler's name.
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Numero_Total_Horas_TextChanged(sender As Object, e As EventArgs) Handles txt_Numero_Total_Horas.TextChanged

    End Sub

End Class
