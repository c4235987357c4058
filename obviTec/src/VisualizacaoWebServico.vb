' Opens the assistant web page in a viewer window placed along the right edge of the main window's
' MDI client area. The request carries a bearer token issued for the current user. The class keeps
' a reference to the viewer it last showed, and a close handler clears that reference.
Imports System.Security.Cryptography.X509Certificates
Imports Mivorio.Empresarial.Negocios.Interfaces

Imports Mivorio.Empresarial.Utilitarios
Imports System.Windows.Forms

Public Class VisualizacaoWebServico
    ''' <summary>
    ''' Holds the viewer passed to MostrarForm most recently, or Nothing once that viewer has
    ''' closed.
    ''' </summary>
    Private _formVisualizador As frmVisualizacaoWeb

    Public Sub VisualizarAssistenteIA(mivorioTokenServico As IIAMivorioTokenServico)
        ' The MDI client area supplies the height and screen position used to size and place the
        ' window.
        Dim areaMdi = frm_Principal.Controls.OfType(Of MdiClient)().FirstOrDefault()
        Dim posicaoAbsoluta = areaMdi.PointToScreen(Point.Empty)
        ' The window is 400 pixels wide and aligned to the client area's right edge. For example,
        ' a client area starting at screen X 100 and 1000 pixels wide gives a left edge of 700.
        Dim form As New frmVisualizacaoWeb With {
            .Owner = frm_Principal,
            .StartPosition = FormStartPosition.Manual,
            .WindowState = FormWindowState.Normal,
            .Width = 400,
            .Height = areaMdi.ClientRectangle.Height,
            .Location = New Point(posicaoAbsoluta.X + areaMdi.Width - 400, posicaoAbsoluta.Y),
            .Tag = "Assistente_IA",
            .Titulo = "IA Mivorio",
            .Url = "https://app-ia.example/chat/Default?Scope=%7B_AAssistantKey=%22AssistantEmpresarial%22,_ALoadInitialMessages=true%7D",
            .AuthorizationHeader = $"Bearer {mivorioTokenServico.GetToken(Variaveis.Codigo_Usuario)}"
        }
        MostrarForm(form)
    End Sub

    Public Sub MostrarForm(form As frmVisualizacaoWeb)
        _formVisualizador = form
        ' The handler clears the field only if it still points to this form, so closing an older
        ' viewer does not drop the reference to a newer one.
        AddHandler _formVisualizador.FormClosed, Sub(a, b)
                                                     If _formVisualizador Is form Then _formVisualizador = Nothing
                                                 End Sub
        _formVisualizador.Show()
    End Sub
End Class
