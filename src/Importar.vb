' Lets a user restore an existing chat account on this machine, or reach the screens for creating
' one or recovering its password. Login and recovery both post form data through the shared Web
' instance and branch on the server's reply. The two codes "0" and "1" mean missing data or a
' failed match; any other login reply is read as the account record. The record fills Tela's
' fields and is saved to configuracoes.dad. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text
Public Class Importar
    Dim wa As New Web
    Private Sub Importar_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' An account already loaded in Tela disables account creation and prefills both email
        ' boxes. "And" evaluates both sides without short-circuiting.
        If Tela.Nome <> "" And Tela.Email <> "" Then
            LabelFaltaConta.Text = ""
            BTCriarConta.Enabled = False
            Email.Text = Tela.Email
            EmailRec.Text = Tela.Email
        End If
    End Sub
    Private Sub BTImportarDadosConta_Click(sender As Object, e As EventArgs) Handles BTImportarDadosConta.Click
        If Email.Text <> "" And Senha.Text <> "" Then
            Dim conteudo As String
            Dim dadosUser As String
            Dim Campos() As String
            ' EscapeDataString keeps an "&" or "=" typed in the email or password from breaking
            ' the form body.
            conteudo = "Email=" & Uri.EscapeDataString(Email.Text) & "&Senha=" & Uri.EscapeDataString(Senha.Text)
            dadosUser = wa.PostDadosWeb("https://chatservice.example/ImportaMChat.php", conteudo)
            If dadosUser = "0" Then
                MessageBox.Show("Falta Dados", "Erro")
            Else
                If dadosUser = "1" Then
                    MessageBox.Show("Email errado e ou Senha errada," & vbCrLf & "favor verificar os dados digitados", "Erro")
                Else
                    ' The limit of 8 keeps any later "||" inside Campos(7). For example, a reply
                    ' of seven fields gives Count 7, so Bloqueios is left unchanged.
                    Campos = Split(dadosUser, "||", 8)
                    If Campos.Count > 6 Then
                        ' Campos(0) must be integer text, or CInt raises an exception.
                        Tela.ID = CInt(Campos(0))
                        Tela.Nome = Campos(1)
                        Tela.Email = Campos(2)
                        Tela.Nascimento = Campos(3)
                        Tela.Sexo = Campos(4)
                        Tela.Interesses = Campos(5)
                        Tela.Senha = Campos(6)
                        If Campos.Count > 7 Then
                            Tela.Bloqueios = Campos(7)
                        End If
                        ' Waits up to 2000 ms and overwrites any existing photo file; an account without
                        ' a photo on the server is imported all the same.
                        Try
                            My.Computer.Network.DownloadFile("https://chatservice.example/Logados_Fotos/" & Campos(0) & ".jpg", Tela.Diretorio & "\Bibliotecas\" & Tela.ID & ".jpg", "", "", False, 2000, True)
                        Catch ex As Net.WebException
                        End Try
                        ' The whole raw reply, not the parsed fields, goes through
                        ' Configs.Cryptos. The False below overwrites any earlier
                        ' configuracoes.dad.
                        dadosUser = Configs.Cryptos(dadosUser)
                        My.Computer.FileSystem.WriteAllText(Tela.Diretorio & "\Bibliotecas\configuracoes.dad", dadosUser, False)
                        MessageBox.Show("Dados Recuperados com Sucesso", "Dados Recuperados")
                        Me.Close()
                    Else
                        MessageBox.Show("Falha ao Tentar Recuperar Dados", "Erro")
                    End If
                End If
            End If
        Else
            MessageBox.Show("Favor preencher o Email e a Senha")
        End If
    End Sub

    Private Sub BTImportarArquivo_Click(sender As Object, e As EventArgs) Handles BTImportarArquivo.Click
        Tela.ImportarFileDialog1.Filter = "Configurações MultiChat (*.dad)|*.dad"
        Tela.ImportarFileDialog1.Title = "Importar Dados de outro Computador"
        ' The dialog result is not checked, so the form closes whether a file was chosen or the
        ' dialog was cancelled.
        Tela.ImportarFileDialog1.ShowDialog()
        Me.Close()
    End Sub

    Private Sub BTCriarConta_Click(sender As Object, e As EventArgs) Handles BTCriarConta.Click
        ' Opens Configs to create a new account, then closes this form.
        Configs.Show()
        Me.Close()
    End Sub

    Private Sub BTRecuperarSenha_Click(sender As Object, e As EventArgs) Handles BTRecuperarSenha.Click
        ' With an empty email box, nothing is sent and no message appears.
        If EmailRec.Text <> "" Then
            Dim conteudo As String
            Dim dadosUser As String
            conteudo = "Email=" & Uri.EscapeDataString(EmailRec.Text)
            dadosUser = wa.PostDadosWeb("https://chatservice.example/RecuperaSenhaMChat.php", conteudo)
            If dadosUser = "0" Then
                MessageBox.Show("Falta Dados", "Erro")
            Else
                If dadosUser = "1" Then
                    MessageBox.Show("Email não encontrado," & vbCrLf & "favor verificar os dados digitados", "Erro")
                Else
                    ' Under Option Compare Text, "ok" also matches. Any other reply is shown to
                    ' the user exactly as received.
                    If dadosUser = "OK" Then
                        MessageBox.Show("Sua senha foi enviada para seu Email," & vbCrLf & "favor verificar em sua conta dentro de alguns instantes", "Recuperação de Senha")
                    Else
                        MessageBox.Show(dadosUser, "Recuperação de Senha")
                    End If
                End If
            End If
        End If
    End Sub
End Class
