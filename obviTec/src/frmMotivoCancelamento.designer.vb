<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMotivoCancelamento
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMotivoCancelamento))
        Me.img_Login = New System.Windows.Forms.PictureBox()
        Me.lblMotivoCancelamento = New System.Windows.Forms.Label()
        Me.txtMotivoCancelamento = New System.Windows.Forms.TextBox()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdConfirmar = New System.Windows.Forms.Button()
        CType(Me.img_Login, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'img_Login
        '
        Me.img_Login.Image = CType(resources.GetObject("img_Login.Image"), System.Drawing.Image)
        Me.img_Login.Location = New System.Drawing.Point(12, 12)
        Me.img_Login.Name = "img_Login"
        Me.img_Login.Size = New System.Drawing.Size(58, 55)
        Me.img_Login.TabIndex = 9
        Me.img_Login.TabStop = False
        '
        'lblMotivoCancelamento
        '
        Me.lblMotivoCancelamento.AutoSize = True
        Me.lblMotivoCancelamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotivoCancelamento.Location = New System.Drawing.Point(89, 12)
        Me.lblMotivoCancelamento.Name = "lblMotivoCancelamento"
        Me.lblMotivoCancelamento.Size = New System.Drawing.Size(150, 13)
        Me.lblMotivoCancelamento.TabIndex = 10
        Me.lblMotivoCancelamento.Text = "&Motivo de Cancelamento:"
        '
        'txtMotivoCancelamento
        '
        Me.txtMotivoCancelamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotivoCancelamento.Location = New System.Drawing.Point(92, 32)
        Me.txtMotivoCancelamento.Multiline = True
        Me.txtMotivoCancelamento.Name = "txtMotivoCancelamento"
        Me.txtMotivoCancelamento.Size = New System.Drawing.Size(365, 123)
        Me.txtMotivoCancelamento.TabIndex = 12
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.Location = New System.Drawing.Point(382, 161)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancelar.TabIndex = 14
        Me.cmdCancelar.Text = "&Fechar"
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'cmdConfirmar
        '
        Me.cmdConfirmar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfirmar.Location = New System.Drawing.Point(301, 161)
        Me.cmdConfirmar.Name = "cmdConfirmar"
        Me.cmdConfirmar.Size = New System.Drawing.Size(75, 23)
        Me.cmdConfirmar.TabIndex = 13
        Me.cmdConfirmar.Text = "&Confirmar"
        Me.cmdConfirmar.UseVisualStyleBackColor = True
        '
        'frmMotivoCancelamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 208)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdConfirmar)
        Me.Controls.Add(Me.txtMotivoCancelamento)
        Me.Controls.Add(Me.lblMotivoCancelamento)
        Me.Controls.Add(Me.img_Login)
        Me.Name = "frmMotivoCancelamento"
        Me.Text = "Motivo de Cancelamento"
        CType(Me.img_Login, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents img_Login As PictureBox
    Friend WithEvents lblMotivoCancelamento As Label
    Friend WithEvents txtMotivoCancelamento As TextBox
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents cmdConfirmar As Button
End Class
