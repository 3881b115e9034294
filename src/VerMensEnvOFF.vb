Public Class VerMensEnvOFF
    ''' <summary>
    ''' Destino and MensID must be set before the delete button is clicked, because the click
    ''' handler passes both as they stand.
    ''' </summary>
    Public Destino As String
    Public MensID As String

    Private Sub VerMensEnvOFF_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub BTEliminarMens_Click(sender As Object, e As EventArgs) Handles BTEliminarMens.Click
        Tela.DeletarMensOFF(MensID, Destino)
        ' The form closes right after the delete call.
        Me.Close()
    End Sub
End Class
