' Stand-in for the WPF members that frm_Principal's constructor touches (PresentationFramework:
' System.Windows.Application with Resources.MergedDictionaries, ResourceDictionary and
' Application.LoadComponent). Mono has no WPF. Nothing is rendered: the dictionary only records
' the resource it was loaded from, so the start runs. WPF itself is not rebuilt.
Namespace Global.System.Windows

    Public Class Application

        Public ReadOnly Property Resources As ResourceDictionary = New ResourceDictionary()

        ''' <summary>Returns a dictionary that names the component it stands for.</summary>
        Public Shared Function LoadComponent(resourceLocator As Uri) As Object
            Return New ResourceDictionary() With {.Source = resourceLocator}
        End Function

    End Class

    Public Class ResourceDictionary

        Public Property Source As Uri

        Public ReadOnly Property MergedDictionaries As Collections.ObjectModel.Collection(Of ResourceDictionary) = New Collections.ObjectModel.Collection(Of ResourceDictionary)()

    End Class

End Namespace
