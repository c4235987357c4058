''' <summary>
''' The print dialog that the registration and report screens open (Centra_Pesquisa_Sem_Maximizar)
''' before Centra_Relatorio: it shows the print mode in Imp_Estilo (1 Gráfico, 2 Texto) and keeps
''' the one confirmed. Cancel leaves Imp_Estilo as it was.
''' </summary>
Public Class frm_Configuracoes_Impressao

    Private Sub frm_Configuracoes_Impressao_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            cmb_Modo_Impressao.SelectedIndex = If(Imp_Estilo = 2, 1, 0)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Confirmar_Click(sender As Object, e As EventArgs) Handles btn_Confirmar.Click
        Imp_Estilo = cmb_Modo_Impressao.SelectedIndex + 1
        Me.Close()
    End Sub

    Private Sub btn_Cancelar_Click(sender As Object, e As EventArgs) Handles btn_Cancelar.Click
        Me.Close()
    End Sub

End Class
