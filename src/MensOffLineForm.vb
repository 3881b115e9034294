''' <summary>
''' Sends the typed subject and message to Destino through Tela.EnviarMensOFF and closes; declining
''' closes the form without sending.
''' </summary>
Public Class MensOffLineForm
    Public Destino As String
    Private Sub BTRecusar_Click(sender As Object, e As EventArgs) Handles BTRecusar.Click
        Me.Close()
    End Sub

    Private Sub BTAceitar_Click(sender As Object, e As EventArgs) Handles BTAceitar.Click
        ' Requires a subject of at least 6 characters and a message of at least 11.
        If Titulo.TextLength > 5 And Mensagem.TextLength > 10 Then
            Tela.EnviarMensOFF(Titulo.Text, Mensagem.Text, Destino)
            Me.Close()
        Else
            MessageBox.Show("Favor escrever um Assunto e uma mensagem")
        End If
    End Sub
End Class
