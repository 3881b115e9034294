Partial Class Multimidea
    Inherits System.Windows.Forms.Form

    Private Panel1 As New Panel

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Multimidea
        '
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Name = "Multimidea"
        Me.ResumeLayout(False)

    End Sub

End Class
