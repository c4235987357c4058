Imports System.Reflection

Namespace Global.Mivorio.Empresarial.Design

    ''' <summary>
    ''' A Windows Forms view of a view model: a form that implements it is shown by
    ''' IntegracaoWindowsForms.ChamarTela for that view model.
    ''' </summary>
    Public Interface IVisao(Of TViewModel)
        Sub Vincular(viewModel As TViewModel)
    End Interface

    ''' <summary>
    ''' Starts the maker's views inside a Windows Forms program: Initialize finds the forms that
    ''' implement IVisao(Of T) in the program and records which view model each one shows.
    ''' </summary>
    Partial Public Class InteropBootstrapper

        Private ReadOnly _telas As New Dictionary(Of Type, Type)

        Public Sub Initialize()
            _telas.Clear()
            For Each tipo In GetType(InteropBootstrapper).Assembly.GetTypes()
                If tipo.IsAbstract OrElse Not GetType(Form).IsAssignableFrom(tipo) Then Continue For
                For Each contrato In tipo.GetInterfaces()
                    If contrato.IsGenericType AndAlso contrato.GetGenericTypeDefinition() Is GetType(IVisao(Of )) Then
                        _telas(contrato.GetGenericArguments()(0)) = tipo
                    End If
                Next
            Next
        End Sub

        ''' <summary>The form type that shows the view model type; Nothing when none was found.</summary>
        Public Function ObterTela(tipoViewModel As Type) As Type
            Dim tela As Type = Nothing
            Return If(_telas.TryGetValue(tipoViewModel, tela), tela, Nothing)
        End Function

    End Class

End Namespace
