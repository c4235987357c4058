Imports Ninject
Imports Ninject.Modules

Namespace Global.Mivorio.Empresarial.Negocios

    ''' <summary>
    ''' The Ninject kernel of the maker's services. It is built on first use and loads every public
    ''' NinjectModule of this assembly, so each area binds its own services in a module of its own.
    ''' </summary>
    Partial Public Class IoC

        Private Shared _kernel As IKernel

        Public Shared ReadOnly Property Kernel As IKernel
            Get
                If _kernel Is Nothing Then
                    _kernel = New StandardKernel(New NinjectSettings With {.LoadExtensions = False})
                    _kernel.Load(GetType(IoC).Assembly)
                End If
                Return _kernel
            End Get
        End Property

    End Class

    ''' <summary>The start's services: the assistant's token service.</summary>
    Public Class ModuloInicio
        Inherits NinjectModule

        Public Overrides Sub Load()
            Bind(Of Interfaces.IIAMivorioTokenServico)().To(Of IAMivorioTokenServico)()
        End Sub

    End Class

End Namespace
