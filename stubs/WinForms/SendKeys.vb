' Stand-in for System.Windows.Forms.SendKeys.Send, compiled into obviTec (namespace obviTec, so the screens' calls
' find it before the imported System.Windows.Forms one). On Mono the framework's SendKeys types the key's name into
' the focused field ("{F8}" becomes "W") instead of pressing the key, so the toolbar buttons, which send the user's
' keys to their screen, did nothing. This one presses the key as Windows does once the calling handler has
' returned, on the screen that is active then: {TAB} moves to the next field; any other key reaches the screen's
' KeyDown (KeyPreview) and then the focused field's KeyDown, and a key that types a character their KeyPress.
Imports System.Reflection

Public NotInheritable Class SendKeys

    Private Const Protegido As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Sub New()
    End Sub

    ''' <summary>The key forms the program sends: "{NAME}" (Busca_Descricao_Tecla's names, TAB).</summary>
    Public Shared Sub Send(keys As String)
        Dim nome = keys.Trim("{"c, "}"c).ToUpperInvariant()
        Dim tecla As Keys
        Select Case nome
            Case "ESC" : tecla = Windows.Forms.Keys.Escape
            Case "BACKSPACE" : tecla = Windows.Forms.Keys.Back
            Case "PGUP" : tecla = Windows.Forms.Keys.PageUp
            Case "PGDN" : tecla = Windows.Forms.Keys.PageDown
            Case "BREAK" : tecla = Windows.Forms.Keys.Pause
            Case "PRTSC" : tecla = Windows.Forms.Keys.PrintScreen
            Case "SCROLLLOCK" : tecla = Windows.Forms.Keys.Scroll
            Case "" : Exit Sub
            Case Else
                If nome.Length = 1 AndAlso Char.IsDigit(nome(0)) Then
                    tecla = Windows.Forms.Keys.D0 + AscW(nome(0)) - AscW("0"c)
                ElseIf Not [Enum].TryParse(nome, True, tecla) Then
                    Throw New ArgumentException("Tecla desconhecida: " & keys)
                End If
        End Select

        Dim fila = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.IsHandleCreated)
        If fila IsNot Nothing Then fila.BeginInvoke(New Action(Sub() Pressionar(tecla, 0)))
    End Sub

    ''' <summary>
    ''' The key reaches the screen that is active when it is handled, as a queued key does: a search screen that sends
    ''' {TAB} and then closes moves the focus on its caller. A dialog on its way out passes the key on.
    ''' </summary>
    Private Shared Sub Pressionar(tecla As Keys, vez As Integer)
        Dim tela = Form.ActiveForm
        If tela Is Nothing OrElse Not tela.Visible Then tela = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible)
        If tela IsNot Nothing AndAlso tela.IsMdiContainer AndAlso tela.ActiveMdiChild IsNot Nothing Then tela = tela.ActiveMdiChild
        If tela Is Nothing Then Exit Sub
        If tela.Modal AndAlso tela.DialogResult <> DialogResult.None AndAlso vez < 10 Then
            tela.BeginInvoke(New Action(Sub() Pressionar(tecla, vez + 1)))
            Exit Sub
        End If

        If tecla = Windows.Forms.Keys.Tab Then
            tela.SelectNextControl(tela.ActiveControl, True, True, True, True)
            Exit Sub
        End If

        Dim campo As Control = If(Procedures.Controle_Ativo(tela), tela)
        Dim e As New KeyEventArgs(tecla)
        If tela.KeyPreview Then Chamar(tela, "OnKeyDown", e)
        If Not e.Handled AndAlso campo IsNot tela AndAlso Not campo.IsDisposed Then Chamar(campo, "OnKeyDown", e)
        If e.SuppressKeyPress OrElse tela.IsDisposed Then Exit Sub

        Dim caractere As Char
        Select Case tecla
            Case Windows.Forms.Keys.Enter : caractere = ChrW(13)
            Case Windows.Forms.Keys.Escape : caractere = ChrW(27)
            Case Windows.Forms.Keys.Back : caractere = ChrW(8)
            Case Windows.Forms.Keys.A To Windows.Forms.Keys.Z, Windows.Forms.Keys.D0 To Windows.Forms.Keys.D9 : caractere = ChrW(tecla)
            Case Else : Exit Sub
        End Select
        Dim p As New KeyPressEventArgs(caractere)
        If tela.KeyPreview Then Chamar(tela, "OnKeyPress", p)
        If Not p.Handled AndAlso campo IsNot tela AndAlso Not campo.IsDisposed Then Chamar(campo, "OnKeyPress", p)
    End Sub

    Private Shared Sub Chamar(controle As Control, metodo As String, e As EventArgs)
        GetType(Control).GetMethod(metodo, Protegido).Invoke(controle, New Object() {e})
    End Sub

End Class
