<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VerMensEnvOFF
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
        Me.BTEliminarMens = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MensagemRec = New System.Windows.Forms.TextBox()
        Me.TituloRec = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BTEliminarMens
        '
        Me.BTEliminarMens.BackColor = System.Drawing.Color.IndianRed
        Me.BTEliminarMens.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTEliminarMens.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BTEliminarMens.Location = New System.Drawing.Point(356, 16)
        Me.BTEliminarMens.Name = "BTEliminarMens"
        Me.BTEliminarMens.Size = New System.Drawing.Size(154, 32)
        Me.BTEliminarMens.TabIndex = 35
        Me.BTEliminarMens.Text = "Eliminar Mensagem"
        Me.BTEliminarMens.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(199, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "MENSAGEM"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(199, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 13)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "ASSUNTO"
        '
        'MensagemRec
        '
        Me.MensagemRec.Location = New System.Drawing.Point(202, 102)
        Me.MensagemRec.Multiline = True
        Me.MensagemRec.Name = "MensagemRec"
        Me.MensagemRec.ReadOnly = True
        Me.MensagemRec.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MensagemRec.Size = New System.Drawing.Size(350, 109)
        Me.MensagemRec.TabIndex = 32
        '
        'TituloRec
        '
        Me.TituloRec.Location = New System.Drawing.Point(202, 62)
        Me.TituloRec.Name = "TituloRec"
        Me.TituloRec.ReadOnly = True
        Me.TituloRec.Size = New System.Drawing.Size(350, 20)
        Me.TituloRec.TabIndex = 31
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 13)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "DESTINATÁRIO"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 33)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Mensagem Enviada"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(6, 66)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(174, 145)
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.TabStop = False
        '
        'VerMensEnvOFF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(617, 254)
        Me.Controls.Add(Me.BTEliminarMens)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.MensagemRec)
        Me.Controls.Add(Me.TituloRec)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "VerMensEnvOFF"
        Me.Text = "VerMensEnvOFF"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BTEliminarMens As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents MensagemRec As TextBox
    Friend WithEvents TituloRec As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox1 As PictureBox
End Class
