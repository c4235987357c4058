' Wires numeric code boxes on the form (product, executor, pilot, responsible, aircraft and team)
' to database lookups that show each code's description in a paired label. On Validating, a
' numeric code is looked up over the shared CnBanco connection: a hit fills the label and passes
' an empty message to Provider_Erro, while a miss passes an error message and cancels validation
' so focus stays in the box. Each search button stores a value in the shared frm_Nome before
' calling Centra_Pesquisa, and the KeyDown handlers reuse those button handlers when the key
' matches Cd_Campo_Pesq. The Try blocks send any exception, tagged with the current method name,
' to Trata_Erros, and btn_Executar hands off to Aviacao.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frm_Rel_Aplicacao_Aerea_OLD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the typed product code in TBL_MATERIAIS and shows its DS_MATERIAL in lbl_Produto;
    ''' the other five Validating handlers below repeat these same steps with their own table and
    ''' label.
    ''' </summary>
    Private Sub txt_Produto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Produto.Validating
        Try
            ' When the box text equals txt_DescCampo the handler returns at once, so the label and
            ' the Provider_Erro state are left exactly as they were and validation is not
            ' cancelled.
            If txt_Produto.Text = txt_DescCampo Then Exit Sub
            ' Only numeric text reaches the database: "12" goes to the query, while an empty box
            ' or "12a" falls to the Else branch, which clears the label without cancelling.
            If IsNumeric(txt_Produto.Text) Then
                Dim Rst_Produto As New ADODB.Recordset, Qr_Sql As String
                Rst_Produto.ActiveConnection = CnBanco
                ' A client-side cursor makes ADO fetch the whole result, so RecordCount below is a
                ' real row count; a server-side cursor can report -1, which would never match the
                ' zero test.
                Rst_Produto.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ' The code is appended unquoted as a numeric literal, so typing 12 produces "...
                ' WHERE CD_MATERIAL = 12".
                Qr_Sql = "SELECT DS_MATERIAL FROM DBO.TBL_MATERIAIS WHERE CD_MATERIAL = " & txt_Produto.Text
                Rst_Produto.Open(Qr_Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Qr_Sql = String.Empty
                ' Zero rows means the code does not exist: the message goes to Provider_Erro
                ' against this box, and cancelling keeps focus in the box until a valid code is
                ' typed.
                If Rst_Produto.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Nenhum Registro este Código.")
                    e.Cancel = True
                Else
                    ' Only the first returned row is read; its DS_MATERIAL becomes the label text,
                    ' and an empty message is then passed to Provider_Erro for this box.
                    lbl_Produto.Text = Rst_Produto.Fields("DS_MATERIAL").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "")
                End If
                ' The recordset is closed on both the found and not-found paths before the
                ' reference is dropped.
                Rst_Produto.Close() : Rst_Produto = Nothing
            Else
                ' Non-numeric input gives an empty label and an empty Provider_Erro message, and
                ' focus is allowed to leave.
                lbl_Produto.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "")
            End If
        Catch ex As Exception
            ' On an exception e.Cancel is never set, so focus can leave the box even though the
            ' lookup did not finish.
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the material search form; frm_Nome is set to this form's name before Centra_Pesquisa
    ''' runs.
    ''' </summary>
    Private Sub btn_Produto_Click(sender As Object, e As System.EventArgs) Handles btn_Produto.Click
        Try
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqMateriais, "")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the executor prompt and the flag 1 to ComFocus; LostFocus below passes the same box
    ''' and flag to SemFocus, so the two calls come as a pair.
    ''' </summary>
    Private Sub txt_Executor_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Executor.GotFocus
        Call ComFocus(txt_Executor, "Código Executor.", 1)
    End Sub

    Private Sub txt_Executor_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Executor.KeyPress
        ' Each typed character is converted to its code (for example '5' gives 53), passed through
        ' Numeros, and whatever code Numeros returns replaces the typed character before the box
        ' receives it.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Executor_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Executor.LostFocus
        Call SemFocus(txt_Executor, 1)
    End Sub

    ''' <summary>
    ''' When the key code equals Cd_Campo_Pesq, this calls the executor button handler directly,
    ''' passing the KeyEventArgs where an EventArgs is expected, so the key and the button open the
    ''' same search.
    ''' </summary>
    Private Sub txt_Executor_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Executor.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Executor_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the product check, but against SEL_ENTIDADES; CD_ENTIDADE is also selected,
    ''' yet only DS_ENTIDADE is read into lbl_Executor.
    ''' </summary>
    Private Sub txt_Executor_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Executor.Validating
        Try
            If txt_Executor.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Executor.Text) Then
                Dim Rst_Produto As New ADODB.Recordset, Qr_Sql As String
                Rst_Produto.ActiveConnection = CnBanco
                Rst_Produto.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Qr_Sql = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.SEL_ENTIDADES WHERE CD_ENTIDADE = " & txt_Executor.Text
                Rst_Produto.Open(Qr_Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Qr_Sql = String.Empty
                ' With no matching entity, the error message is set on txt_Executor and focus
                ' stays in the box.
                If Rst_Produto.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Executor, "Nenhum Registto com este Código")
                    e.Cancel = True
                Else
                    ' The first row's DS_ENTIDADE becomes the executor label.
                    lbl_Executor.Text = Rst_Produto.Fields("DS_ENTIDADE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Executor, "")
                End If
                Rst_Produto.Close() : Rst_Produto = Nothing
            Else
                lbl_Executor.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Executor, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Executor, pilot and responsible all open frm_PesqEntidades, so each appends its own suffix
    ''' to the form name; for this one frm_Nome ends in "_Executor".
    ''' </summary>
    Private Sub btn_Executor_Click(sender As Object, e As System.EventArgs) Handles btn_Executor.Click
        Try
            frm_Nome = Me.Name & "_Executor"
            Call Centra_Pesquisa(frm_PesqEntidades, "")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Passes the pilot prompt and flag 1 to ComFocus, paired with SemFocus on LostFocus.
    ''' </summary>
    Private Sub txt_Piloto_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Piloto.GotFocus
        Call ComFocus(txt_Piloto, "Código Piloto.", 1)
    End Sub

    Private Sub txt_Piloto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Piloto.KeyPress
        ' Same Numeros character mapping as the other code boxes.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Piloto_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Piloto.LostFocus
        Call SemFocus(txt_Piloto, 1)
    End Sub

    ''' <summary>
    ''' The configured search key calls btn_Piloto_Click directly, so keyboard and mouse take the
    ''' same path.
    ''' </summary>
    Private Sub txt_Piloto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Piloto.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Piloto_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same SEL_ENTIDADES query as the executor check, so any code accepted there is
    ''' accepted here too; the result goes to lbl_Piloto.
    ''' </summary>
    Private Sub txt_Piloto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Piloto.Validating
        Try
            If txt_Piloto.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Piloto.Text) Then
                Dim Rst_Produto As New ADODB.Recordset, Qr_Sql As String
                Rst_Produto.ActiveConnection = CnBanco
                Rst_Produto.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Qr_Sql = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.SEL_ENTIDADES WHERE CD_ENTIDADE = " & txt_Piloto.Text
                Rst_Produto.Open(Qr_Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Qr_Sql = String.Empty
                ' A miss sets the error on txt_Piloto and cancels validation.
                If Rst_Produto.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Piloto, "Nenhum Registro com este Código")
                    e.Cancel = True
                Else
                    lbl_Piloto.Text = Rst_Produto.Fields("DS_ENTIDADE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Piloto, "")
                End If
                Rst_Produto.Close() : Rst_Produto = Nothing
            Else
                lbl_Piloto.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Piloto, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' frm_Nome ends in "_Piloto" here, giving a different value from the executor and responsible
    ''' buttons while the same search form is opened.
    ''' </summary>
    Private Sub btn_Piloto_Click(sender As Object, e As System.EventArgs) Handles btn_Piloto.Click
        Try
            frm_Nome = Me.Name & "_Piloto"
            Call Centra_Pesquisa(frm_PesqEntidades, "")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the prompt text and flag 1 to ComFocus, mirrored by SemFocus on LostFocus.
    ''' </summary>
    Private Sub txt_Responsavel_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Responsavel.GotFocus
        Call ComFocus(txt_Responsavel, "Código do Respondavel.", 1)
    End Sub

    Private Sub txt_Responsavel_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Responsavel.LostFocus
        Call SemFocus(txt_Responsavel, 1)
    End Sub
    ''' <summary>
    ''' Same Numeros character mapping as the other code boxes.
    ''' </summary>
    Private Sub txt_Responsavel_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Responsavel.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Reuses the responsible button handler when the key matches Cd_Campo_Pesq.
    ''' </summary>
    Private Sub txt_Responsavel_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Responsavel.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Responsavel_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the executor and pilot checks, this looks the code up in TBL_ENTIDADES rather than
    ''' SEL_ENTIDADES, so a code can pass one check and fail the other if the two sources hold
    ''' different rows.
    ''' </summary>
    Private Sub txt_Respondavel_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Responsavel.Validating
        Try
            If txt_Responsavel.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Responsavel.Text) Then
                Dim Rst_Produto As New ADODB.Recordset, Qr_Sql As String
                Rst_Produto.ActiveConnection = CnBanco
                Rst_Produto.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Qr_Sql = "SELECT DS_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & txt_Responsavel.Text
                Rst_Produto.Open(Qr_Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Qr_Sql = String.Empty
                ' A miss sets the error on txt_Responsavel and keeps focus there.
                If Rst_Produto.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Responsavel, "Nenhum Registro este Código.")
                    e.Cancel = True
                Else
                    lbl_Responsavel.Text = Rst_Produto.Fields("DS_ENTIDADE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Responsavel, "")
                End If
                Rst_Produto.Close() : Rst_Produto = Nothing
            Else
                lbl_Responsavel.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Responsavel, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets frm_Nome with the "_Responsavel" suffix and is the only search call here that passes a
    ''' non-empty second argument ("frm_Responsavel") to Centra_Pesquisa.
    ''' </summary>
    Private Sub btn_Responsavel_Click(sender As Object, e As System.EventArgs) Handles btn_Responsavel.Click
        Try
            frm_Nome = Me.Name & "_Responsavel"
            Call Centra_Pesquisa(frm_PesqEntidades, "frm_Responsavel")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the aircraft prompt and flag 1 to ComFocus, paired with SemFocus on LostFocus.
    ''' </summary>
    Private Sub txt_Aeronave_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Aeronave.GotFocus
        Call ComFocus(txt_Aeronave, "Código da Aeronave.", 1)
    End Sub
    Private Sub txt_Aeronave_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Aeronave.LostFocus
        Call SemFocus(txt_Aeronave, 1)
    End Sub

    ''' <summary>
    ''' Same Numeros character mapping as the other code boxes.
    ''' </summary>
    Private Sub txt_Aeronave_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Aeronave.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' The search key opens the aircraft search through the button handler.
    ''' </summary>
    Private Sub txt_Aeronave_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Aeronave.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Aeronave_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads two columns from TBL_AVIACAO_AERONAVE for the given CD_AERONAVE and joins them for the
    ''' label.
    ''' </summary>
    Private Sub txt_Aeronave_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Aeronave.Validating
        Try
            If txt_Aeronave.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Aeronave.Text) Then
                Dim Rst_Produto As New ADODB.Recordset, Qr_Sql As String
                Rst_Produto.ActiveConnection = CnBanco
                Rst_Produto.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Qr_Sql = "SELECT DS_MODELO, DS_PREFIXO FROM DBO.TBL_AVIACAO_AERONAVE WHERE CD_AERONAVE = " & txt_Aeronave.Text
                Rst_Produto.Open(Qr_Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Qr_Sql = String.Empty
                If Rst_Produto.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Aeronave, "Nenhum Registro este Código.")
                    e.Cancel = True
                Else
                    ' Model and prefix are joined with a slash, so a row with model "A" and prefix
                    ' "B" shows "A/B" in lbl_Aeronave.
                    lbl_Aeronave.Text = Rst_Produto.Fields("DS_MODELO").Value & "/" & Rst_Produto.Fields("DS_PREFIXO").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Aeronave, "")
                End If
                Rst_Produto.Close() : Rst_Produto = Nothing
            Else
                lbl_Aeronave.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Aeronave, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The aircraft search has its own form, so frm_Nome is set to the plain form name with no
    ''' suffix.
    ''' </summary>
    Private Sub btn_Aeronave_Click(sender As Object, e As System.EventArgs) Handles btn_Aeronave.Click
        Try
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqAviacao_Aeronave, "")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the team prompt and flag 1 to ComFocus, paired with SemFocus on LostFocus.
    ''' </summary>
    Private Sub txt_Equipe_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Equipe.GotFocus
        Call ComFocus(txt_Equipe, "Código da Equipe.", 1)
    End Sub

    Private Sub txt_Equipe_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Equipe.LostFocus
        Call SemFocus(txt_Equipe, 1)
    End Sub

    ''' <summary>
    ''' Same Numeros character mapping as the other code boxes.
    ''' </summary>
    Private Sub txt_Equipe_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Equipe.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' The search key opens the team search through btn_Equipe_Click.
    ''' </summary>
    Private Sub txt_Equipe_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Equipe.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Equipe_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the code against TBL_AVIACAO_EQUIPES and shows DS_EQUIPE in lbl_Equipe; a miss
    ''' cancels validation the same way as the other fields.
    ''' </summary>
    Private Sub txt_Equipe_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Equipe.Validating
        Try
            If txt_Equipe.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Equipe.Text) Then
                Dim Rst_Produto As New ADODB.Recordset, Qr_Sql As String
                Rst_Produto.ActiveConnection = CnBanco
                Rst_Produto.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Qr_Sql = "SELECT DS_EQUIPE FROM DBO.TBL_AVIACAO_EQUIPES WHERE CD_EQUIPE = " & txt_Equipe.Text
                Rst_Produto.Open(Qr_Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Qr_Sql = String.Empty
                If Rst_Produto.RecordCount = 0 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Equipe, "Nenhum Registro este Código.")
                    e.Cancel = True
                Else
                    lbl_Equipe.Text = Rst_Produto.Fields("DS_EQUIPE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Equipe, "")
                End If
                Rst_Produto.Close() : Rst_Produto = Nothing
            Else
                lbl_Equipe.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Equipe, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens frm_PesqAviacao_Equipes after setting frm_Nome to the plain form name, like the
    ''' product and aircraft buttons.
    ''' </summary>
    Private Sub btn_Equipe_Click(sender As Object, e As System.EventArgs) Handles btn_Equipe.Click
        Try
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqAviacao_Equipes, "")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub lab_Piloto_Click(sender As Object, e As System.EventArgs) Handles lab_Piloto.Click

    End Sub

    Private Sub lbl_Piloto_Click(sender As Object, e As System.EventArgs) Handles lbl_Piloto.Click

    End Sub

    Private Sub txt_Piloto_TextChanged(sender As Object, e As System.EventArgs) Handles txt_Piloto.TextChanged

    End Sub

    ''' <summary>
    ''' All work for this button happens in Aviacao; any exception it raises is reported through
    ''' Trata_Erros with this handler's name.
    ''' </summary>
    Private Sub btn_Executar_Click(sender As Object, e As System.EventArgs) Handles btn_Executar.Click
        Try

            Call Aviacao()

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                        "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
End Class
