' Stand-in for SAP Crystal Reports' Windows Forms viewer (CrystalDecisions.Windows.Forms):
' CrystalReportViewer shows, as text, what the program handed the ReportDocument in ReportSource
' (report path, selection formula, formula fields, parameters, logon). One page; no rendering.
Imports CrystalDecisions.CrystalReports.Engine

Namespace Global.CrystalDecisions.Windows.Forms

    Public Enum ToolPanelViewType
        None = 0
        GroupTree = 1
        ParameterPanel = 2
    End Enum

    Public Class CrystalReportViewer
        Inherits Global.System.Windows.Forms.UserControl

        Private ReadOnly _texto As New Global.System.Windows.Forms.TextBox With {
            .Multiline = True, .ReadOnly = True, .WordWrap = True,
            .ScrollBars = Global.System.Windows.Forms.ScrollBars.Both,
            .Dock = Global.System.Windows.Forms.DockStyle.Fill, .Name = "txt_Relatorio"}
        Private _reportSource As Object
        Private _zoom As Integer = 100

        Public Sub New()
            Controls.Add(_texto)
        End Sub

        ''' <summary>The program docks the viewer (Fill) after its tool strips; in front of them it fills the space they leave.</summary>
        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            If Parent IsNot Nothing Then BringToFront()
        End Sub

        ''' <summary>The text fills the viewer, so it offers the viewer's context menu (the program's) instead of its own.</summary>
        Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
            MyBase.OnContextMenuStripChanged(e)
            _texto.ContextMenu = Nothing ' Mono's text box menu (Copy, Paste...) comes ahead of a strip
            _texto.ContextMenuStrip = ContextMenuStrip
        End Sub

        Public Property ActiveViewIndex As Integer
        Public Property DisplayStatusBar As Boolean
        Public Property DisplayToolbar As Boolean
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""
        Public Property ToolPanelView As ToolPanelViewType

        Public Property ReportSource As Object
            Get
                Return _reportSource
            End Get
            Set(value As Object)
                _reportSource = value
                RefreshReport()
            End Set
        End Property

        ''' <summary>The text the viewer shows.</summary>
        Public ReadOnly Property TextoRelatorio As String
            Get
                Return _texto.Text
            End Get
        End Property

        Public Sub RefreshReport()
            Dim relatorio = TryCast(_reportSource, ReportDocument)
            _texto.Text = If(relatorio Is Nothing, "", relatorio.Descricao().Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf))
        End Sub

        Public Sub Zoom(zoomLevel As Integer)
            _zoom = zoomLevel
            _texto.Font = New Global.System.Drawing.Font(Font.FontFamily, CSng(Math.Max(1, 8.25 * _zoom / 100)))
        End Sub

        Public Function GetCurrentPageNumber() As Integer
            Return 1
        End Function

        Public Sub ShowFirstPage()
        End Sub

        Public Sub ShowLastPage()
        End Sub

        Public Sub ShowNextPage()
        End Sub

        Public Sub ShowPreviousPage()
        End Sub

        Public Sub ShowNthPage(pageNumber As Integer)
        End Sub

        Public Function SearchForText(text As String) As Boolean
            Dim posicao = _texto.Text.IndexOf(text, _texto.SelectionStart + _texto.SelectionLength, StringComparison.OrdinalIgnoreCase)
            If posicao < 0 Then posicao = _texto.Text.IndexOf(text, StringComparison.OrdinalIgnoreCase)
            If posicao < 0 Then Return False
            _texto.Select(posicao, text.Length)
            _texto.ScrollToCaret()
            Return True
        End Function

        ''' <summary>Saves what the viewer shows to a file the user picks.</summary>
        Public Sub ExportReport()
            Using dialogo As New Global.System.Windows.Forms.SaveFileDialog With {.Filter = "Texto (*.txt)|*.txt", .FileName = "Relatorio.txt"}
                If dialogo.ShowDialog() = Global.System.Windows.Forms.DialogResult.OK Then
                    IO.File.WriteAllText(dialogo.FileName, _texto.Text)
                End If
            End Using
        End Sub

        ''' <summary>Prints what the viewer shows on a printer the user picks.</summary>
        Public Sub PrintReport()
            If Global.System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
                MsgBox("Nenhuma impressora instalada.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Using documento As New Global.System.Drawing.Printing.PrintDocument
                AddHandler documento.PrintPage, Sub(s, e) e.Graphics.DrawString(_texto.Text, _texto.Font, Global.System.Drawing.Brushes.Black, e.MarginBounds)
                Using dialogo As New Global.System.Windows.Forms.PrintDialog With {.Document = documento}
                    If dialogo.ShowDialog() = Global.System.Windows.Forms.DialogResult.OK Then documento.Print()
                End Using
            End Using
        End Sub

    End Class

End Namespace
