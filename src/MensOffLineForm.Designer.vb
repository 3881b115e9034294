<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MensOffLineForm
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
        Me.BTAceitar = New System.Windows.Forms.Button()
        Me.BTRecusar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Titulo = New System.Windows.Forms.TextBox()
        Me.Mensagem = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(12, 101)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(174, 145)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'BTAceitar
        '
        Me.BTAceitar.BackColor = System.Drawing.Color.Chartreuse
        Me.BTAceitar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTAceitar.Location = New System.Drawing.Point(362, 290)
        Me.BTAceitar.Name = "BTAceitar"
        Me.BTAceitar.Size = New System.Drawing.Size(90, 30)
        Me.BTAceitar.TabIndex = 5
        Me.BTAceitar.Text = "Enviar"
        Me.BTAceitar.UseVisualStyleBackColor = False
        '
        'BTRecusar
        '
        Me.BTRecusar.BackColor = System.Drawing.Color.IndianRed
        Me.BTRecusar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTRecusar.Location = New System.Drawing.Point(168, 290)
        Me.BTRecusar.Name = "BTRecusar"
        Me.BTRecusar.Size = New System.Drawing.Size(90, 30)
        Me.BTRecusar.TabIndex = 4
        Me.BTRecusar.Text = "Cancelar"
        Me.BTRecusar.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.Label1.Location = New System.Drawing.Point(67, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(461, 33)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "ENVIAR MENSAGEM OFFLINE "
        '
        'Titulo
        '
        Me.Titulo.Location = New System.Drawing.Point(235, 89)
        Me.Titulo.Name = "Titulo"
        Me.Titulo.Size = New System.Drawing.Size(350, 20)
        Me.Titulo.TabIndex = 7
        '
        'Mensagem
        '
        Me.Mensagem.Location = New System.Drawing.Point(235, 137)
        Me.Mensagem.Multiline = True
        Me.Mensagem.Name = "Mensagem"
        Me.Mensagem.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Mensagem.Size = New System.Drawing.Size(350, 109)
        Me.Mensagem.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(232, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "ASSUNTO"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(232, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "MENSAGEM"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "DESTINATÁRIO"
        '
        'MensOffLineForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(611, 348)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Mensagem)
        Me.Controls.Add(Me.Titulo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BTAceitar)
        Me.Controls.Add(Me.BTRecusar)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "MensOffLineForm"
        Me.Text = "Enviar Mensagem Ofline"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents BTAceitar As Button
    Friend WithEvents BTRecusar As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Titulo As TextBox
    Friend WithEvents Mensagem As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
End Class
