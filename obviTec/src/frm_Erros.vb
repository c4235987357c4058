' Shows an error message in a read-only box and offers three actions: close, report, or attempt a
' repair. On Load, the repair button is enabled only when the message contains one of several
' known database error phrases. Because this check runs at Load, txt_Erro must be filled before
' the form is first shown. Reporting saves a capture of the primary screen in the application
' folder and then passes the message and Variaveis.frm_Nome to Procedures.Enviar_Relatorio_Erro.
' Repair asks for confirmation first and then passes frm_Nome to Carrega_Vetor_Correcoes.
Imports System.Drawing.Imaging
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Erros
    Inherits System.Windows.Forms.Form

    Private CnBanco_Limpa As New ADODB.Connection
    ''' <summary>
    ''' An upper bound of -1 makes a zero-length array rather than Nothing, so Length is 0 and loops
    ''' over it run no iterations.
    ''' </summary>
    Dim Vetor_Tabela(-1) As String
    Dim Vetor_View(-1) As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Erros))
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.pic_Erro = New System.Windows.Forms.PictureBox()
        Me.txt_Erro = New System.Windows.Forms.TextBox()
        Me.btn_Reportar_Erro = New System.Windows.Forms.Button()
        Me.btn_Corrigir_Problema = New System.Windows.Forms.Button()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.st_Status = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.pic_Erro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(65, 158)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 0
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'pic_Erro
        '
        Me.pic_Erro.Image = CType(resources.GetObject("pic_Erro.Image"), System.Drawing.Image)
        Me.pic_Erro.Location = New System.Drawing.Point(7, 12)
        Me.pic_Erro.Name = "pic_Erro"
        Me.pic_Erro.Size = New System.Drawing.Size(50, 50)
        Me.pic_Erro.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_Erro.TabIndex = 1
        Me.pic_Erro.TabStop = False
        '
        'txt_Erro
        '
        Me.txt_Erro.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txt_Erro.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_Erro.Location = New System.Drawing.Point(69, 12)
        Me.txt_Erro.Multiline = True
        Me.txt_Erro.Name = "txt_Erro"
        Me.txt_Erro.ReadOnly = True
        Me.txt_Erro.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_Erro.Size = New System.Drawing.Size(319, 140)
        Me.txt_Erro.TabIndex = 2
        '
        'btn_Reportar_Erro
        '
        Me.btn_Reportar_Erro.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Reportar_Erro.Location = New System.Drawing.Point(305, 158)
        Me.btn_Reportar_Erro.Name = "btn_Reportar_Erro"
        Me.btn_Reportar_Erro.Size = New System.Drawing.Size(83, 23)
        Me.btn_Reportar_Erro.TabIndex = 3
        Me.btn_Reportar_Erro.Text = "&Reportar Erro"
        Me.btn_Reportar_Erro.UseVisualStyleBackColor = True
        '
        'btn_Corrigir_Problema
        '
        Me.btn_Corrigir_Problema.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Corrigir_Problema.Location = New System.Drawing.Point(146, 158)
        Me.btn_Corrigir_Problema.Name = "btn_Corrigir_Problema"
        Me.btn_Corrigir_Problema.Size = New System.Drawing.Size(153, 23)
        Me.btn_Corrigir_Problema.TabIndex = 4
        Me.btn_Corrigir_Problema.Text = "&Tentar Corrigir o Problema"
        Me.btn_Corrigir_Problema.UseVisualStyleBackColor = True
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.st_Status})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 162)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(391, 22)
        Me.StatusStrip.TabIndex = 5
        Me.StatusStrip.Text = "StatusStrip1"
        Me.StatusStrip.Visible = False
        '
        'st_Status
        '
        Me.st_Status.AutoSize = False
        Me.st_Status.Name = "st_Status"
        Me.st_Status.Size = New System.Drawing.Size(330, 17)
        Me.st_Status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frm_Erros
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(391, 184)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.btn_Corrigir_Problema)
        Me.Controls.Add(Me.btn_Reportar_Erro)
        Me.Controls.Add(Me.txt_Erro)
        Me.Controls.Add(Me.pic_Erro)
        Me.Controls.Add(Me.btn_OK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Erros"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frm_Erros"
        CType(Me.pic_Erro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents pic_Erro As System.Windows.Forms.PictureBox
    Friend WithEvents txt_Erro As System.Windows.Forms.TextBox
    Friend WithEvents btn_Reportar_Erro As Windows.Forms.Button
    Friend WithEvents btn_Corrigir_Problema As Windows.Forms.Button
    Friend WithEvents StatusStrip As Windows.Forms.StatusStrip
    Friend WithEvents st_Status As Windows.Forms.ToolStripStatusLabel

    Private Sub frm_Erros_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.Title

        ' IndexOf is case-sensitive here, so "invalid column name" in lower case would not match.
        ' "Nome de coluna " keeps its trailing space as part of the phrase.
        If txt_Erro.Text.IndexOf("Invalid column name") >= 0 Then
            btn_Corrigir_Problema.Enabled = True
        ElseIf txt_Erro.Text.IndexOf("Invalid object name") >= 0 Then
            btn_Corrigir_Problema.Enabled = True
        ElseIf txt_Erro.Text.IndexOf("Nome de objeto") >= 0 Then
            btn_Corrigir_Problema.Enabled = True
        ElseIf txt_Erro.Text.IndexOf("O item não pode ser encontrado") >= 0 Then
            btn_Corrigir_Problema.Enabled = True
        ElseIf txt_Erro.Text.IndexOf("Nome de coluna ") >= 0 Then
            btn_Corrigir_Problema.Enabled = True
        ElseIf txt_Erro.Text.IndexOf("erros de ligação") >= 0 Then
            btn_Corrigir_Problema.Enabled = True
        Else
            btn_Corrigir_Problema.Enabled = False
        End If

    End Sub

    Private Sub btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles btn_OK.Click
        ' Disposing a shown form closes it as well as releasing its controls.
        Dispose()
    End Sub

    ''' <summary>
    ''' Stretches the whole source image into the new size without keeping its aspect ratio, so
    ''' 1920x1080 becomes 800x600. The caller owns the returned bitmap.
    ''' </summary>
    Function ResizeBitmap(b As Bitmap, nWidth As Integer, nHeight As Integer) As Bitmap
        Dim result As New Bitmap(nWidth, nHeight)
        Using g As Graphics = Graphics.FromImage(result)
            g.DrawImage(b, 0, 0, nWidth, nHeight)
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Writes next to the source file, using the same base name and the format's name as the
    ''' extension: C:\img\a.bmp with ImageFormat.Png becomes C:\img\a.Png. Any exception, including
    ''' a missing file, returns False.
    ''' </summary>
    Public Function ConvertBMP(ByVal BMPFullPath As String, ByVal imgFormat As System.Drawing.Imaging.ImageFormat) As Boolean
        Try
            Using BmpImage As Bitmap = New Bitmap(BMPFullPath)
                Dim DestinationPath As String = System.IO.Path.GetDirectoryName(BMPFullPath)
                DestinationPath = System.IO.Path.Combine(DestinationPath, System.IO.Path.GetFileNameWithoutExtension(BMPFullPath))
                DestinationPath = DestinationPath & "." & imgFormat.ToString
                BmpImage.Save(DestinationPath, imgFormat)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub btn_Reportar_Erro_Click(sender As Object, e As EventArgs) Handles btn_Reportar_Erro.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Removes the previous capture so the Save below writes a fresh file under the same
            ' name.
            If File.Exists(My.Application.Info.DirectoryPath + "\Print_Erro.jpeg") Then
                File.Delete(My.Application.Info.DirectoryPath + "\Print_Erro.jpeg")
            End If

            Threading.Thread.Sleep(500)

            ' The bitmap is sized to the primary screen only, so other monitors are not captured.
            Using myImage As New Bitmap(Screen.PrimaryScreen.Bounds.Width,
                                    Screen.PrimaryScreen.Bounds.Height,
                                    Imaging.PixelFormat.Format32bppArgb)

                Using myGraphic As Graphics = Graphics.FromImage(myImage)
                    ' Copies from the screen's own origin to the bitmap's top-left corner,
                    ' covering the full screen size.
                    myGraphic.CopyFromScreen(Screen.PrimaryScreen.Bounds.X,
                                             Screen.PrimaryScreen.Bounds.Y,
                                             0,
                                             0,
                                             Screen.PrimaryScreen.Bounds.Size,
                                             CopyPixelOperation.SourceCopy)

                    myImage.Save(My.Application.Info.DirectoryPath + "\Print_Erro.jpeg", ImageFormat.Gif)

                    ResizeBitmap(myImage, 800, 600)

                    Threading.Thread.Sleep(500)

                    ' Runs after the capture file has been written.
                    Procedures.Enviar_Relatorio_Erro(txt_Erro.Text, Variaveis.frm_Nome)

                    Me.Cursor = Cursors.Default
                End Using
            End Using

            ' This line is reached only when every step succeeded. On an exception, the cursor is
            ' restored, the message is shown, and the dialog stays open.
            Dispose()
        Catch Ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(Ex.Message, vbCritical, My.Application.Info.Title)
        End Try
    End Sub

    Private Sub btn_Corrigir_Click(sender As Object, e As EventArgs) Handles btn_Corrigir_Problema.Click
        ' Only a No answer stops here; Yes continues to the repair.
        If MsgBox("Confirmar Corrigir o Problema?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The repair of the screen the error came from; it closes this dialog once done, and leaves it open on an error.
        Call Carrega_Vetor_Correcoes(frm_Nome)
    End Sub
End Class
