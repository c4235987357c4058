''' <summary>
''' frm_Cereais_PH is a former name of the pH improvement table screen, frm_Melhoria_PH, that frm_PesqLog_Alteracoes
''' still names: this name gives the screen's default instance.
''' </summary>
Friend Module frm_Cereais_PH_Nome

    Friend ReadOnly Property frm_Cereais_PH As frm_Melhoria_PH
        Get
            Return My.Forms.frm_Melhoria_PH
        End Get
    End Property

End Module
