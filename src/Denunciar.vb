' A report form that joins the checked categories into a comma-separated list and requires a
' description of at least 30 characters. It then posts the report as form fields through
' Web.PostDadosWeb and closes after showing the result. The public destino field is sent as the
' Destino field.
Option Compare Text

Public Class Denunciar

    Dim wa As New Web
    Public destino As String
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim tipo As String = ""
        If Pornografia.Checked Then
            tipo = "Pornografia"
        End If
        If Ofensivo.Checked Then
            ' A comma is added only after an earlier category, so Pornografia plus Ilegal gives
            ' "Pornografia,Ilegal".
            If tipo.Length > 1 Then tipo &= ","
            tipo &= "Ofensivo"
        End If
        If Ilegal.Checked Then
            If tipo.Length > 1 Then tipo &= ","
            tipo &= "Ilegal"
        End If
        If tipo.Length = 0 Then
            Call MessageBox.Show("Favor informar qual o tipo de denúncia")
            Exit Sub
        End If
        If Descricao.Text.Length < 30 Then
            Call MessageBox.Show("Favor informar mais detalhes sobre a denúncia")
            Exit Sub
        End If
        Dim post As String = "Origem=" & Tela.ID & "&Nome=" & Uri.EscapeDataString(Tela.Nome) & "&Descricao=" & Uri.EscapeDataString(Descricao.Text) & "&CSE=" & Tela.CodCon
        post &= "&Destino=" & destino & "&Tipos=" & tipo
        Dim Resultado As String = wa.PostDadosWeb("https://servidor.example/multimensDEN12532.php", post)
        ' Option Compare Text makes this check case-insensitive, so "ok" also counts as success.
        If Resultado = "OK" Then
            MessageBox.Show("Denúncia registrada com Sucesso" & vbCrLf & "Esta será analisada em breve!", "Denúncia Registrada")
            Close()
        Else
            ' The server reply is shown, and the form closes either way.
            MessageBox.Show("Falha ao tentar registrar a denúncia" & vbCrLf & "Favor tentar mais tarde" & vbCrLf & Resultado, "ERRO")
            Close()
        End If
    End Sub
End Class
