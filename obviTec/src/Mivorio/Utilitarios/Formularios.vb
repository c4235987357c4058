Namespace Global.Mivorio.Empresarial.Utilitarios

    ''' <summary>
    ''' The program's shared screen routines under the name frm_Transportador calls them by
    ''' (Mivorio.Empresarial.Utilitarios.Trata_Erros, ...): they are obviTec's Procedures and
    ''' Variaveis members.
    ''' </summary>
    Public Module Formularios

        Public Sub Trata_Erros(ByVal Mensagem As String, Optional ByVal Formulario As String = "")
            Global.obviTec.Procedures.Trata_Erros(Mensagem, Formulario)
        End Sub

        Public Sub Centra_Pesquisa(ByVal Form_Pesquisa As System.Windows.Forms.Form, Optional ByVal Ds_Formulario As String = "")
            Global.obviTec.Procedures.Centra_Pesquisa(Form_Pesquisa, Ds_Formulario)
        End Sub

        Public Property txt_DescCampo As String
            Get
                Return Global.obviTec.Variaveis.txt_DescCampo
            End Get
            Set(ByVal value As String)
                Global.obviTec.Variaveis.txt_DescCampo = value
            End Set
        End Property

    End Module

End Namespace
