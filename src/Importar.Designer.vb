<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Importar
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

    'OBSERVE: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Importar))
        Me.BTImportarArquivo = New System.Windows.Forms.Button()
        Me.BTCriarConta = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BTImportarDadosConta = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Senha = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Email = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BTRecuperarSenha = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.EmailRec = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelFaltaConta = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTImportarArquivo
        '
        Me.BTImportarArquivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTImportarArquivo.Location = New System.Drawing.Point(329, 186)
        Me.BTImportarArquivo.Name = "BTImportarArquivo"
        Me.BTImportarArquivo.Size = New System.Drawing.Size(173, 97)
        Me.BTImportarArquivo.TabIndex = 44
        Me.BTImportarArquivo.Text = "Importar Dados de Arquivo"
        Me.BTImportarArquivo.UseVisualStyleBackColor = True
        '
        'BTCriarConta
        '
        Me.BTCriarConta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTCriarConta.Location = New System.Drawing.Point(565, 186)
        Me.BTCriarConta.Name = "BTCriarConta"
        Me.BTCriarConta.Size = New System.Drawing.Size(173, 97)
        Me.BTCriarConta.TabIndex = 45
        Me.BTCriarConta.Text = "Criar Nova Conta"
        Me.BTCriarConta.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(520, 230)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 13)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "OU"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BTImportarDadosConta)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Senha)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Email)
        Me.Panel1.Location = New System.Drawing.Point(12, 185)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(258, 167)
        Me.Panel1.TabIndex = 48
        '
        'BTImportarDadosConta
        '
        Me.BTImportarDadosConta.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTImportarDadosConta.Location = New System.Drawing.Point(9, 119)
        Me.BTImportarDadosConta.Name = "BTImportarDadosConta"
        Me.BTImportarDadosConta.Size = New System.Drawing.Size(225, 28)
        Me.BTImportarDadosConta.TabIndex = 52
        Me.BTImportarDadosConta.Text = "Importar dados da conta"
        Me.BTImportarDadosConta.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 66)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "Senha"
        '
        'Senha
        '
        Me.Senha.Location = New System.Drawing.Point(9, 84)
        Me.Senha.Name = "Senha"
        Me.Senha.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Senha.Size = New System.Drawing.Size(122, 20)
        Me.Senha.TabIndex = 50
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "Email"
        '
        'Email
        '
        Me.Email.Location = New System.Drawing.Point(9, 39)
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(225, 20)
        Me.Email.TabIndex = 48
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(291, 230)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 13)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "OU"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.BTRecuperarSenha)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.EmailRec)
        Me.Panel2.Location = New System.Drawing.Point(329, 293)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(409, 59)
        Me.Panel2.TabIndex = 54
        '
        'BTRecuperarSenha
        '
        Me.BTRecuperarSenha.Location = New System.Drawing.Point(303, 22)
        Me.BTRecuperarSenha.Name = "BTRecuperarSenha"
        Me.BTRecuperarSenha.Size = New System.Drawing.Size(75, 23)
        Me.BTRecuperarSenha.TabIndex = 59
        Me.BTRecuperarSenha.Text = "Recuperar"
        Me.BTRecuperarSenha.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 27)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 13)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "Email"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(343, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Caso Tenha Esquecido a Senha use este Formulário"
        '
        'EmailRec
        '
        Me.EmailRec.Location = New System.Drawing.Point(61, 24)
        Me.EmailRec.Name = "EmailRec"
        Me.EmailRec.Size = New System.Drawing.Size(225, 20)
        Me.EmailRec.TabIndex = 57
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(748, 160)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'LabelFaltaConta
        '
        Me.LabelFaltaConta.AutoSize = True
        Me.LabelFaltaConta.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFaltaConta.ForeColor = System.Drawing.Color.Red
        Me.LabelFaltaConta.Location = New System.Drawing.Point(301, 9)
        Me.LabelFaltaConta.Name = "LabelFaltaConta"
        Me.LabelFaltaConta.Size = New System.Drawing.Size(382, 18)
        Me.LabelFaltaConta.TabIndex = 56
        Me.LabelFaltaConta.Text = "As suas Configurações ainda não foram definidas"
        '
        'Importar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(775, 358)
        Me.Controls.Add(Me.LabelFaltaConta)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BTCriarConta)
        Me.Controls.Add(Me.BTImportarArquivo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Importar"
        Me.Text = "Importar Dados ou Criar Nova Conta"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BTImportarArquivo As Button
    Friend WithEvents BTCriarConta As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents BTImportarDadosConta As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents Senha As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Email As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents LabelFaltaConta As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents EmailRec As TextBox
    Friend WithEvents BTRecuperarSenha As Button
End Class
