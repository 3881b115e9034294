<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConviteRecebido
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
        Me.BTRecusar = New System.Windows.Forms.Button()
        Me.BTAceitar = New System.Windows.Forms.Button()
        Me.TextoConvite = New System.Windows.Forms.Label()
        Me.TextoNomeUsu = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(12, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(174, 145)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'BTRecusar
        '
        Me.BTRecusar.BackColor = System.Drawing.Color.IndianRed
        Me.BTRecusar.Location = New System.Drawing.Point(56, 207)
        Me.BTRecusar.Name = "BTRecusar"
        Me.BTRecusar.Size = New System.Drawing.Size(75, 23)
        Me.BTRecusar.TabIndex = 2
        Me.BTRecusar.Text = "Recusar"
        Me.BTRecusar.UseVisualStyleBackColor = False
        '
        'BTAceitar
        '
        Me.BTAceitar.BackColor = System.Drawing.Color.Chartreuse
        Me.BTAceitar.Location = New System.Drawing.Point(250, 207)
        Me.BTAceitar.Name = "BTAceitar"
        Me.BTAceitar.Size = New System.Drawing.Size(75, 23)
        Me.BTAceitar.TabIndex = 3
        Me.BTAceitar.Text = "Aceitar"
        Me.BTAceitar.UseVisualStyleBackColor = False
        '
        'TextoConvite
        '
        Me.TextoConvite.AutoSize = True
        Me.TextoConvite.Location = New System.Drawing.Point(192, 34)
        Me.TextoConvite.Name = "TextoConvite"
        Me.TextoConvite.Size = New System.Drawing.Size(184, 13)
        Me.TextoConvite.TabIndex = 4
        Me.TextoConvite.Text = "Você recebeu um convite do usuário "
        '
        'TextoNomeUsu
        '
        Me.TextoNomeUsu.AutoSize = True
        Me.TextoNomeUsu.Location = New System.Drawing.Point(223, 71)
        Me.TextoNomeUsu.Name = "TextoNomeUsu"
        Me.TextoNomeUsu.Size = New System.Drawing.Size(35, 13)
        Me.TextoNomeUsu.TabIndex = 5
        Me.TextoNomeUsu.Text = "Nome"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(223, 155)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Oque Deseja Fazer?"
        '
        'ConviteRecebido
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(383, 262)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextoNomeUsu)
        Me.Controls.Add(Me.TextoConvite)
        Me.Controls.Add(Me.BTAceitar)
        Me.Controls.Add(Me.BTRecusar)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "ConviteRecebido"
        Me.ShowInTaskbar = False
        Me.Text = "Convite Recebido"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents BTRecusar As System.Windows.Forms.Button
    Friend WithEvents BTAceitar As System.Windows.Forms.Button
    Friend WithEvents TextoConvite As System.Windows.Forms.Label
    Friend WithEvents TextoNomeUsu As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
