''' <summary>
''' Replies to Destino with a new subject and message, or deletes message MensID through Tela; both
''' fields need setting before a button is pressed.
''' </summary>
Public Class VerMensagemOFF
    Public Destino As String
    Public MensID As String
    Private Sub BTAceitar_Click(sender As Object, e As EventArgs) Handles BTAceitar.Click
        ' Same limits as MensOffLineForm: subject of 6 or more characters, message of 11 or more.
        If Titulo.TextLength > 5 And Mensagem.TextLength > 10 Then
            Tela.EnviarMensOFF(Titulo.Text, Mensagem.Text, Destino)
            Me.Close()
        Else
            MessageBox.Show("Favor escrever um Assunto e uma mensagem")
        End If
    End Sub

    Private Sub BTEliminarMens_Click(sender As Object, e As EventArgs) Handles BTEliminarMens.Click
        Tela.DeletarMensOFF(MensID, Destino)
        Me.Close()
    End Sub
End Class
