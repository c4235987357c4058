''' <summary>
''' Keeps this form in front by calling BringToFront on each Time tick, and disposes the form once
''' it closes; both handlers silently swallow any exception.
''' </summary>
Public Class frm_Aguarde_Processamento

    Private Sub frm_Aguarde_Processamento_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            MyBase.Dispose()

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Time_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Time.Tick
        Try
            Me.BringToFront()


        Catch ex As Exception

        End Try
    End Sub

End Class
