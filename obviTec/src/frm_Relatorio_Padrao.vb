' Shows a Crystal Reports document in a viewer built in code and docked into the form. The form's
' own toolbar, zoom combo and status labels drive it instead of the viewer's built-in toolbar. A
' caller assigns ReportSource through Viewer before the form loads. On Load the form may replace
' that source with a fresh copy carrying the global database credentials, then reads the page
' count and sets the default zoom. Other buttons open or duplicate the report file, export it,
' print it, search it, or e-mail it as a PDF. Closing the form disposes whatever ReportSource
' holds at that moment, together with the viewer.
Imports System.ComponentModel
Imports System.Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms

Public Class frm_Relatorio_Padrao
    ''' <summary>
    ''' Gives callers access to the viewer so they can set ReportSource before showing the form.
    ''' ClonarRelatorio, EnviarEmail and LiberarRecursosUtilizados all read ReportSource as a
    ''' ReportDocument, so it must hold one.
    ''' </summary>
    Public ReadOnly Property Viewer As CrystalReportViewer
        Get
            Return _visualizadorRelatorio
        End Get
    End Property

    ''' <summary>
    ''' Decides whether CarregarFormulario swaps the caller's report for a copy built by
    ''' ClonarRelatorio.
    ''' </summary>
    Dim _clonarRelatorio As Boolean = True
    ''' <summary>
    ''' Created once in the constructor and disposed in LiberarRecursosUtilizados; every navigation,
    ''' zoom and export call goes through it.
    ''' </summary>
    Private ReadOnly _visualizadorRelatorio As CrystalReportViewer

    ''' <summary>
    ''' The argument is converted to Boolean on assignment, so it must be convertible. The viewer is
    ''' built only after InitializeComponent because its initializer uses mnu_Relatorios as its
    ''' context menu.
    ''' </summary>
    Public Sub New(ByVal clonarRelatorio As Object)
        Call InitializeComponent()
        _clonarRelatorio = clonarRelatorio
        _visualizadorRelatorio = ObterVisualizadorRelatorio()
        Me.Controls.Add(_visualizadorRelatorio)
    End Sub

