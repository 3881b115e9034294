<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VerMensagemOFF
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Mensagem = New System.Windows.Forms.TextBox()
        Me.Titulo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BTAceitar = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MensagemRec = New System.Windows.Forms.TextBox()
        Me.TituloRec = New System.Windows.Forms.TextBox()
        Me.BTEliminarMens = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 13)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "DESTINATÁRIO"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 293)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "MENSAGEM"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 252)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "ASSUNTO"
        '
        'Mensagem
        '
        Me.Mensagem.Location = New System.Drawing.Point(28, 307)
        Me.Mensagem.Multiline = True
        Me.Mensagem.Name = "Mensagem"
        Me.Mensagem.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Mensagem.Size = New System.Drawing.Size(350, 109)
        Me.Mensagem.TabIndex = 17
        '
        'Titulo
        '
        Me.Titulo.Location = New System.Drawing.Point(28, 267)
        Me.Titulo.Name = "Titulo"
        Me.Titulo.Size = New System.Drawing.Size(350, 20)
        Me.Titulo.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.Label1.Location = New System.Drawing.Point(15, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(307, 33)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Mensagem Recebida"
        '
        'BTAceitar
        '
        Me.BTAceitar.BackColor = System.Drawing.Color.Chartreuse
        Me.BTAceitar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTAceitar.Location = New System.Drawing.Point(423, 348)
        Me.BTAceitar.Name = "BTAceitar"
        Me.BTAceitar.Size = New System.Drawing.Size(90, 30)
        Me.BTAceitar.TabIndex = 14
        Me.BTAceitar.Text = "Enviar"
        Me.BTAceitar.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(9, 62)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(174, 145)
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.Label5.Location = New System.Drawing.Point(15, 216)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(353, 33)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Responder a Mensagem"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(202, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "MENSAGEM"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(202, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "ASSUNTO"
        '
        'MensagemRec
        '
        Me.MensagemRec.Location = New System.Drawing.Point(205, 98)
        Me.MensagemRec.Multiline = True
        Me.MensagemRec.Name = "MensagemRec"
        Me.MensagemRec.ReadOnly = True
        Me.MensagemRec.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MensagemRec.Size = New System.Drawing.Size(350, 109)
        Me.MensagemRec.TabIndex = 23
        '
        'TituloRec
        '
        Me.TituloRec.Location = New System.Drawing.Point(205, 58)
        Me.TituloRec.Name = "TituloRec"
        Me.TituloRec.ReadOnly = True
        Me.TituloRec.Size = New System.Drawing.Size(350, 20)
        Me.TituloRec.TabIndex = 22
        '
        'BTEliminarMens
        '
        Me.BTEliminarMens.BackColor = System.Drawing.Color.IndianRed
        Me.BTEliminarMens.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTEliminarMens.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BTEliminarMens.Location = New System.Drawing.Point(359, 12)
        Me.BTEliminarMens.Name = "BTEliminarMens"
        Me.BTEliminarMens.Size = New System.Drawing.Size(154, 32)
        Me.BTEliminarMens.TabIndex = 26
        Me.BTEliminarMens.Text = "Eliminar Mensagem"
        Me.BTEliminarMens.UseVisualStyleBackColor = False
        '
        'VerMensagemOFF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(566, 418)
        Me.Controls.Add(Me.BTEliminarMens)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.MensagemRec)
        Me.Controls.Add(Me.TituloRec)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Mensagem)
        Me.Controls.Add(Me.Titulo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BTAceitar)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "VerMensagemOFF"
        Me.Text = "VerMensagemOFF"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Mensagem As TextBox
    Friend WithEvents Titulo As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents BTAceitar As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents MensagemRec As TextBox
    Friend WithEvents TituloRec As TextBox
    Friend WithEvents BTEliminarMens As Button
End Class
