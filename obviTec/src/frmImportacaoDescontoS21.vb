''' <summary>
''' The discount import behind Pesagem > Manutenção de Ticket > Importação de Descontos.
''' Only what its callers use is here; the screen itself is not in the first commit.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImportacaoDescontoS21
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 120)
        Me.Name = "frmImportacaoDescontoS21"
        Me.Text = "Importação de Descontos"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub frmImportacaoDescontoS21_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(27) Then Me.Close()
    End Sub

End Class
