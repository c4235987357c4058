Imports System.Text

Public Class frmMotivoCancelamento

    ''' <summary>
    ''' Resets the flag first, so an empty reason, or an exception from CLng or the query, leaves it
    ''' False; it becomes True only after the update call returns.
    ''' </summary>
    Private Sub IncluirMotivoCancelamento()

        Try

            informouMotivoCancelamento = False

            ' An empty reason skips the update but still closes the form, reporting that no reason
            ' was given.
            If Not txtMotivoCancelamento.Text = "" Then

                Dim strSQL = New StringBuilder()

                ' Single quotes in the reason are doubled so the text stays inside the SQL string
                ' literal, e.g. O'Neil becomes O''Neil; the contract code is read from the
                ' contracts form's code field.
                strSQL.AppendLine(String.Format("UPDATE TBL_CEREAIS_CONTRATOS SET DS_OBS = '{0}', CD_USUARIO_MOTIVO_CANCELAMENTO = {1}, DT_MOTIVO_CANCELAMENTO = GETDATE() WHERE CD_CONTRATO =  {2}", txtMotivoCancelamento.Text.Replace("'", "''"), Codigo_Usuario, CLng(frm_Contratos.txtCodigo.Text)))

                Mivorio.Empresarial.DBO.RepositorioBaseEmpresarial.ObterInstancia.Query(strSQL.ToString())

                informouMotivoCancelamento = True

            End If

            ' Reached only without an exception; on error Trata_Erros reports it and the form
            ' stays open.
            Me.Close()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub cmd_Confirmar_Click(sender As Object, e As EventArgs) Handles cmdConfirmar.Click
        Try

            Call IncluirMotivoCancelamento()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ' Closes without writing, leaving the flag False for whoever opened this form.
        informouMotivoCancelamento = False
        Me.Close()
    End Sub

    Private Sub txtMotivoCancelamento_GotFocus(sender As Object, e As EventArgs) Handles txtMotivoCancelamento.GotFocus
        ComFocus(txtMotivoCancelamento, "Motivo de Cancelamento.", 0)
    End Sub

    Private Sub txtMotivoCancelamento_LostFocus(sender As Object, e As EventArgs) Handles txtMotivoCancelamento.LostFocus
        SemFocus(txtMotivoCancelamento, 1)
    End Sub

End Class
