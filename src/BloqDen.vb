Option Compare Text

''' <summary>
''' Shows a web page of chat users and lets a left click on a user block, unblock or report that
''' user, depending on which of FBloquear, FDesbloquear or FDenunciar is checked. Loading the form
''' navigates to the page, and DocumentCompleted attaches the click handler and gives
''' already-blocked users a red border. The block list is kept in Tela.Bloqueios as comma-separated
''' quoted IDs such as '12','7'. Each change is posted to the server, and the encoded profile is
''' rewritten to disk only when the reply is "OK".
''' </summary>
Public Class BloqDen

    Public CodCon As Long = 0
    Dim EstiloBlq As String = "border:4px solid #FF5050"

    Private wa As Web = New Web

    Private Sub BloqDen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        BloqueiosNav.Navigate("https://chat.example/UsuariosMChatI.php?ID=" & Tela.ID)
    End Sub

    Private Sub BloqueiosNav_MouseDown(sender As System.Object, e As HtmlElementEventArgs)
        On Error Resume Next
        If e.MouseButtonsPressed = MouseButtons.Left Then
            Dim ele As HtmlElement = BloqueiosNav.Document.GetElementFromPoint(e.ClientMousePosition)
            Dim dest As String = ele.GetAttribute("usu")
            Dim nome As String = ele.GetAttribute("nome")
            Dim foto As HtmlElement = BloqueiosNav.Document.GetElementById(dest)
            ' If the usu attribute is empty or not numeric, the conversion fails and On Error
            ' Resume Next leaves dd at 0, so clicks outside user elements exit below.
            Dim dd As Double = dest
            If dd < 1 Then
                Exit Sub
            End If
            ' The ID is searched with its quotes, so '1' does not match inside '12'.
            If FBloquear.Checked = True And Tela.Bloqueios.IndexOf("'" & dest & "'") = -1 Then
                foto.Style = EstiloBlq
                ' A single entry is at least three characters, e.g. '5', so the comma is added
                ' only when an entry already exists: "" becomes "'12'", then "'12','7'".
                If Tela.Bloqueios.Length > 2 Then
                    Tela.Bloqueios += ","
                End If
                Tela.Bloqueios += ("'" & dest & "'")
                GravarAlts()
            Else
                If FDesbloquear.Checked = True Then
                    If Tela.Bloqueios.IndexOf("'" & dest & "'") > -1 Then
                        foto.Style = ""
                        ' Order matters. A trailing or middle entry is removed with its leading
                        ' comma, a first entry with its following comma, and a lone entry by
                        ' itself. For example, removing 7 from "'12','7'" leaves "'12'".
                        Tela.Bloqueios = Tela.Bloqueios.Replace("," & "'" & dest & "'", "")
                        Tela.Bloqueios = Tela.Bloqueios.Replace("'" & dest & "'" & ",", "")
                        Tela.Bloqueios = Tela.Bloqueios.Replace("'" & dest & "'", "")
                        GravarAlts()
                    Else
                        MessageBox.Show("O Usuário " & nome & " já se encontra desbloqueado")
                    End If
                Else
                    If FDenunciar.Checked = True Then
                        Denunciar.PictureBox1.LoadAsync(ele.GetAttribute("src"))
                        Denunciar.Nome.Text = nome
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
        ' Pages shorter than 1000 characters get no click handler and no highlighting.
        If BloqueiosNav.DocumentText.Length < 1000 Then Exit Sub
        With BloqueiosNav.Document
            AddHandler .Body.MouseDown, AddressOf BloqueiosNav_MouseDown
        End With
        AtualizarBloqueados()
    End Sub

    Private Sub GravarAlts()
        Dim Dados As String = Tela.ID & "||" & Tela.Nome & "||" & Tela.Email & "||" & Tela.Nascimento & "||" & Tela.Sexo & "||" & Tela.Interesses & "||" & Tela.Senha & "||" & Tela.Bloqueios

        Dim Params As String = "ID=" & Tela.ID & "&Nome=" & Uri.EscapeDataString(Tela.Nome) & "&Email=" & Uri.EscapeDataString(Tela.Email) & "&Senha=" & Uri.EscapeDataString(Tela.Senha) & "&Nascimento=" & Tela.Nascimento & "&Sexo=" & Tela.Sexo
        Params += ("&Interesses=" & Uri.EscapeDataString(Tela.Interesses) & "&Bloqueios=" & Tela.Bloqueios)

        ' The local file and the refresh change only after the server replies exactly "OK".
        ' Otherwise Tela.Bloqueios keeps the edit in memory, but nothing is saved.
        Dim Resultado As String = wa.PostDadosWeb("https://chat.example/AlteraMChat.php", Params)
        If Resultado = "OK" Then
            Dados = Cryptos(Dados)
            My.Computer.FileSystem.WriteAllText(Tela.Diretorio + "\Bibliotecas\configuracoes.dad", Dados, False)
            MessageBox.Show("Dados de Bloqueios alterados com Sucesso" & vbCrLf + Resultado, "Dados Alterados")
            Tela.AtualizaUsuMensOFF()
        Else
            MessageBox.Show("Falha ao tentar alterar os dados de Bloqueios" + vbCrLf + "Favor tentar mais tarde" + vbCrLf + Resultado, "ERRO")
        End If
    End Sub

    ''' <summary>
    ''' Reverses the text and writes each character's Asc code as three digits. For example, "ab"
    ''' becomes "ba", which becomes "098097".
    ''' </summary>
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
        ' Fewer than three characters cannot hold one quoted ID, so there is nothing to mark.
        If Tela.Bloqueios.Length < 3 Then Exit Sub
        Dim bl() As String = Split(Tela.Bloqueios, ",")
        For Each e As String In bl
            e = e.Replace("'", "")
            Dim dd As Double = e
            ' Entries that are not positive, or whose element is absent from the page, are
            ' skipped.
            If dd > 0 And BloqueiosNav.Document.GetElementById(e) IsNot Nothing Then
                BloqueiosNav.Document.GetElementById(e).Style = EstiloBlq
            End If

        Next
    End Sub
End Class
