Namespace Global.Mivorio.Empresarial.Design

    ''' <summary>Shows a view model in its Windows Forms view, modally.</summary>
    Partial Public Class IntegracaoWindowsForms

        ''' <summary>
        ''' Creates the view that the bootstrapper found for T, hands it the view model, titles it
        ''' and shows it as a dialog; returns when the view closes.
        ''' </summary>
        Public Shared Sub ChamarTela(Of T)(boot As InteropBootstrapper, viewModel As T, titulo As String)
            Dim tipoTela As Type = boot.ObterTela(GetType(T))
            If tipoTela Is Nothing Then Throw New InvalidOperationException("Nenhuma tela para " & GetType(T).Name & ".")
            Using tela As Form = CType(Activator.CreateInstance(tipoTela), Form)
                CType(tela, IVisao(Of T)).Vincular(viewModel)
                If Not String.IsNullOrEmpty(titulo) Then tela.Text = titulo
                tela.ShowDialog()
            End Using
        End Sub

    End Class

End Namespace