#Region "Eventos Formulário"

    ''' <summary>
    ''' Disposal runs here, so the report and the viewer are not usable after the form closes.
    ''' </summary>
    Private Sub frm_Relatorio_Padrao_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Call LiberarRecursosUtilizados()
    End Sub

    Private Sub frm_Relatorio_Padrao_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Call ExecutarAcaoTeclaAtalho(sender, e)
    End Sub

    Private Sub frm_Relatorio_Padrao_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        Call Enter_Tab(Me, e)
    End Sub

    Private Sub frm_Relatorio_Padrao_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Call CarregarFormulario()
    End Sub

    Private Sub btn_Abrir_Relatorio_Crystal_Click(sender As Object, e As EventArgs) Handles btn_Abrir_Relatorio_Crystal.Click
        Call AbrirRelatorioCrystalReport()
    End Sub

    Private Sub btn_Anterior_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Anterior.Click
        Call ExibirPaginaAnterior()
    End Sub

    Private Sub btn_Duplicar_Relatorio_Crystal_Click(sender As Object, e As EventArgs) Handles btn_Duplicar_Relatorio_Crystal.Click
        Call PersonalizarRelatorioCrystalReport()
    End Sub

    Private Sub btn_Exportar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Exportar.Click
        Call Exportar()
    End Sub

    Private Sub btn_Grupo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Grupo.Click
        Call ControlarExibicaoGrupo()
    End Sub

    Private Sub btn_Imprimir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Imprimir.Click
        Call ImprimirRelatorio()
    End Sub

    Private Sub btn_Navegar_Pagina_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Navegar_Pagina.Click
        Call NavegarPagina()
    End Sub

    Private Sub btn_Primeiro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Primeiro.Click
        Call ExibirPrimeiraPagina()
    End Sub

    Private Sub btn_Proximo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Proximo.Click
        Call ExibirProximaPagina()
    End Sub

    Private Sub btn_Localizar_Texto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Localizar_Texto.Click
        Call Pesquisar()
    End Sub

    Private Sub btn_Refresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Refresh.Click
        Call AtualizarRelatorio()
    End Sub

    Private Sub btn_Sair_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Sair.Click
        Call Me.Close()
    End Sub

    Private Sub btn_Ultimo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Ultimo.Click
        Call ExibirUltimaPagina()
    End Sub

    Private Sub mnu_Relatorios_Email_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnu_Relatorios_Email.Click
        Call EnviarEmail()
    End Sub

    ''' <summary>
    ''' Selecting a zoom entry applies it at once; setting the combo's text in CarregarZoom can also
    ''' lead here.
    ''' </summary>
    Private Sub cmb_Zoom_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmb_Zoom.SelectedIndexChanged
        Call ControlarZoomRelatorio()
    End Sub

    Private Sub txt_Pesquisar_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txt_Pesquisar.GotFocus
        Call ComFocus_ToolStrip(Me, txt_Pesquisar, "Digite o Texto a Localizar.", 1)
    End Sub

    ''' <summary>
    ''' A search is started on every key press in the box, as well as when the box validates.
    ''' </summary>
    Private Sub txt_Pesquisar_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Pesquisar.KeyPress
        Call Pesquisar()
    End Sub

    Private Sub txt_Pesquisar_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txt_Pesquisar.LostFocus
        Call SemFocus_ToolStrip(Me, txt_Pesquisar, 1)
    End Sub

    Private Sub txt_Pesquisar_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txt_Pesquisar.Validating
        Call Pesquisar()
    End Sub

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Prefers the customised copy under rpt\Personalizado. Otherwise it picks the Grafico or Texto
    ''' folder from Imp_Estilo (1 or 2). Process.Start opens the chosen file with its associated
    ''' program.
    ''' </summary>
    Private Sub AbrirRelatorioCrystalReport()
        If ValidarAbrirRelatorioCrystalReport() Then
            Try
                ' Me.Tag holds the report's file name; the validation step has already refused a
                ' blank Tag.
                Dim pathArquivoRelatorio As String = $"{My.Application.Info.DirectoryPath}\rpt\Personalizado\{Me.Tag.Trim}"

                If IO.File.Exists(pathArquivoRelatorio) Then
                    Process.Start(pathArquivoRelatorio)
                Else
                    Dim pathArquivoRelatorioOriginal As String = ""

                    ' For any Imp_Estilo other than 1 or 2, the path stays empty, and the If below
                    ' then does nothing and shows no message.
                    Select Case Imp_Estilo
                        Case 1
                            pathArquivoRelatorioOriginal = $"{My.Application.Info.DirectoryPath}\rpt\Grafico\{Me.Tag.Trim}"
                        Case 2
                            pathArquivoRelatorioOriginal = $"{My.Application.Info.DirectoryPath}\rpt\Texto\{Me.Tag.Trim}"
                    End Select

                    If Not String.IsNullOrEmpty(pathArquivoRelatorioOriginal) Then
                        If IO.File.Exists(pathArquivoRelatorioOriginal) Then
                            Process.Start(pathArquivoRelatorioOriginal)
                        Else
                            MsgBox("Relatório não Localizado para Edição!", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                        End If
                    End If
                End If
            Catch ex As Exception
                Call Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the page number back from the viewer rather than tracking it, so the label stays
    ''' correct even when a move goes past the first or last page.
    ''' </summary>
    Private Sub AtualizarPaginaAtual()
        st_Pagina_Atual.Text = _visualizadorRelatorio.GetCurrentPageNumber.ToString
    End Sub

    Private Sub AtualizarRelatorio()
        _visualizadorRelatorio.RefreshReport()
    End Sub

    ''' <summary>
    ''' The order matters. Cloning must finish before the page count is read, because it replaces
    ''' ReportSource. The page jumps must run before the zoom is set.
    ''' </summary>
    Private Sub CarregarFormulario()
        Try
            Me.Icon = frm_Principal.Icon

            ' The caller sets the shared frm_Chamou just before opening this form. For the two
            ' listed caller names, the e-mail menu item is disabled. The value is then cleared so
            ' it does not affect later forms.
            Select Case Variaveis.frm_Chamou
                Case "frm_Notas_Faturamento_Pre_Danfe", "frm_Outras_Notas_Pre_Danfe"
                    mnu_Relatorios_Email.Enabled = False
            End Select
            Variaveis.frm_Chamou = String.Empty

            ' When cloning is requested, the report shown and later disposed is the copy, not the
            ' document the caller supplied.
            If _clonarRelatorio Then
                Call ClonarRelatorio()
            End If

            ' The viewer has no direct total-page property used here. Jumping to the last page and
            ' reading its number gives the total, for example 12, and then the view returns to
            ' page 1.
            _visualizadorRelatorio.ShowLastPage()
            st_Pagina_Total.Text = _visualizadorRelatorio.GetCurrentPageNumber.ToString

            _visualizadorRelatorio.ShowFirstPage()
            st_Pagina_Atual.Text = _visualizadorRelatorio.GetCurrentPageNumber.ToString

            _visualizadorRelatorio.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
            ' Walks the viewer's child controls by type name to find the page view's tab strip and
            ' relabels the first tab. If neither control is found, nothing changes.
            For Each crvPageView In _visualizadorRelatorio.Controls
                If TypeName(crvPageView) = "PageView" Then
                    For Each crvFrmTabControl In crvPageView.Controls
                        If TypeName(crvFrmTabControl) = "TabControl" Then
                            crvFrmTabControl.TabPages(0).Text = "Relatório Principal"
                        End If
                    Next
                End If
            Next

            ' Images, zoom list and default zoom are loaded last, after the viewer has been set
            ' up.
            Call CarregarImagemBotoes()
            Call CarregarOpcoesZoom()
            Call CarregarZoom()
        Catch ex As Exception
            Call Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Images come from fixed positions in frm_Principal.img_Menus; btn_Proximo and
    ''' btn_Localizar_Texto both use index 47.
    ''' </summary>
    Private Sub CarregarImagemBotoes()
        Try
            bar_Menu.ImageList = frm_Principal.img_Menus

            btn_Exportar.Image = frm_Principal.img_Menus.Images.Item(5)
            btn_Grupo.Image = frm_Principal.img_Menus.Images.Item(49)
            btn_Refresh.Image = frm_Principal.img_Menus.Images.Item(51)
            btn_Imprimir.Image = frm_Principal.img_Menus.Images.Item(4)
            btn_Primeiro.Image = frm_Principal.img_Menus.Images.Item(45)
            btn_Anterior.Image = frm_Principal.img_Menus.Images.Item(46)
            btn_Proximo.Image = frm_Principal.img_Menus.Images.Item(47)
            btn_Ultimo.Image = frm_Principal.img_Menus.Images.Item(48)
            btn_Navegar_Pagina.Image = frm_Principal.img_Menus.Images.Item(50)
            btn_Sair.Image = frm_Principal.img_Menus.Images.Item(9)
            btn_Localizar_Texto.Image = frm_Principal.img_Menus.Images.Item(47)
            btn_Abrir_Relatorio_Crystal.Image = frm_Principal.img_Menus.Images.Item(54)
            btn_Duplicar_Relatorio_Crystal.Image = frm_Principal.img_Menus.Images.Item(31)
        Catch ex As Exception
            Call Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the combo with 40 entries, "5%" through "200%" in steps of 5.
    ''' </summary>
    Private Sub CarregarOpcoesZoom()
        Try
            For i As Long = 5 To 200 Step 5
                cmb_Zoom.Items.Add($"{i}%")
            Next
        Catch ex As Exception
            Call Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' 120% matches the zoom given to the viewer in ObterVisualizadorRelatorio.
    ''' </summary>
    Private Sub CarregarZoom()
        Try
            cmb_Zoom.Text = "120%"
        Catch ex As Exception
            Call Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new ReportDocument from the same .rpt file and copies both selection formulas and
    ''' the text of every formula field. It then logs every table, the main report and each
    ''' subreport on with the global report server, database and SQL credentials before swapping it
    ''' into the viewer.
    ''' </summary>
    Private Sub ClonarRelatorio()
        Dim relatorioOriginal As ReportDocument
        Dim relatorioCopia As ReportDocument

        Dim formulaFieldDefinition As FormulaFieldDefinition
        Dim nomeCampoFormula As String
        Dim valorCampoFormula As String

        ' Fails if ReportSource is not a ReportDocument, for example when the caller never set it.
        relatorioOriginal = _visualizadorRelatorio.ReportSource
        relatorioCopia = New ReportDocument
        ' Assigning FileName loads the report definition, so the formula fields and tables
        ' iterated below come from the file on disk.
        relatorioCopia.FileName = relatorioOriginal.FileName
        relatorioCopia.DataDefinition.RecordSelectionFormula = relatorioOriginal.DataDefinition.RecordSelectionFormula
        relatorioCopia.RecordSelectionFormula = relatorioOriginal.RecordSelectionFormula

        ' Formula text set at run time on the original is carried over by name.
        For Each formulaFieldDefinition In relatorioOriginal.DataDefinition.FormulaFields
            nomeCampoFormula = formulaFieldDefinition.Name
            valorCampoFormula = formulaFieldDefinition.Text

            ' A formula name missing from the copy throws on Item, and that field is simply
            ' skipped.
            Try
                relatorioCopia.DataDefinition.FormulaFields.Item(nomeCampoFormula).Text = valorCampoFormula
            Catch
            End Try
        Next

        Dim tableLogOnInfo As TableLogOnInfo
        Dim table As Table
        ' Explicit SQL login (IntegratedSecurity False) built from global values shared by all
        ' tables and subreports.
        Dim connectionInfo As New ConnectionInfo With
        {
            .IntegratedSecurity = False,
            .ServerName = Ds_ServerName_Relatorio,
            .DatabaseName = Ds_DatabaseName_Relatorio,
            .UserID = User_DB,
            .Password = Senha_DB
        }

        ' Logon info is applied per table so each table points at the configured server and
        ' database, whatever the file was saved with.
        For Each table In relatorioCopia.Database.Tables
            tableLogOnInfo = table.LogOnInfo
            tableLogOnInfo.ConnectionInfo = connectionInfo
            table.ApplyLogOnInfo(tableLogOnInfo)
        Next

        ' Also set at report level, which covers connections not reached by the per-table loop.
        relatorioCopia.SetDatabaseLogon(connectionInfo.UserID, connectionInfo.Password, connectionInfo.ServerName, connectionInfo.DatabaseName)

        Dim subRelatorio As ReportDocument
        Dim formulaFieldDefinitionSub As FormulaFieldDefinition

        ' Subreports get the same credentials. Their formula texts are copied from the original's
        ' subreport with the same name, so a name present only in the copy would fail here.
        For Each subRelatorio In relatorioCopia.Subreports
            subRelatorio.SetDatabaseLogon(connectionInfo.UserID, connectionInfo.Password, connectionInfo.ServerName, connectionInfo.DatabaseName)

            For Each formulaFieldDefinitionSub In relatorioOriginal.Subreports.Item(subRelatorio.Name).DataDefinition.FormulaFields
                Dim nomeCampoFormulaSub As String = formulaFieldDefinitionSub.Name
                Dim valorCampoFormulaSub As String = formulaFieldDefinitionSub.Text

                Try
                    subRelatorio.DataDefinition.FormulaFields.Item(nomeCampoFormulaSub).Text = valorCampoFormulaSub
                Catch
                End Try
            Next formulaFieldDefinitionSub
        Next subRelatorio

        ' From here on the viewer shows, refreshes, prints and exports the copy.
        _visualizadorRelatorio.ReportSource = relatorioCopia
    End Sub

    ''' <summary>
    ''' Toggles the group tree panel; CarregarFormulario hides it at load.
    ''' </summary>
    Private Sub ControlarExibicaoGrupo()
        If _visualizadorRelatorio.ToolPanelView = ToolPanelViewType.GroupTree Then
            _visualizadorRelatorio.ToolPanelView = ToolPanelViewType.None
        Else
            _visualizadorRelatorio.ToolPanelView = ToolPanelViewType.GroupTree
        End If
    End Sub

    ''' <summary>
    ''' Strips the percent sign and converts the rest, so "75%" becomes Zoom(75). Non-numeric text
    ''' throws, and the error goes to Trata_Erros.
    ''' </summary>
    Private Sub ControlarZoomRelatorio()
        Try
            _visualizadorRelatorio.Zoom(CType(cmb_Zoom.Text.Replace("%", ""), Integer))
            ' Sends a Tab key to move focus out of the combo after zooming.
            SendKeys.Send("{TAB}")
        Catch ex As Exception
            Call Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the customised copy if it exists. Otherwise it copies the Grafico or Texto original,
    ''' chosen by Imp_Estilo, into rpt\Personalizado and opens that new file, so later calls and
    ''' AbrirRelatorioCrystalReport find the copy first.
    ''' </summary>
    Private Sub PersonalizarRelatorioCrystalReport()
        If ValidarPersonalizarRelatorioCrystalReport() Then
            Try
                Dim pathArquivoRelatorioPersonalizado As String = $"{My.Application.Info.DirectoryPath}\rpt\Personalizado\{Me.Tag.Trim}"

                If IO.File.Exists(pathArquivoRelatorioPersonalizado) Then
                    Process.Start(pathArquivoRelatorioPersonalizado)
                Else
                    Dim pathArquivoRelatorioOriginal As String = ""

                    Select Case Imp_Estilo
                        Case 1
                            pathArquivoRelatorioOriginal = $"{My.Application.Info.DirectoryPath}\rpt\Grafico\{Me.Tag.Trim}"
                        Case 2
                            pathArquivoRelatorioOriginal = $"{My.Application.Info.DirectoryPath}\rpt\Texto\{Me.Tag.Trim}"
                    End Select

                    ' With an empty path (Imp_Estilo not 1 or 2), File.Exists returns False and
                    ' the "não Localizado para Duplicar" message appears.
                    If IO.File.Exists(pathArquivoRelatorioOriginal) Then
                        ' File.Copy throws if the Personalizado folder does not exist, and that
                        ' error goes to Trata_Erros.
                        IO.File.Copy(pathArquivoRelatorioOriginal, pathArquivoRelatorioPersonalizado)

                        If IO.File.Exists(pathArquivoRelatorioPersonalizado) Then
                            Process.Start(pathArquivoRelatorioPersonalizado)
                        Else
                            MsgBox("Relatório Duplicado não Localizado para Edição!", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                        End If
                    Else
                        MsgBox("Relatório não Localizado para Duplicar!", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    End If
                End If
            Catch ex As Exception
                Call Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Exports the report currently in the viewer, which is the clone when cloning ran, to
    ''' Relatorio.pdf in the application folder. It then opens frm_Email with frm_Chamou set to
    ''' "enviar_Email" for the duration of that call.
    ''' </summary>
    Private Sub EnviarEmail()
        Try
            Dim pathRelatorio As String = $"{My.Application.Info.DirectoryPath}\Relatorio.pdf"
            Dim relatorioOriginal As ReportDocument

            relatorioOriginal = _visualizadorRelatorio.ReportSource

            ' ExportToDisk writes a fresh file; an earlier PDF is removed first.
            If IO.File.Exists(pathRelatorio) Then IO.File.Delete(pathRelatorio)

            Call relatorioOriginal.ExportToDisk(ExportFormatType.PortableDocFormat, pathRelatorio)

            Variaveis.frm_Chamou = "enviar_Email"
            Call Centra_Pesquisa_Sem_Maximizar(frm_Email)
            Variaveis.frm_Chamou = String.Empty
        Catch ex As Exception
            Call Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Handles shortcut keys only when Shift is not held, since CInt of True is -1. Escape and
    ''' Cd_Sair close the form, PageUp and PageDown turn pages, and Cd_Imprimir prints.
    ''' </summary>
    Private Sub ExecutarAcaoTeclaAtalho(ByVal sender As Object, ByVal e As KeyEventArgs)
        Try
            ' sender is this form, because the handler is wired to Me.KeyDown, so the DirectCast
            ' calls below close this form.
            If 0 = CInt(e.Shift) Then
                If e.KeyCode = Keys.Escape Then
                    e.Handled = False
                    DirectCast(sender, Form).Close()
                ElseIf e.KeyCode = Keys.PageUp Then
                    Call ExibirPaginaAnterior()
                ElseIf e.KeyCode = Keys.PageDown Then
                    Call ExibirProximaPagina()
                ElseIf e.KeyCode = Cd_Sair Then
                    e.Handled = False
                    DirectCast(sender, Form).Close()
                ElseIf e.KeyCode = Cd_Imprimir Then
                    e.Handled = False
                    Call ImprimirRelatorio()
                End If
            End If
        Catch ex As Exception
            Call Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Every page move below calls AtualizarPaginaAtual so the status label follows the viewer.
    ''' </summary>
    Private Sub ExibirPaginaAnterior()
        _visualizadorRelatorio.ShowPreviousPage()
        Call AtualizarPaginaAtual()
    End Sub

    Private Sub ExibirPrimeiraPagina()
        _visualizadorRelatorio.ShowFirstPage()
        Call AtualizarPaginaAtual()
    End Sub

    Private Sub ExibirProximaPagina()
        _visualizadorRelatorio.ShowNextPage()
        Call AtualizarPaginaAtual()
    End Sub

    Private Sub ExibirUltimaPagina()
        _visualizadorRelatorio.ShowLastPage()
        AtualizarPaginaAtual()
    End Sub

    ''' <summary>
    ''' Opens the viewer's own export dialog, which handles the format and file choice.
    ''' </summary>
    Private Sub Exportar()
        Try
            _visualizadorRelatorio.ExportReport()
        Catch ex As Exception
            Call Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Sub

    Private Sub ImprimirRelatorio()
        Try
            _visualizadorRelatorio.PrintReport()
        Catch ex As Exception
            Call Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Closes and disposes the ReportSource document: the clone if cloning ran, otherwise the
    ''' caller's document. It then detaches it and disposes the viewer.
    ''' </summary>
    Private Sub LiberarRecursosUtilizados()
        Dim relatorioOriginal As ReportDocument

        relatorioOriginal = _visualizadorRelatorio.ReportSource
        relatorioOriginal.Close()

        relatorioOriginal.Dispose()
        ' The source is cleared before the viewer is disposed, so the viewer no longer refers to
        ' the disposed document.
        _visualizadorRelatorio.ReportSource = Nothing
        _visualizadorRelatorio.Dispose()
    End Sub

    ''' <summary>
    ''' Cancelling or leaving the InputBox blank returns an empty string and does nothing. Input
    ''' such as "abc" or "0" shows the error message, and "3" jumps to page 3.
    ''' </summary>
    Private Sub NavegarPagina()
        Dim pagina As String = InputBox("Digite a Página a Localizar : ", "Ir Para Página").Trim
        If Not String.IsNullOrEmpty(pagina) Then
            ' OrElse keeps CType from running on text that is not numeric.
            If Not IsNumeric(pagina) OrElse CType(pagina, Integer) <= 0 Then
                MsgBox("Número da Página deve ser um Valor Númerico.", MsgBoxStyle.Critical, My.Application.Info.Title)
            Else
                _visualizadorRelatorio.ShowNthPage(CInt(pagina))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only text does not start a search; the trimmed text is passed to the
    ''' viewer.
    ''' </summary>
    Private Sub Pesquisar()
        If Not String.IsNullOrEmpty(txt_Pesquisar.Text.Trim) Then
            _visualizadorRelatorio.SearchForText(txt_Pesquisar.Text.Trim)
        End If
    End Sub

    ''' <summary>
    ''' Builds the viewer with its toolbar and status bar hidden, filling the form and using
    ''' mnu_Relatorios as its context menu. ActiveViewIndex -1 means no view is active until a
    ''' report is assigned.
    ''' </summary>
    Private Function ObterVisualizadorRelatorio() As CrystalReportViewer
        Dim viewer As New CrystalReportViewer With {
            .ActiveViewIndex = -1,
            .BorderStyle = BorderStyle.FixedSingle,
            .ContextMenuStrip = mnu_Relatorios,
            .Cursor = Cursors.Default,
            .DisplayStatusBar = False,
            .DisplayToolbar = False,
            .Dock = DockStyle.Fill,
            .Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte)),
            .Location = New Point(0, 25),
            .Name = "Viewer",
            .SelectionFormula = "",
            .Size = New Size(769, 453),
            .TabIndex = 7,
            .ViewTimeSelectionFormula = ""
        }

        ' Starting zoom, matching the "120%" later set in the combo by CarregarZoom.
        Call viewer.Zoom(120)

        Return viewer
    End Function

    ''' <summary>
    ''' Refuses when Tag is blank, since both file paths are built from it. Otherwise it warns that
    ''' the shared report file will be edited in place and returns True unless the user answers No.
    ''' </summary>
    Private Function ValidarAbrirRelatorioCrystalReport() As Boolean
        If String.IsNullOrEmpty(Me.Tag.Trim) Then
            MsgBox("Função não Disponível para o Relatório Atual!", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Return False
        Else
            Dim message As New StringBuilder
            message.Append($"O Relatório Atual Será Modificado!{vbNewLine}")
            message.Append($"As Alterações não Poderão ser Desfeitas.{vbNewLine}")
            message.Append($"Para Personalizar o Relatório Utilize a Opção Duplicar/Personalizar Relatório.{vbNewLine}")
            message.Append("Deseja Realmente Editar o Relatório Atual?")

            ' Any answer other than No, that is Yes, counts as confirmation.
            Return Not (MsgBox(message.ToString, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = vbNo)
        End If
    End Function

    ''' <summary>
    ''' Same Tag check as ValidarAbrirRelatorioCrystalReport, with a shorter confirmation, because
    ''' duplicating leaves the original file untouched.
    ''' </summary>
    Private Function ValidarPersonalizarRelatorioCrystalReport() As Boolean
        If String.IsNullOrEmpty(Me.Tag.Trim) Then
            MsgBox("Função não Disponível para o Relatório Atual!", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Return False
        Else
            Return Not (MsgBox("Confirma Duplicar/Personalizar Relatório?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = vbNo)
        End If
    End Function

#End Region

End Class
