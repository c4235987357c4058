Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Repositorio.Empresa

''' <summary>
''' Chooses the company the session works in (Empresas on the main toolbar). The company search
''' (frm_PesqEmpresa) fills txt_Empresa/lbl_Empresa; Confirmar makes it the company in use.
''' </summary>
Public Class frm_Empresa_Selecao

    ''' <summary>
    ''' When a company is already in use, the fields start with its code and with the name shown on
    ''' the main form's status bar, so nothing is looked up on load. A code of 0 or less leaves both
    ''' fields blank.
    ''' </summary>
    Private Sub frm_Empresa_Selecao_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If Codigo_Empresa > 0 Then
                txt_Empresa.Text = CStr(Codigo_Empresa)
                lbl_Empresa.Text = frm_Principal.st_Empresa.Text
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_Empresa_Selecao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                ' Character 27 is Escape. It closes the form without changing the company, and any
                ' other key falls through untouched.
                Case 27 : Me.Close()
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Empresa_Click(sender As Object, e As EventArgs) Handles btn_Empresa.Click
        Try
            ' frm_Nome is set before the search opens, so it already holds this form's name while
            ' the search runs.
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqEmpresa, "frm_Empresa")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Empresa_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Empresa.KeyDown
        ' The key held in Cd_Campo_Pesq opens the same search as the button.
        If e.KeyCode = Cd_Campo_Pesq Then btn_Empresa.PerformClick()
    End Sub

    Private Sub txt_Empresa_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Empresa.KeyPress
        ' Each typed character is replaced by the character whose code Numeros returns for it.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Empresa_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Empresa.Validating
        Try
            ' A blank or non-numeric code clears the name and lets focus leave without an error
            ' mark.
            If Not IsNumeric(txt_Empresa.Text) Then
                lbl_Empresa.Text = ""
                Exit Sub
            End If
            Dim Ds_Empresa As String = New EmpresaRepositorio(RepositorioBaseEmpresarial.ObterInstancia).ObterDescricao(CInt(txt_Empresa.Text))
            If String.IsNullOrEmpty(Ds_Empresa) Then
                lbl_Empresa.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txt_Empresa, "Nenhuma Empresa com este Código.")
                ' Cancel keeps focus in the field until the code has a description or the text is
                ' no longer numeric.
                e.Cancel = True
            Else
                lbl_Empresa.Text = Ds_Empresa
                ' An empty message clears the error mark left by an earlier unknown code.
                Provider_Erro(frm_Principal.ErrorProvider, txt_Empresa, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Confirmar_Click(sender As Object, e As EventArgs) Handles btn_Confirmar.Click
        Try
            ' Validating blanks the label for an unknown code, so a code that was never resolved
            ' to a name cannot be confirmed here.
            If Not IsNumeric(txt_Empresa.Text) OrElse Trim(lbl_Empresa.Text) = "" Then
                MsgBox("Informe a Empresa.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                txt_Empresa.Focus()
                Exit Sub
            End If
            ' The form closes only after Seleciona_Empresa returns. If that call throws, the Catch
            ' reports the error and the form stays open.
            frm_Principal.Seleciona_Empresa(CInt(txt_Empresa.Text))
            Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Me.Close()
    End Sub

End Class
