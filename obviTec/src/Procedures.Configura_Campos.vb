Imports Mivorio.Empresarial.DBO

''' <summary>
''' Procedures member that the carrier screens call and the first commit did not hold.
''' </summary>
Partial Module Procedures

    ''' <summary>
    ''' Applies the per-field settings of the form (TBL_FORMULARIOS_CAMPOS, by DS_NOMEFORM and the
    ''' control's name): a field set as not editable (X_HABILITADO = 0) is disabled. A form without
    ''' settings is left as it is.
    ''' </summary>
    Public Sub Configura_Campos(ByVal Formulario As Form)
        Try
            Dim campos = RepositorioBaseEmpresarial.ObterInstancia.Consultar("SELECT DS_CAMPO, X_HABILITADO FROM DBO.TBL_FORMULARIOS_CAMPOS WHERE DS_NOMEFORM = @p0", Formulario.Name)
            For Each campo As DataRow In campos.Rows
                Dim controles = Formulario.Controls.Find(CStr(campo("DS_CAMPO")), True)
                If controles.Length > 0 AndAlso Not IsDBNull(campo("X_HABILITADO")) AndAlso CInt(campo("X_HABILITADO")) = 0 Then controles(0).Enabled = False
            Next
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Formulario.Name)
        End Try
    End Sub

End Module
