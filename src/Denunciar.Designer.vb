<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Denunciar
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Nome = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Pornografia = New System.Windows.Forms.CheckBox()
        Me.Ofensivo = New System.Windows.Forms.CheckBox()
        Me.Ilegal = New System.Windows.Forms.CheckBox()
        Me.Descricao = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.Label1.Location = New System.Drawing.Point(18, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(157, 33)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Denunciar"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(12, 66)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(174, 145)
        Me.PictureBox1.TabIndex = 21
        Me.PictureBox1.TabStop = False
        '
        'Nome
        '
        Me.Nome.AutoSize = True
        Me.Nome.Location = New System.Drawing.Point(15, 220)
        Me.Nome.Name = "Nome"
        Me.Nome.Size = New System.Drawing.Size(35, 13)
        Me.Nome.TabIndex = 24
        Me.Nome.Text = "Nome"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS Reference Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(235, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(350, 24)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "TIPO DE CONTEÚDO IMPROPRIO"
        '
        'Pornografia
        '
        Me.Pornografia.AutoSize = True
        Me.Pornografia.Font = New System.Drawing.Font("MS Reference Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pornografia.Location = New System.Drawing.Point(235, 99)
        Me.Pornografia.Name = "Pornografia"
        Me.Pornografia.Size = New System.Drawing.Size(150, 28)
        Me.Pornografia.TabIndex = 26
        Me.Pornografia.Text = "Pornografia"
        Me.Pornografia.UseVisualStyleBackColor = True
        '
        'Ofensivo
        '
        Me.Ofensivo.AutoSize = True
        Me.Ofensivo.Font = New System.Drawing.Font("MS Reference Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ofensivo.Location = New System.Drawing.Point(235, 134)
        Me.Ofensivo.Name = "Ofensivo"
        Me.Ofensivo.Size = New System.Drawing.Size(121, 28)
        Me.Ofensivo.TabIndex = 27
        Me.Ofensivo.Text = "Ofensivo"
        Me.Ofensivo.UseVisualStyleBackColor = True
        '
        'Ilegal
        '
        Me.Ilegal.AutoSize = True
        Me.Ilegal.Font = New System.Drawing.Font("MS Reference Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ilegal.Location = New System.Drawing.Point(235, 169)
        Me.Ilegal.Name = "Ilegal"
        Me.Ilegal.Size = New System.Drawing.Size(89, 28)
        Me.Ilegal.TabIndex = 28
        Me.Ilegal.Text = "Ilegal"
        Me.Ilegal.UseVisualStyleBackColor = True
        '
        'Descricao
        '
        Me.Descricao.Location = New System.Drawing.Point(12, 258)
        Me.Descricao.Multiline = True
        Me.Descricao.Name = "Descricao"
        Me.Descricao.Size = New System.Drawing.Size(583, 133)
        Me.Descricao.TabIndex = 29
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(92, 242)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(411, 13)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "FAVOR DESCREVER ABAIXO MAIS INFORMAÇÕES DO CONTEÚDO IMPROPRIO"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(313, 407)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 31
        Me.Button1.Text = "CANCELAR"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(467, 407)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 32
        Me.Button2.Text = "ENVIAR"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Denunciar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(625, 450)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Descricao)
        Me.Controls.Add(Me.Ilegal)
        Me.Controls.Add(Me.Ofensivo)
        Me.Controls.Add(Me.Pornografia)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Nome)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "Denunciar"
        Me.Text = "Denunciar"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Nome As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Pornografia As CheckBox
    Friend WithEvents Ofensivo As CheckBox
    Friend WithEvents Ilegal As CheckBox
    Friend WithEvents Descricao As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
End Class
