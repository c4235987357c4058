' Helpers for showing Crystal Reports and building their filters. ExibirRelatorio points every
' table of a loaded report at the reporting server and login, then opens it maximized in a child
' window of the main form. VerificarRelatorioPadraoNovo opens a report file from the rpt\grafico
' folder to see whether it declares parameters. RetornarFiltros walks a control tree and turns
' tagged text boxes into an SQL condition fragment.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports nMivorioZip

Public Class UtilitariosRelatorio
    Public Shared Sub ExibirRelatorio(ByRef relatorio As ReportDocument, titulo As String)
        Dim frmVisualizar As frm_Relatorio_Padrao

        frmVisualizar = New frm_Relatorio_Padrao(False)

        ' The login is applied before the viewer gets the report, so the viewer's data fetch uses
        ' these credentials.
        ConfigurarConexao(relatorio)

        frmVisualizar.Tag = titulo
        frmVisualizar.KeyPreview = True
        frmVisualizar.btn_Grupo.Checked = True
        frmVisualizar.Text = "Impressão - Relatório"

        frmVisualizar.Viewer.ReportSource = relatorio
        frmVisualizar.Activate()
        frmVisualizar.Focus()
        frmVisualizar.MdiParent = frm_Principal
        frmVisualizar.WindowState = FormWindowState.Maximized
        frmVisualizar.Show()
    End Sub
    Public Shared Function VerificarRelatorioPadraoNovo(nomeRelatorio As String) As Boolean
        Using rel As New ReportDocument

            ' Nothing is caught here, so a failed load goes back to the caller.
            rel.Load($"{My.Application.Info.DirectoryPath}\rpt\grafico\{nomeRelatorio}.lay")

            ' A report counts as the new standard only when it declares at least one parameter
            ' field. The Using block disposes the document either way.
            Return rel.ParameterFields.Count > 0
        End Using
    End Function
    ''' <summary>
    ''' Recurses into Panels only, and nested panels come before this control's own text boxes. Each
    ''' clause starts with " AND", so the result can be appended to an existing WHERE. When nothing
    ''' is filled in, the result is an empty string.
    ''' </summary>
    Public Shared Function RetornarFiltros(ByRef controle As Control) As String
        Dim filtro As String = ""

        For Each painel In controle.Controls.OfType(Of Panel)
            filtro += RetornarFiltros(painel)
        Next

        For Each texto In controle.Controls.OfType(Of TextBox)
            ' The Tag holds the column name, and boxes with empty text or no tag are skipped.
            ' "DS_" is tested first, so a tag containing both prefixes is treated as text.
            If texto.Text <> "" AndAlso Not texto.Tag = "" Then
                If texto.Tag.ToString.Contains("DS_") Then
                    ' Single quotes are doubled so the text stays one SQL string literal.
                    filtro += $" AND {texto.Tag} = '{texto.Text.Replace("'", "''")}'"
                ElseIf texto.Tag.ToString.Contains("CD_") Then
                    ' Example: "3;x;7" keeps 3 and 7 and gives " AND CD_X in (3,7)". If no part is
                    ' numeric, no clause is added.
                    Dim codigos = texto.Text.Split(";"c).Where(Function(codigo) IsNumeric(codigo))
                    If codigos.Any() Then
                        filtro += $" AND {texto.Tag} in ({String.Join(",", codigos)})"
                    End If
                End If
            End If
        Next
        Return filtro
    End Function
    ''' <summary>
    ''' Uses SQL login rather than integrated security.
    ''' </summary>
    Private Shared Sub ConfigurarConexao(ByRef relatorio As ReportDocument)
        Dim infoConexao As New ConnectionInfo()
        infoConexao.IntegratedSecurity = False
        infoConexao.ServerName = Ds_ServerName_Relatorio
        infoConexao.DatabaseName = Ds_DatabaseName_Relatorio
        infoConexao.UserID = ConexaoBd.User_DB
        infoConexao.Password = ConexaoBd.Senha_DB
        Dim bancoDados As Database = relatorio.Database

        Dim infoLogon As New TableLogOnInfo()

        ' Each table keeps its own LogOnInfo, and only its ConnectionInfo is replaced. The
        ' document-wide SetDatabaseLogon then repeats the same credentials.
        For Each tabela As Table In bancoDados.Tables
            infoLogon = tabela.LogOnInfo
            infoLogon.ConnectionInfo = infoConexao
            tabela.ApplyLogOnInfo(infoLogon)
        Next
        relatorio.SetDatabaseLogon(infoConexao.UserID, infoConexao.Password, infoConexao.ServerName, infoConexao.DatabaseName)
    End Sub
End Class
