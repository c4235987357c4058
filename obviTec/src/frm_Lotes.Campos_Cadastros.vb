' Event handlers for the data-entry text boxes and buttons of the frm_Lotes form. Each box gets
' focus hooks through ComFocus and SemFocus, a key filter from a Funcoes helper, and a Validating
' step. The count and percentage boxes call Formata_Campos when they are validated. The date box
' is checked by Funcoes.Format_Data. The Marca, Variedade, Classe and Safra code boxes look their
' code up over the shared ADO connection CnBanco, show the description in a matching label, and
' cancel validation when no row matches. Pressing the Cd_Campo_Pesq key in a code box runs the
' same handler as its search button, and every Try block reports errors through Trata_Erros with
' the handler's name appended.
Imports ADODB
Imports System.ComponentModel

Partial Public Class frm_Lotes
    Inherits System.Windows.Forms.Form

#Region "Tratamento de Eventos"
    ''' <summary>
    ''' Count and percentage boxes filter keys with Funcoes.NumerosD, while the date and code boxes
    ''' below use Funcoes.Numeros. Which characters pass is decided there, not here.
    ''' </summary>
    Private Sub txt_NrPlantulas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_NrPlantulas.KeyPress
        ' The typed character becomes its Int32 code, goes through the helper, and whatever code
        ' comes back is turned into a character and written back to e.KeyChar. The helper
        ' therefore decides what actually reaches the box.
        e.KeyChar = Convert.ToChar(Funcoes.NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_NrPlantulas_Validating(sender As Object, e As CancelEventArgs) Handles txt_NrPlantulas.Validating
        ' Formata_Campos runs only when the text differs from txt_DescCampo. When the two match,
        ' validation ends with no change and nothing is cancelled.
        If txt_NrPlantulas.Text <> txt_DescCampo Then Formata_Campos()
    End Sub

    Private Sub txt_NrSementes_Domentes_GotFocus(sender As Object, e As EventArgs) Handles txt_NrSementes_Domentes.GotFocus
        ' The third argument is 0 here and in the other count, percentage and Marca boxes, but 1
        ' in the Variedade, Classe and Safra boxes. SemFocus always gets 1.
        Call ComFocus(Me.txt_NrSementes_Domentes, "Número de Sementes Dormentes.", 0)
    End Sub

    Private Sub txt_NrSementes_Domentes_LostFocus(sender As Object, e As EventArgs) Handles txt_NrSementes_Domentes.LostFocus
        Call SemFocus(Me.txt_NrSementes_Domentes, 1)
    End Sub

    Private Sub txt_NrSementes_Domentes_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_NrSementes_Domentes.KeyPress
        e.KeyChar = Convert.ToChar(Funcoes.NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_NrSementes_Domentes_Validating(sender As Object, e As CancelEventArgs) Handles txt_NrSementes_Domentes.Validating
        ' The same Formata_Campos rule as the other count fields applies. This handler never sets
        ' e.Cancel, so focus always moves on.
        If txt_NrSementes_Domentes.Text <> txt_DescCampo Then Formata_Campos()
    End Sub

    Private Sub txt_NrSementes_Mortas_GotFocus(sender As Object, e As EventArgs) Handles txt_NrSementes_Mortas.GotFocus
        Call ComFocus(Me.txt_NrSementes_Mortas, "Peso de Entrada.", 0)
    End Sub

    Private Sub txt_NrSementes_Mortas_LostFocus(sender As Object, e As EventArgs) Handles txt_NrSementes_Mortas.LostFocus
        Call SemFocus(Me.txt_NrSementes_Mortas, 1)
    End Sub

    Private Sub txt_NrSementes_Mortas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_NrSementes_Mortas.KeyPress
        e.KeyChar = Convert.ToChar(Funcoes.NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_NrSementes_Mortas_Validating(sender As Object, e As CancelEventArgs) Handles txt_NrSementes_Mortas.Validating
        If txt_NrSementes_Mortas.Text <> txt_DescCampo Then Formata_Campos()
    End Sub

    Private Sub txt_PrVigor_GotFocus(sender As Object, e As EventArgs) Handles txt_PrVigor.GotFocus
        Call ComFocus(Me.txt_PrVigor, "Percentual Vigor.", 0)
    End Sub

    Private Sub txt_PrVigor_LostFocus(sender As Object, e As EventArgs) Handles txt_PrVigor.LostFocus
        Call SemFocus(Me.txt_PrVigor, 1)
    End Sub

    Private Sub txt_PrVigor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_PrVigor.KeyPress
        e.KeyChar = Convert.ToChar(Funcoes.NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_PrVigor_Validating(sender As Object, e As CancelEventArgs) Handles txt_PrVigor.Validating
        ' The percentage field follows the same rule: Formata_Campos runs unless the text equals
        ' txt_DescCampo.
        If txt_PrVigor.Text <> txt_DescCampo Then Formata_Campos()
    End Sub

    Private Sub txt_DtValidade_Gereminacao_GotFocus(sender As Object, e As EventArgs) Handles txt_DtValidade_Gereminacao.GotFocus
        Call ComFocus(Me.txt_DtValidade_Gereminacao, "Data de Validade do Teste de Germinação.", 0)
    End Sub

    Private Sub txt_DtValidade_Gereminacao_LostFocus(sender As Object, e As EventArgs) Handles txt_DtValidade_Gereminacao.LostFocus
        Call SemFocus(Me.txt_DtValidade_Gereminacao, 1)
    End Sub

    Private Sub txt_DtValidade_Gereminacao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_DtValidade_Gereminacao.KeyPress
        ' The date box uses Funcoes.Numeros rather than NumerosD, the same filter as the code
        ' boxes.
        e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_DtValidade_Gereminacao_Validating(sender As Object, e As CancelEventArgs) Handles txt_DtValidade_Gereminacao.Validating
        Try
            ' Text equal to txt_DescCampo is left alone and passes validation.
            If txt_DtValidade_Gereminacao.Text = txt_DescCampo Then Exit Sub
            ' A blank or all-space date is accepted with no check, so the field can stay empty.
            If Trim(txt_DtValidade_Gereminacao.Text) <> "" Then
                ' Format_Data receives both the box and its text. A False result sets e.Cancel,
                ' and WinForms then keeps focus in the box until the date is accepted or cleared.
                If Funcoes.Format_Data(txt_DtValidade_Gereminacao, txt_DtValidade_Gereminacao.Text) = False Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            ' After an exception, e.Cancel stays False, so focus still leaves the box. The message
            ' carries the handler name taken from reflection.
            Trata_Erros(ex.Message & vbCrLf & _
                        "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Importar_Doc_Click(sender As Object, e As EventArgs) Handles btn_Importar_Doc.Click
        ' The import screen opens only when lbl_Cod shows a numeric code. With an empty or
        ' non-numeric label, the click does nothing.
        If IsNumeric(lbl_Cod.Text) Then
            ' frm_Chamou already holds this form's name by the time Centra_Detalhamento runs with
            ' frm_Importar_Arquivos.
            frm_Chamou = Me.Name
            Centra_Detalhamento(frm_Importar_Arquivos)
        End If
    End Sub

    Private Sub txt_Marca_GotFocus(sender As Object, e As EventArgs) Handles txt_Marca.GotFocus
        Call ComFocus(Me.txt_Marca, "Código da Marca.", 0)
    End Sub

    Private Sub txt_Marca_LostFocus(sender As Object, e As EventArgs) Handles txt_Marca.LostFocus
        Call SemFocus(Me.txt_Marca, 1)
    End Sub

    Private Sub txt_Marca_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Marca.KeyDown
        Try
            ' When the key matches Cd_Campo_Pesq, the click handler is called directly.
            ' KeyEventArgs derives from EventArgs, so it can be passed on as is.
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Marca_Click(sender, e)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
            "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Marca_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Marca.KeyPress
        e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Marca_Validating(sender As Object, e As CancelEventArgs) Handles txt_Marca.Validating
        Try
            ' This Validating pattern is shared by the Marca, Variedade, Classe and Safra boxes.
            ' Text equal to txt_DescCampo skips the lookup and leaves the label as it is.
            If txt_Marca.Text = txt_DescCampo Then Exit Sub
            ' Only numeric text reaches the database. Anything else, including an empty box, goes
            ' to the Else branch, which clears the label and the error mark and lets focus leave.
            If IsNumeric(txt_Marca.Text) Then
                Dim Rst As New Recordset
                With Rst
                    .ActiveConnection = CnBanco
                    ' A client-side cursor gives an accurate RecordCount, which the no-match test
                    ' below relies on. ADO uses a static cursor on the client whatever cursor type
                    ' is requested.
                    .CursorLocation = CursorLocationEnum.adUseClient
                    ' The text is passed through CLng before it is joined to the SQL, so only a
                    ' whole number goes into the WHERE clause. For example, "45" yields "... WHERE
                    ' CD_MARCA = 45". A value beyond the Long range raises an overflow, which is
                    ' caught below without cancelling.
                    Dim Strsql As String = "SELECT DS_MARCA FROM DBO.TBL_MATERIAIS_MARCA WHERE CD_MARCA = " & CLng(txt_Marca.Text)
                    .Open(Strsql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Strsql = String.Empty

                    ' Zero rows means the code does not exist. The error icon is set, the label is
                    ' cleared and e.Cancel keeps focus in the box.
                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Marca, "Nenhuma Marca com este Código.")
                        lbl_Marca.Text = ""
                        e.Cancel = True
                    Else
                        ' When the code exists, the label shows DS_MARCA from the first row, and
                        ' an empty message clears any earlier error mark on the box.
                        lbl_Marca.Text = .Fields("DS_MARCA").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Marca, "")
                    End If

                    ' The recordset is closed and its reference dropped on every path that did not
                    ' throw. A new one is created on each validation.
                    .Close()
                End With
                Rst = Nothing
            Else
                lbl_Marca.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Marca, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                        "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Marca_Click(sender As Object, e As EventArgs) Handles btn_Marca.Click
        Try
            ' frm_Nome is set before the search form opens, so it already holds this form's name
            ' while Centra_Pesquisa runs. The same pair of steps appears in each search button.
            frm_Nome = Me.Name
            ' Centra_Pesquisa receives the search form instance and a form-name string. This
            ' handler is also reached from txt_Marca_KeyDown.
            Call Centra_Pesquisa(frm_PesqMateriais_Marca, "frm_Materiais_Marca")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                        "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Variedade_GotFocus(sender As Object, e As EventArgs) Handles txt_Variedade.GotFocus
        ' The third ComFocus argument is 1 here, not the 0 used by the Marca box.
        Call ComFocus(Me.txt_Variedade, "Código da Variedade.", 1)
    End Sub

    Private Sub txt_Variedade_LostFocus(sender As Object, e As EventArgs) Handles txt_Variedade.LostFocus
        Call SemFocus(Me.txt_Variedade, 1)
    End Sub

    Private Sub txt_Variedade_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Variedade.KeyPress
        e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Variedade_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Variedade.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Variedade_Click(sender, e)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
            "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Variedade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Variedade.Validating
        Try
            If txt_Variedade.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Variedade.Text) Then
                Dim Rst As New Recordset
                With Rst
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient
                    ' This follows the Marca lookup, run against TBL_CEREAIS_VARIEDADES by
                    ' CD_VARIEDADE. An unknown code shows "Nenhum Registro com este Código" and
                    ' cancels validation.
                    Dim Strsql As String = "SELECT DS_VARIEDADE FROM DBO.TBL_CEREAIS_VARIEDADES WHERE CD_VARIEDADE = " & CLng(txt_Variedade.Text)
                    .Open(Strsql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Strsql = String.Empty

                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Variedade, "Nenhum Registro com este Código")
                        lbl_Variedade.Text = ""
                        e.Cancel = True
                    Else
                        ' Found: the variety description fills lbl_Variedade and any error mark is
                        ' cleared.
                        lbl_Variedade.Text = .Fields("DS_VARIEDADE").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Variedade, "")
                    End If

                    .Close()
                End With
                Rst = Nothing
            Else
                ' Non-numeric or empty text clears the label and the error mark without querying,
                ' and validation passes.
                lbl_Variedade.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Variedade, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                        "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Variedade_Click(sender As Object, e As EventArgs) Handles btn_Variedade.Click
        Try
            frm_Nome = Me.Name
            ' Opens the variety search form after recording this form's name in frm_Nome. It is
            ' also triggered from txt_Variedade_KeyDown.
            Call Centra_Pesquisa(frm_PesqCereais_Variedades, "frm_Cereais_Variedades")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                        "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Classe_GotFocus(sender As Object, e As EventArgs) Handles txt_Classe.GotFocus
        Call ComFocus(Me.txt_Classe, "Código do Classe.", 1)
    End Sub

    Private Sub txt_Classe_LostFocus(sender As Object, e As EventArgs) Handles txt_Classe.LostFocus
        Call SemFocus(Me.txt_Classe, 1)
    End Sub

    Private Sub txt_Classe_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Classe.KeyPress
        e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Classe_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Classe.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Classe_Click(sender, e)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
            "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Classe_Validating(sender As Object, e As CancelEventArgs) Handles txt_Classe.Validating
        Try
            If txt_Classe.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Classe.Text) Then
                Dim Rst As New Recordset
                With Rst
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient
                    ' The Classe lookup reads DS_CLASSE from TBL_CEREAIS_CLASSES for the given
                    ' CD_CLASSE. Zero rows clears lbl_Classe and cancels validation.
                    Dim Strsql As String = "SELECT DS_CLASSE FROM DBO.TBL_CEREAIS_CLASSES WHERE CD_CLASSE = " & CLng(txt_Classe.Text)
                    .Open(Strsql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Strsql = String.Empty

                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Classe, "Nenhum Registro com este Código")
                        lbl_Classe.Text = ""
                        e.Cancel = True
                    Else
                        ' Found: lbl_Classe shows the class description and the error provider
                        ' entry for txt_Classe is cleared.
                        lbl_Classe.Text = .Fields("DS_CLASSE").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Classe, "")
                    End If

                    .Close()
                End With
                Rst = Nothing
            Else
                lbl_Classe.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Classe, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                        "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Classe_Click(sender As Object, e As EventArgs) Handles btn_Classe.Click
        Try
            frm_Nome = Me.Name
            ' Opens the class search form with frm_Nome set to this form. It is also reached
            ' through the Cd_Campo_Pesq key in txt_Classe.
            Call Centra_Pesquisa(frm_PesqCereais_Classes, "frm_Cereais_Classes")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                        "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Safra_GotFocus(sender As Object, e As EventArgs) Handles txt_Safra.GotFocus
        Call ComFocus(Me.txt_Safra, "Código da Safra.", 1)
    End Sub

    Private Sub txt_Safra_LostFocus(sender As Object, e As EventArgs) Handles txt_Safra.LostFocus
        Call SemFocus(Me.txt_Safra, 1)
    End Sub

    Private Sub txt_Safra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Safra.KeyPress
        e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Safra_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Safra.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Safra_Click(sender, e)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
            "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Safra_Validating(sender As Object, e As CancelEventArgs) Handles txt_Safra.Validating
        Try
            If txt_Safra.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Safra.Text) Then
                Dim Rst As New Recordset
                With Rst
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient
                    ' The Safra lookup reads DS_SAFRA from TBL_CEREAIS_SAFRAS by CD_SAFRA. A
                    ' missing code keeps focus here through e.Cancel.
                    Dim Strsql As String = "SELECT DS_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE CD_SAFRA = " & CLng(txt_Safra.Text)
                    .Open(Strsql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Strsql = String.Empty

                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "Nenhum Registro com este Código")
                        lbl_Safra.Text = ""
                        e.Cancel = True
                    Else
                        ' Found: lbl_Safra shows the description and the error mark on txt_Safra
                        ' is removed.
                        lbl_Safra.Text = .Fields("DS_SAFRA").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "")
                    End If

                    .Close()
                End With
                Rst = Nothing
            Else
                ' Non-numeric or empty Safra text clears lbl_Safra and the error mark with no
                ' database call.
                lbl_Safra.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                        "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Safra_Click(sender As Object, e As EventArgs) Handles btn_Safra.Click
        Try
            frm_Nome = Me.Name
            ' Opens the harvest search form with frm_Nome set first. It is also reached from
            ' txt_Safra_KeyDown.
            Call Centra_Pesquisa(frm_PesqCereais_Safras, "frm_Cereais_Safras")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                        "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The packaging field follows the same rule as the count fields: Formata_Campos runs unless
    ''' the text equals txt_DescCampo, and validation is never cancelled.
    ''' </summary>
    Private Sub txt_NrEmbalagem_Validating(sender As Object, e As CancelEventArgs) Handles txt_NrEmbalagem.Validating
        ' The check is on txt_NrEmbalagem, the field this handler validates.
        If txt_NrEmbalagem.Text <> txt_DescCampo Then Formata_Campos()
    End Sub
#End Region

End Class
