<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Empresa_Selecao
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
        Me.lab_Empresa = New System.Windows.Forms.Label()
        Me.txt_Empresa = New System.Windows.Forms.TextBox()
        Me.btn_Empresa = New System.Windows.Forms.Button()
        Me.lbl_Empresa = New System.Windows.Forms.Label()
        Me.btn_Confirmar = New System.Windows.Forms.Button()
        Me.btn_Sair = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lab_Empresa
        '
        Me.lab_Empresa.AutoSize = True
        Me.lab_Empresa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_Empresa.Location = New System.Drawing.Point(12, 23)
        Me.lab_Empresa.Name = "lab_Empresa"
        Me.lab_Empresa.Text = "Empresa:"
        '
        'txt_Empresa
        '
        Me.txt_Empresa.Location = New System.Drawing.Point(80, 20)
        Me.txt_Empresa.MaxLength = 9
        Me.txt_Empresa.Name = "txt_Empresa"
        Me.txt_Empresa.Size = New System.Drawing.Size(60, 21)
        Me.txt_Empresa.TabIndex = 0
        '
        'btn_Empresa
        '
        Me.btn_Empresa.Location = New System.Drawing.Point(142, 19)
        Me.btn_Empresa.Name = "btn_Empresa"
        Me.btn_Empresa.Size = New System.Drawing.Size(24, 23)
        Me.btn_Empresa.TabIndex = 3
        Me.btn_Empresa.TabStop = False
        Me.btn_Empresa.Text = "..."
        '
        'lbl_Empresa
        '
        Me.lbl_Empresa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_Empresa.Location = New System.Drawing.Point(170, 20)
        Me.lbl_Empresa.Name = "lbl_Empresa"
        Me.lbl_Empresa.Size = New System.Drawing.Size(300, 21)
        '
        'btn_Confirmar
        '
        Me.btn_Confirmar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Confirmar.Location = New System.Drawing.Point(314, 56)
        Me.btn_Confirmar.Name = "btn_Confirmar"
        Me.btn_Confirmar.Size = New System.Drawing.Size(75, 23)
        Me.btn_Confirmar.TabIndex = 1
        Me.btn_Confirmar.Text = "&Confirmar"
        Me.btn_Confirmar.UseVisualStyleBackColor = True
        '
        'btn_Sair
        '
        Me.btn_Sair.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Sair.Location = New System.Drawing.Point(395, 56)
        Me.btn_Sair.Name = "btn_Sair"
        Me.btn_Sair.Size = New System.Drawing.Size(75, 23)
        Me.btn_Sair.TabIndex = 2
        Me.btn_Sair.Text = "&Sair"
        Me.btn_Sair.UseVisualStyleBackColor = True
        '
        'frm_Empresa_Selecao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 92)
        Me.Controls.Add(Me.lab_Empresa)
        Me.Controls.Add(Me.txt_Empresa)
        Me.Controls.Add(Me.btn_Empresa)
        Me.Controls.Add(Me.lbl_Empresa)
        Me.Controls.Add(Me.btn_Confirmar)
        Me.Controls.Add(Me.btn_Sair)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frm_Empresa_Selecao"
        Me.Text = "Seleção de Empresa"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lab_Empresa As System.Windows.Forms.Label
    Friend WithEvents txt_Empresa As System.Windows.Forms.TextBox
    Friend WithEvents btn_Empresa As System.Windows.Forms.Button
    Friend WithEvents lbl_Empresa As System.Windows.Forms.Label
    Friend WithEvents btn_Confirmar As System.Windows.Forms.Button
    Friend WithEvents btn_Sair As System.Windows.Forms.Button
End Class
