Option Compare Text

Public Class BloqDen

    Public CodCon As Long = 0
    Dim EstiloBlq As String = "border:4px solid #FF5050"

    Private wa As Web = New Web

    Private Sub BloqDen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim ut As String = "https://chat.example/UsuariosMChatI.php?ID" + "=" & Tela.ID
        BloqueiosNav.Navigate(ut)
    End Sub

    Private Sub BloqueiosNav_MouseDown(sender As System.Object, e As HtmlElementEventArgs)
        On Error Resume Next
        If e.MouseButtonsPressed = MouseButtons.Left Then
            Dim sr As HtmlElement = BloqueiosNav.Document.GetElementFromPoint(e.ClientMousePosition)
            Dim dest As String = sr.GetAttribute("usu")
            Dim users As String = sr.GetAttribute("nome")
            Dim src As HtmlElement = BloqueiosNav.Document.GetElementById(dest)
            Dim dd As Double = dest
            If dd < 1 Then
                Exit Sub
            End If
            If FBloquear.Checked = True And Tela.Bloqueios.IndexOf("'" & dest & "'") = -1 Then
                src.Style = EstiloBlq
                If Tela.Bloqueios.Length > 2 Then
                    Tela.Bloqueios += ","
                End If
                Tela.Bloqueios += ("'" & dest & "'")
                GravarAlts()
            Else
                If FDesbloquear.Checked = True Then
                    If Tela.Bloqueios.IndexOf("'" & dest & "'") > -1 Then
                        src.Style = ""
                        Tela.Bloqueios = Tela.Bloqueios.Replace("," & "'" & dest & "'", "")
                        Tela.Bloqueios = Tela.Bloqueios.Replace("'" & dest & "'" & ",", "")
                        Tela.Bloqueios = Tela.Bloqueios.Replace("'" & dest & "'", "")
                        GravarAlts()
                    Else
                        MessageBox.Show("O Usuário " & users & " já se encontra desbloqueado")
                    End If
                Else
                    If FDenunciar.Checked = True Then
                        Denunciar.PictureBox1.LoadAsync(sr.GetAttribute("src"))
                        Denunciar.Nome.Text = users
                        Denunciar.destino = dest
                        Me.TopMost = False
                        Denunciar.Show()
                        Denunciar.TopMost = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub BloqueiosNav_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles BloqueiosNav.DocumentCompleted
        If BloqueiosNav.DocumentText.Length < 1000 Then Exit Sub
        With BloqueiosNav.Document
            AddHandler .Body.MouseDown, AddressOf BloqueiosNav_MouseDown
        End With
        AtualizarBloqueados()
    End Sub

    Private Sub GravarAlts()
        Dim Dads As String = Tela.ID & "||" & Tela.Nome & "||" & Tela.Email & "||" & Tela.Nascimento & "||" & Tela.Sexo & "||" & Tela.Interesses & "||" & Tela.Senha & "||" & Tela.Bloqueios

        Dim str As String = "ID=" & Tela.ID & "&Nome=" & Uri.EscapeDataString(Tela.Nome) & "&Email=" & Uri.EscapeDataString(Tela.Email) & "&Senha=" & Uri.EscapeDataString(Tela.Senha) & "&Nascimento=" & Tela.Nascimento & "&Sexo=" & Tela.Sexo
        str += ("&Interesses=" & Uri.EscapeDataString(Tela.Interesses) & "&Bloqueios=" & Tela.Bloqueios)

        Dim tex As String = wa.PostDadosWeb("https://chat.example/AlteraMChat.php", str)
        If tex = "OK" Then
            Dads = Cryptos(Dads)
            My.Computer.FileSystem.WriteAllText(Tela.Diretorio + "\Bibliotecas\configuracoes.dad", Dads, False)
            MessageBox.Show("Dados de Bloqueios alterados com Sucesso" & vbCrLf + tex, "Dados Alterados")
            Tela.AtualizaUsuMensOFF()
        Else
            MessageBox.Show("Falha ao tentar alterar os dados de Bloqueios" + vbCrLf + "Favor tentar mais tarde" + vbCrLf + tex, "ERRO")
        End If
    End Sub

    Public Function Cryptos(ByVal Texto As String) As String
        Dim ReverteTexto As String
        Dim NovoCaractere As String
        Dim TextoCriptografado As String = ""
        Dim i As Integer
        ReverteTexto = StrReverse(Texto)
        For i = 0 To ReverteTexto.Length - 1
            NovoCaractere = Asc(ReverteTexto.Substring(i, 1))
            TextoCriptografado += NovoCaractere.PadLeft(3, "0")
        Next
        Return TextoCriptografado
    End Function

    Private Sub AtualizarBloqueados()
        If Tela.Bloqueios.Length < 3 Then Exit Sub
        Dim bl() As String = Split(Tela.Bloqueios, ",")
        For Each e As String In bl
            e = e.Replace("'", "")
            Dim dd As Double = e
            If dd > 0 And BloqueiosNav.Document.GetElementById(e) IsNot Nothing Then
                BloqueiosNav.Document.GetElementById(e).Style = EstiloBlq
            End If

        Next
    End Sub
End Class
