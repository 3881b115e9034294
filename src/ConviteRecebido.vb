''' <summary>
''' Accepting passes CID to Tela.ConfirmarConviteUsu, then CID and CNome to Tela.Soma_Logado, and
''' closes the form. Refusing only closes it. Callers set both fields first.
''' </summary>
Public Class ConviteRecebido

    Public CID As String
    Public CNome As Object

    Private Sub BTAceitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTAceitar.Click
        Tela.ConfirmarConviteUsu(CID)
        Tela.Soma_Logado(CID, CNome)
        Me.Close()
    End Sub

   
    Private Sub BTRecusar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTRecusar.Click
        Me.Close()
    End Sub
End Class
