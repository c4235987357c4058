''' <summary>
''' frm_Cereais_PH is the name the menu Tag (mnu_Cadastros_TabelaDeMelhoriasDePH) and the search screens use for
''' the pH improvement table screen, whose class is frm_Melhoria_PH: this name gives its default instance.
''' </summary>
Friend Module frm_Cereais_PH_Nome

    Friend ReadOnly Property frm_Cereais_PH As frm_Melhoria_PH
        Get
            Return My.Forms.frm_Melhoria_PH
        End Get
    End Property

End Module
