Namespace Global.nMivorio.TabOrder

    ''' <summary>
    ''' nMivorio's tab-order manager: the ordering itself is the C# part's Mivorio.TabOrder.TabOrder
    ''' (by depth, then top-to-bottom, then left-to-right), which every scheme the callers name uses.
    ''' </summary>
    Partial Public Class TabOrderManager

        Public Enum TabScheme
            AcrossFirst
            NoEnterTarget
        End Enum

        Private ReadOnly _form As Form

        Public Sub New(form As Form)
            _form = form
        End Sub

        Public Sub SetTabOrder(scheme As TabScheme)
            Dim ordem As New Global.Mivorio.TabOrder.TabOrder(_form)
        End Sub

    End Class

End Namespace
