<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BloqDen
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
        Me.BloqueiosNav = New System.Windows.Forms.WebBrowser()
        Me.FDenunciar = New System.Windows.Forms.RadioButton()
        Me.FDesbloquear = New System.Windows.Forms.RadioButton()
        Me.FBloquear = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'BloqueiosNav
        '
        Me.BloqueiosNav.IsWebBrowserContextMenuEnabled = False
        Me.BloqueiosNav.Location = New System.Drawing.Point(-2, 44)
        Me.BloqueiosNav.Margin = New System.Windows.Forms.Padding(60, 3, 3, 3)
        Me.BloqueiosNav.MinimumSize = New System.Drawing.Size(20, 20)
        Me.BloqueiosNav.Name = "BloqueiosNav"
        Me.BloqueiosNav.Size = New System.Drawing.Size(800, 405)
        Me.BloqueiosNav.TabIndex = 1
        Me.BloqueiosNav.Url = New System.Uri("", System.UriKind.Relative)
        '
        'FDenunciar
        '
        Me.FDenunciar.AutoSize = True
        Me.FDenunciar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FDenunciar.Location = New System.Drawing.Point(710, 15)
        Me.FDenunciar.Name = "FDenunciar"
        Me.FDenunciar.Size = New System.Drawing.Size(91, 19)
        Me.FDenunciar.TabIndex = 30
        Me.FDenunciar.Text = "Denunciar"
        Me.FDenunciar.UseVisualStyleBackColor = True
        '
        'FDesbloquear
        '
        Me.FDesbloquear.AutoSize = True
        Me.FDesbloquear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FDesbloquear.Location = New System.Drawing.Point(601, 15)
        Me.FDesbloquear.Name = "FDesbloquear"
        Me.FDesbloquear.Size = New System.Drawing.Size(107, 19)
        Me.FDesbloquear.TabIndex = 29
        Me.FDesbloquear.Text = "Desbloquear"
        Me.FDesbloquear.UseVisualStyleBackColor = True
        '
        'FBloquear
        '
        Me.FBloquear.AutoSize = True
        Me.FBloquear.Checked = True
        Me.FBloquear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FBloquear.Location = New System.Drawing.Point(510, 15)
        Me.FBloquear.Name = "FBloquear"
        Me.FBloquear.Size = New System.Drawing.Size(83, 19)
        Me.FBloquear.TabIndex = 28
        Me.FBloquear.TabStop = True
        Me.FBloquear.Text = "Bloquear"
        Me.FBloquear.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(435, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 15)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "FUNÇÃO"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(400, 18)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Escolha uma função e depois o usuário para aplicar"
        '
        'BloqDen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FDenunciar)
        Me.Controls.Add(Me.FDesbloquear)
        Me.Controls.Add(Me.FBloquear)
        Me.Controls.Add(Me.BloqueiosNav)
        Me.Name = "BloqDen"
        Me.Text = "Bloquear / Desbloquear / Denunciar"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BloqueiosNav As WebBrowser
    Friend WithEvents FDenunciar As RadioButton
    Friend WithEvents FDesbloquear As RadioButton
    Friend WithEvents FBloquear As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
End Class
