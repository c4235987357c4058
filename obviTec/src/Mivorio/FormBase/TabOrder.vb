Namespace Global.Mivorio.FormBase

    ''' <summary>
    ''' Mivorio.FormBase.TabOrder is the C# part's Mivorio.TabOrder.TabOrder under the FormBase name:
    ''' constructing it over a form sets the form's tab order.
    ''' </summary>
    Partial Public Class TabOrder
        Inherits Global.Mivorio.TabOrder.TabOrder

        Public Sub New(form As Form)
            MyBase.New(form)
        End Sub

    End Class

End Namespace
