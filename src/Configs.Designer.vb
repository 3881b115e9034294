<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Configs
    Inherits System.Windows.Forms.Form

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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Nome = New System.Windows.Forms.TextBox()
        Me.Email = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TipoSerio = New System.Windows.Forms.CheckBox()
        Me.TipoAmizade = New System.Windows.Forms.CheckBox()
        Me.TipoCasual = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Feminino = New System.Windows.Forms.RadioButton()
        Me.Masculino = New System.Windows.Forms.RadioButton()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.BotaoGravar = New System.Windows.Forms.Button()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.Nascimento = New System.Windows.Forms.MaskedTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Carregar = New System.Windows.Forms.OpenFileDialog()
        Me.CadastroID = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.BotaoImportar = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(39, 29)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(174, 145)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(39, 198)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(174, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Alterar Imagem"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Nome
        '
        Me.Nome.Location = New System.Drawing.Point(294, 55)
        Me.Nome.Name = "Nome"
        Me.Nome.Size = New System.Drawing.Size(225, 20)
        Me.Nome.TabIndex = 2
        '
        'Email
        '
        Me.Email.Location = New System.Drawing.Point(294, 106)
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(225, 20)
        Me.Email.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(294, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Nome"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(294, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Email"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label3.Location = New System.Drawing.Point(200, 239)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(197, 31)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "INTERESSES"
        '
        'TipoSerio
        '
        Me.TipoSerio.AutoSize = True
        Me.TipoSerio.Location = New System.Drawing.Point(60, 308)
        Me.TipoSerio.Name = "TipoSerio"
        Me.TipoSerio.Size = New System.Drawing.Size(50, 17)
        Me.TipoSerio.TabIndex = 7
        Me.TipoSerio.Text = "Sério"
        Me.TipoSerio.UseVisualStyleBackColor = True
        '
        'TipoAmizade
        '
        Me.TipoAmizade.AutoSize = True
        Me.TipoAmizade.Location = New System.Drawing.Point(60, 336)
        Me.TipoAmizade.Name = "TipoAmizade"
        Me.TipoAmizade.Size = New System.Drawing.Size(66, 17)
        Me.TipoAmizade.TabIndex = 8
        Me.TipoAmizade.Text = "Amizade"
        Me.TipoAmizade.UseVisualStyleBackColor = True
        '
        'TipoCasual
        '
        Me.TipoCasual.AutoSize = True
        Me.TipoCasual.Location = New System.Drawing.Point(60, 364)
        Me.TipoCasual.Name = "TipoCasual"
        Me.TipoCasual.Size = New System.Drawing.Size(58, 17)
        Me.TipoCasual.TabIndex = 9
        Me.TipoCasual.Text = "Casual"
        Me.TipoCasual.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(38, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Foto"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(60, 288)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Relacionamento"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(294, 189)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Sexo"
        '
        'Feminino
        '
        Me.Feminino.AutoSize = True
        Me.Feminino.Location = New System.Drawing.Point(294, 213)
        Me.Feminino.Name = "Feminino"
        Me.Feminino.Size = New System.Drawing.Size(67, 17)
        Me.Feminino.TabIndex = 13
        Me.Feminino.TabStop = True
        Me.Feminino.Text = "Feminino"
        Me.Feminino.UseVisualStyleBackColor = True
        '
        'Masculino
        '
        Me.Masculino.AutoSize = True
        Me.Masculino.Location = New System.Drawing.Point(411, 213)
        Me.Masculino.Name = "Masculino"
        Me.Masculino.Size = New System.Drawing.Size(73, 17)
        Me.Masculino.TabIndex = 14
        Me.Masculino.TabStop = True
        Me.Masculino.Text = "Masculino"
        Me.Masculino.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(39, 396)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(150, 20)
        Me.Button2.TabIndex = 15
        Me.Button2.TabStop = False
        Me.Button2.Text = "Fechar sem Gravar"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'BotaoGravar
        '
        Me.BotaoGravar.Location = New System.Drawing.Point(369, 396)
        Me.BotaoGravar.Name = "BotaoGravar"
        Me.BotaoGravar.Size = New System.Drawing.Size(150, 20)
        Me.BotaoGravar.TabIndex = 16
        Me.BotaoGravar.TabStop = False
        Me.BotaoGravar.Text = "Salvar Configurações"
        Me.BotaoGravar.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(174, 364)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox4.TabIndex = 19
        Me.CheckBox4.Text = "Casado"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(174, 336)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox5.TabIndex = 18
        Me.CheckBox5.Text = "Namorando"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(174, 308)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(49, 17)
        Me.CheckBox6.TabIndex = 17
        Me.CheckBox6.Text = "Livre"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(281, 288)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(252, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Conteúdo Adulto  (Somente para Adultos > 18 anos)"
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(440, 308)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(68, 17)
        Me.CheckBox7.TabIndex = 23
        Me.CheckBox7.Text = "Lésbicas"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(288, 336)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox8.TabIndex = 22
        Me.CheckBox8.Text = "Bisexual"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(288, 308)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(88, 17)
        Me.CheckBox9.TabIndex = 21
        Me.CheckBox9.Text = "Heterosexual"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(440, 336)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(50, 17)
        Me.CheckBox10.TabIndex = 25
        Me.CheckBox10.Text = "Gays"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'Nascimento
        '
        Me.Nascimento.Location = New System.Drawing.Point(302, 156)
        Me.Nascimento.Mask = "00/00/0000"
        Me.Nascimento.Name = "Nascimento"
        Me.Nascimento.Size = New System.Drawing.Size(100, 20)
        Me.Nascimento.TabIndex = 26
        Me.Nascimento.ValidatingType = GetType(Date)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(294, 136)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Data de Nascimento"
        '
        'Carregar
        '
        Me.Carregar.FileName = "OpenFileDialog1"
        '
        'CadastroID
        '
        Me.CadastroID.AutoSize = True
        Me.CadastroID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CadastroID.Location = New System.Drawing.Point(293, 10)
        Me.CadastroID.Name = "CadastroID"
        Me.CadastroID.Size = New System.Drawing.Size(95, 20)
        Me.CadastroID.TabIndex = 28
        Me.CadastroID.Text = "Cadastro ID"
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(98, 29)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(174, 145)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 29
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(166, 288)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Situação"
        '
        'BotaoImportar
        '
        Me.BotaoImportar.Location = New System.Drawing.Point(206, 396)
        Me.BotaoImportar.Name = "BotaoImportar"
        Me.BotaoImportar.Size = New System.Drawing.Size(150, 20)
        Me.BotaoImportar.TabIndex = 32
        Me.BotaoImportar.TabStop = False
        Me.BotaoImportar.Text = "Importar Dados"
        Me.BotaoImportar.UseVisualStyleBackColor = True
        '
        'Configs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(570, 460)
        Me.Controls.Add(Me.BotaoImportar)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.CadastroID)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Nascimento)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox9)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.BotaoGravar)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Masculino)
        Me.Controls.Add(Me.Feminino)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TipoCasual)
        Me.Controls.Add(Me.TipoAmizade)
        Me.Controls.Add(Me.TipoSerio)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Email)
        Me.Controls.Add(Me.Nome)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "Configs"
        Me.Text = "Configurações"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Nome As System.Windows.Forms.TextBox
    Friend WithEvents Email As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TipoSerio As System.Windows.Forms.CheckBox
    Friend WithEvents TipoAmizade As System.Windows.Forms.CheckBox
    Friend WithEvents TipoCasual As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Feminino As System.Windows.Forms.RadioButton
    Friend WithEvents Masculino As System.Windows.Forms.RadioButton
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents BotaoGravar As System.Windows.Forms.Button
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents Nascimento As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Carregar As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CadastroID As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents BotaoImportar As System.Windows.Forms.Button
End Class
