' Shared WinForms helpers: tidying a field's text when it loses focus, disposing forms while
' updating the main status bar, showing and hiding the loading indicator on frm_Principal, message
' boxes chosen by a type code, a digits-only key filter, marking field errors and focusing the
' first flagged TextBox, and stripping accents. Provider_Erro sets the ErrorProvider errors that
' Seta_Foco_Erro later searches for. Except for Numeros_Grid and TirarAcento, each routine catches
' its exceptions and sends the message and method name to Trata_Erros instead of rethrowing.
Option Explicit On

Imports System.Text.RegularExpressions
Imports Mivorio.Empresarial.Utilitarios
Imports Ninject

Partial Module Procedures

    Public Sub SemFocus(ByVal Campo As Control, ByVal Tipo As Byte)

        Try

            ' Both codes set white, so any other Tipo leaves the colour unchanged, though the text
            ' cleanup below still runs.
            Select Case Tipo
                Case 1
                    Campo.BackColor = Color.White
                Case 2
                    Campo.BackColor = Color.White
            End Select

            '-----------------------------------------------------------------------
            'Com isso resolvemos tb. o problema de copiar e colar no TabControl
            Campo.Text = Trim(Regex.Replace(Campo.Text, " +", " "))
            ' Pipes are removed after trimming, so "  a   b | " becomes "a b |" and then "a b ",
            ' which keeps a trailing space.
            Campo.Text = Replace(Campo.Text, "|", "")
            '-----------------------------------------------------------------------

        Catch ex As Exception
            ' The caller never sees the exception, and the text is left as it was at the failing
            ' step.
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, _
                        "")
        End Try

    End Sub

    Public Sub Libera_Form(ByVal Formulario As Windows.Forms.Form)

        Try
            frm_Principal.st_Status.Text = "Liberando Módulo da Memória."
            ' If Dispose throws, the status bar stays on the "Liberando" text because the
            ' "Pronto." line is skipped.
            Formulario.Dispose()
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                         "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, _
                         "")
        End Try
    End Sub

    Public Sub Loading_Inicia()

        Try

            'exibe loading
            Application.DoEvents()
            ' The DoEvents calls before and after let the indicator paint before the caller starts
            ' work that blocks the UI thread.
            frm_Principal.Loading.LoadingCircleControl.Visible = True
            frm_Principal.Loading.LoadingCircleControl.Active = True
            Application.DoEvents()

            Libera_Memoria()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                         "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, _
                         "")
        End Try

    End Sub
    Public Sub Loading_Fim()

        Try

            'esconde o loading
            frm_Principal.Loading.LoadingCircleControl.Visible = False
            frm_Principal.Loading.LoadingCircleControl.Active = False

            Libera_Memoria()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                         "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, _
                         "")
        End Try

    End Sub
    Public Sub Mensagem_Padrao(ByVal Ds_Mensagem As String, _
                               ByVal Cd_Tipo As Integer)

        Try

            ' 1 is critical, 2 information, 3 exclamation, and any other code shows no message.
            If Cd_Tipo = 1 Then
                MsgBox(Ds_Mensagem, MsgBoxStyle.Critical, My.Application.Info.Title)
            End If
            If Cd_Tipo = 2 Then
                MsgBox(Ds_Mensagem, MsgBoxStyle.Information, My.Application.Info.Title)
            End If
            If Cd_Tipo = 3 Then
                MsgBox(Ds_Mensagem, MsgBoxStyle.Exclamation, My.Application.Info.Title)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, _
                        "")
        End Try

    End Sub
    ''' <summary>
    ''' Attach this as a KeyPress handler. Only numeric characters, backspace and comma (ASCII 44)
    ''' get through, and every other key is swallowed.
    ''' </summary>
    Public Sub Numeros_Grid(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        'só aceita numeros e não aceita espaços

        If Not Char.IsNumber(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back AndAlso Asc(e.KeyChar) <> 44 Then
            'if the key pressed does not match the above criteria, it is ignored 
            e.Handled = True
        End If

    End Sub
    ''' <summary>What each field held when it was last marked (read by Verifica_ErrorProvider).</summary>
    Friend ReadOnly Texto_Marcado As New Runtime.CompilerServices.ConditionalWeakTable(Of Control, String)

    ''' <summary>
    ''' An empty Mensagem clears the field's error icon and keeps its earlier snapshot.
    ''' </summary>
    Public Sub Provider_Erro(ByVal Provider As ErrorProvider, ByVal Campo As Control, ByVal Mensagem As String)

        Try
            Provider.SetIconAlignment(Campo, ErrorIconAlignment.MiddleLeft)
            Provider.SetError(Campo, Mensagem)

            If Not Mensagem = "" Then
                txt_DescCampo = Mensagem
                ' ConditionalWeakTable.Add throws if the control is already a key, so the old
                ' entry is removed first to replace the snapshot.
                Texto_Marcado.Remove(Campo) : Texto_Marcado.Add(Campo, Campo.Text)
            Else
                ' With no message, txt_DescCampo gets the field's current text.
                txt_DescCampo = Campo.Text
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, _
                        "")
        End Try

    End Sub
    Public Sub Seta_Foco_Erro(ByVal Provider As ErrorProvider, ByVal Formulario As Form)

        Try
            Dim I As Long
            Dim Controle As Object
            ' This is a sentinel, so a TextBox with TabIndex 9999 or higher is never focused.
            I = 9999

            ' Only direct children of the form are checked, so TextBoxes inside panels or tabs are
            ' skipped.
            For Each Controle In Formulario.Controls
                If TypeName(Controle) = "TextBox" Then
                    If Provider.GetError(Controle) <> "" Then
                        ' Focus moves each time a lower TabIndex turns up. For flagged boxes at 5
                        ' and then 2, focus goes to 5 and then 2, ending on the lowest.
                        If I > Controle.TabIndex Then
                            Controle.Focus()
                            I = Controle.tabindex
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, _
                        "")
        End Try

    End Sub
    Public Function TirarAcento(ByVal palavra As String) As String

        ' Starting from Nothing means an empty palavra returns Nothing, not "", and a Nothing
        ' palavra throws.
        Dim Resultado As String = Nothing
        Dim ComAcentos As String = "áàãâäéèêëíìîïóòõôöúùûüçÁÀÃÂÄÉÈÊËÍÌÎÏÓÒÕÖÔÚÙÛÜÇ"
        Dim SemAcentos As String = "aaaaaeeeeiiiiooooouuuucAAAAAEEEEIIIIOOOOOUUUUC"

        For x As Integer = 0 To palavra.Length - 1
            ' The two strings are parallel, so a character's position in ComAcentos picks its
            ' replacement. For example, "ção" becomes "cao".
            If ComAcentos.IndexOf(Convert.ToChar(palavra.Substring(x, 1))) >= 0 Then
                Dim index As Integer = ComAcentos.IndexOf(Convert.ToChar(palavra.Substring(x, 1)))
                Resultado &= SemAcentos.Substring(index, 1)
            Else
                Resultado &= palavra.Substring(x, 1)
            End If
        Next

        Return Resultado

    End Function


End Module
