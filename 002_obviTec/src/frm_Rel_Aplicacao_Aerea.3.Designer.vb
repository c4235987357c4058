Partial Class frm_Rel_Aplicacao_Aerea
    Inherits System.Windows.Forms.Form

End Class
