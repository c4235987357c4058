''' <summary>
''' Small window for the proxy user name and password. Confirming only closes it, key presses on the
''' form are routed to Enter_Tab, and any error from that is reported through Trata_Erros.
''' </summary>
Public Class frm_Senha_Proxy

#Region "Botões de Comando"


    '---------------------------------------------------------------------------------------------------------------------
    '| Evento:             cmd_Confirmar.Click                                                                           |
    '|-------------------------------------------------------------------------------------------------------------------|
    '| Objetivo:           Botão que confirma o usuário e a senha do proxy e fecha a janela.                            |
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub cmd_Confirmar_Click(sender As Object, e As EventArgs) Handles cmd_Confirmar.Click
        ' Closing is the whole action here, and nothing is validated or stored in this handler.
        Me.Close()
    End Sub

#End Region

    Private Sub frm_Senha_Proxy_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            Call Enter_Tab(Me, e)

        Catch ex As Exception
            ' An empty string is passed as the form name to Trata_Erros, unlike the main window's
            ' handlers, which pass Me.Name.
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

End Class
