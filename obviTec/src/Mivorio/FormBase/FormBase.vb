Namespace Global.Mivorio.FormBase

    ''' <summary>
    ''' What a screen tells the base about itself: its name and title and the table and view that
    ''' its information button shows.
    ''' </summary>
    Partial Public Class ModuloFormulario
        Public Property FormName As String
        Public Property Title As String
        Public Property Tabela As String
        Public Property View As String
    End Class

    ''' <summary>
    ''' The common set-up of a screen built on the base: key preview, Enter moving to the next field,
    ''' information labels emptied, the program's form settings and tab order, and the
    ''' "loaded" flag raised once the form is shown.
    ''' </summary>
    Partial Public Class FormBase

        Private ReadOnly _formulario As Form

        Public Property ModuloFormulario As New ModuloFormulario
        Public ReadOnly Property LabelsInformation As New List(Of Label)
        Public Property FormLoaded As Boolean

        Public Sub New(formulario As Form)
            _formulario = formulario
        End Sub

        Public Sub InitializeBase()
            _formulario.KeyPreview = True
            For Each label In LabelsInformation
                label.Text = ""
            Next
            AddHandler _formulario.KeyPress, AddressOf Formulario_KeyPress
            AddHandler _formulario.Load, AddressOf Formulario_Load
            AddHandler _formulario.Shown, Sub() FormLoaded = True
        End Sub

        Private Sub Formulario_Load(sender As Object, e As EventArgs)
            Global.obviTec.Procedures.Carrega_Configuracoes_Formulario(_formulario)
            Dim ordemTabulacao As New TabOrder(_formulario)
        End Sub

        Private Sub Formulario_KeyPress(sender As Object, e As KeyPressEventArgs)
            Global.obviTec.Procedures.Enter_Tab(_formulario, e)
        End Sub

        ''' <summary>Shows the screen's table and view, as the other screens' information button does.</summary>
        Public Sub InformacaoModulo()
            Global.obviTec.Procedures.Informacao_Tabelas(_formulario, ModuloFormulario.Tabela, ModuloFormulario.View)
        End Sub

    End Class

End Namespace
