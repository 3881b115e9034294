''' <summary>
''' Edits the user's chat registration data held on Tela (name, email, birth date, sex, interest
''' check boxes and a photo) and saves it on the server and in an encoded configuracoes.dad file.
''' Load copies Tela's values into the controls. The change handlers and the photo loader add to
''' CadAlt: whole units for data changes and 0.01 for each new photo. BotaoGravar_Click reads CadAlt
''' to pick its actions. With no ID yet it registers and stores the returned ID. Otherwise it
''' uploads the photo when CadAlt has a fractional part and posts the data when CadAlt is above 0.9.
''' Cryptos reverses text and writes each character as a zero-padded three-digit Asc code, and
''' DeCryptos reverses that encoding.
''' </summary>
Public Class Configs
    Dim ObjetoS As String = ""
    ''' <summary>
    ''' Change counter: each data edit adds 1 and each loaded photo adds 0.01, so 2.03 means two
    ''' data changes and three new photos.
    ''' </summary>
    Dim CadAlt As Double = 0
    Dim wa As New Web
    Private Sub Configs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failing statement below is skipped and loading continues with the next one.
        On Error Resume Next
        If Tela.ID > 0 Then
            CadastroID.Text = " Cadastro ID : " & Tela.ID
            CadastroID.BackColor = Color.Aquamarine
        Else
            CadastroID.Text = " Cadastro ID : não registrado"
            CadastroID.BackColor = Color.Red
        End If
        Nome.Text = Tela.Nome
        Email.Text = Tela.Email
        Nascimento.Text = Tela.Nascimento
        ' Anything other than "Masculino", including an empty value, selects Feminino.
        If Tela.Sexo = "Masculino" Then
            Masculino.Checked = True
        Else
            Feminino.Checked = True
        End If
        If My.Computer.FileSystem.FileExists(Tela.Diretorio & "\Bibliotecas\" & Tela.ID & ".jpg") Then
            ' The stream is wrapped in a new Bitmap so it can be closed while the image is still
            ' shown; Image.FromStream needs its stream kept open.
            Dim foto As New IO.FileStream(Tela.Diretorio & "\Bibliotecas\" & Tela.ID & ".jpg", IO.FileMode.Open)
            PictureBox1.Image = New Bitmap(Image.FromStream(foto))
            foto.Close()
        End If

        ' Interests are matched by check box caption, so a caption that is a substring of another
        ' stored interest also gets checked.
        For Each Caixa As CheckBox In Me.Controls.OfType(Of CheckBox)()
            If Tela.Interesses.Contains(Caixa.Text) Then
                Caixa.Checked = True
            End If
        Next

    End Sub

    Private Sub BotaoGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BotaoGravar.Click
        If Nome.Text = "" Or Email.Text = "" Or Nascimento.Text = "" Then
            MessageBox.Show("Dados Incompletos" & vbCrLf & "Favor preencher todos os Campos antes de Gravar", "Erro: Falta Dados")
            Exit Sub
        End If

        Dim Respr As String
        ' Resps becomes the pipe-separated text for the local file, and Params becomes the form
        ' body for the server posts.
        Dim Resps As String = Tela.ID & "||" & Nome.Text & "||" & Email.Text & "||" & Nascimento.Text & "||"
        Dim Params As String = "&ID=" & Tela.ID & "&Nome=" & Uri.EscapeDataString(Nome.Text) & "&Email=" & Uri.EscapeDataString(Email.Text) & "&Nascimento=" & Nascimento.Text & "&Sexo="
        If Feminino.Checked Then
            Resps = Resps & "Feminino" & "||"
            Tela.Sexo = "Feminino"
            Params = Params & "Feminino&Preferencias="
        Else
            Resps = Resps & "Masculino" & "||"
            Tela.Sexo = "Masculino"
            Params = Params & "Masculino&Preferencias="
        End If
        ' The old interests string is kept so the rebuilt one can be compared with it below.
        Respr = Tela.Interesses
        Tela.Interesses = ""

        For Each rcontrol In Me.Controls
            ' Only controls whose exact type is CheckBox count; each checked caption is followed
            ' by "%%", e.g. "Esportes%%", which escapes to "Esportes%25%25" in Params.
            If rcontrol.GetType Is GetType(CheckBox) Then
                Dim rcheck As CheckBox = rcontrol
                If rcheck.Checked Then
                    Resps = Resps & rcontrol.Text & "%%"
                    Tela.Interesses = Tela.Interesses & rcontrol.Text & "%%"
                    Params = Params & Uri.EscapeDataString(rcontrol.Text & "%%")
                End If

            End If

        Next
        If Tela.Interesses <> Respr Then CadAlt += 1
        If Tela.ID = 0 Then
            ' A reply that is not a number leaves Tela.ID at 0, so the check below treats it as a
            ' failed registration.
            Integer.TryParse(wa.PostDadosWeb("http://servidor.example/RegistraMChat.php", Params), Tela.ID)
            If Tela.ID < 1 Then
                MessageBox.Show("Falha ao tentar cadastrar" & vbCrLf & "Favor tentar mais tarde", "ERRO")
                Exit Sub
            End If
            MessageBox.Show("Cadastro criado com sucesso: Registro ID: " & Tela.ID & vbCrLf & "Este numero do Registro ID é importante, pois através dele será possível trasnferir seu cadastro para outro computador")
            ' Resps was built while the ID was still 0. The "0" is dropped and the new ID is put
            ' in front, so "0||Ana||..." with ID 57 becomes "57||Ana||...".
            If Resps.StartsWith("0||") Then
                Resps = Resps.Substring(1)
            End If
            Resps = Tela.ID & Resps
            Resps = Cryptos(Resps)
            My.Computer.FileSystem.WriteAllText(Tela.Diretorio & "\Bibliotecas\" & "configuracoes.dad", Resps, False)
            Try
                ' If PictureBox1 has no image, the Bitmap constructor throws and the catch shows
                ' the photo failure message.
                Dim bmap As New Bitmap(PictureBox1.Image)
                Using foto As New IO.FileStream(Tela.Diretorio & "\Bibliotecas\" & Tela.ID & ".jpg", IO.FileMode.Create)
                    bmap.Save(foto, System.Drawing.Imaging.ImageFormat.Jpeg)
                End Using
                My.Computer.Network.UploadFile(Tela.Diretorio & "\Bibliotecas\" & Tela.ID & ".jpg", "http://servidor.example/UploadFotoMChat.php")
            Catch ex As Exception
                MessageBox.Show("Falha ao tentar enviar a sua foto" & vbCrLf & "Favor tentar mais tarde", "ERRO")
            End Try
        Else
            ' A fractional part exists only after a photo was loaded (each adds 0.01), e.g. 1.01
            ' gives 0.01, which triggers the upload.
            If CadAlt - Int(CadAlt) > 0 Then
                Try
                    Dim bmap As New Bitmap(PictureBox1.Image)
                    Using foto As New IO.FileStream(Tela.Diretorio & "\Bibliotecas\" & Tela.ID & ".jpg", IO.FileMode.Create)
                        bmap.Save(foto, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Using
                    My.Computer.Network.UploadFile(Tela.Diretorio & "\Bibliotecas\" & Tela.ID & ".jpg", "http://servidor.example/UploadFotoMChat.php")
                Catch ex As Exception
                    MessageBox.Show("Falha ao tentar enviar a sua foto" & vbCrLf & "Favor tentar mais tarde", "ERRO")
                End Try
            End If
            ' Passes only when at least one whole-unit change was counted; photo increments alone
            ' stay below 0.9.
            If CadAlt > 0.9 Then
                Dim Resultado As String = wa.PostDadosWeb("http://servidor.example/AlteraMChat.php", Params)
                If Resultado = "OK" Then
                    ' The update-path file also stores Tela.Senha and Tela.Bloqueios after the
                    ' profile fields.
                    Resps = Cryptos(Resps & "||" & Tela.Senha & "||" & Tela.Bloqueios)
                    My.Computer.FileSystem.WriteAllText(Tela.Diretorio & "\Bibliotecas\" & "configuracoes.dad", Resps, False)
                    MessageBox.Show("Dados de Cadastro alterados com Sucesso" & vbCrLf & Resultado, "Dados Alterados")
                    CadAlt = 0
                Else
                    MessageBox.Show("Falha ao tentar alterar os dados de Cadastro" & vbCrLf & "Favor tentar mais tarde", "ERRO")
                End If

            End If
        End If

        ' Runs after both branches, even when the update post was not answered with "OK"; only a
        ' failed registration returns before it.
        Tela.Nome = Nome.Text
        Tela.Email = Email.Text
        Tela.Nascimento = Nascimento.Text
        Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Carregar.Filter = "Arquivos de Imagens (*.jpg;*.gif;*.bmp)|*.jpg;*.gif;*.bmp"
        Carregar.Title = "Carregar Imagem"
        ObjetoS = "Imagem"
        Carregar.ShowDialog()
    End Sub
    Private Sub Carregar_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Carregar.FileOk
        If ObjetoS = "Imagem" Then
            ' Carregar is shared, so ObjetoS tells which request opened it; only "Imagem" is
            ' handled.
            PictureBox2.Load(Carregar.FileName)
            Dim oldB As New Bitmap(PictureBox2.Image)
            Dim WidthZoom1 As Single = Me.PictureBox1.Width / Me.PictureBox2.Width
            Dim HeightZoom1 As Single = Me.PictureBox1.Height / Me.PictureBox2.Height
            ' Width × (PictureBox1.Width / PictureBox2.Width) reduces to PictureBox1's size, e.g.
            ' 120×150, so the photo is stretched to the box regardless of its proportions.
            Dim newB As New Bitmap(CInt(PictureBox2.Width * WidthZoom1), CInt(PictureBox2.Height * HeightZoom1))
            Dim g As Graphics = Graphics.FromImage(newB)
            ' Drawing one pixel past the bitmap edge leaves no blank border row or column.
            g.DrawImage(oldB, 0, 0, newB.Width + 1, newB.Height + 1)
            g.Dispose()
            oldB.Dispose()
            PictureBox1.Image = newB
            CadAlt += 0.01
        End If

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        ' OrElse keeps Tela.Calcula_Idade from being called on text that is not a date. Unchecking
        ' below fires this handler again, which then does nothing because Checked is False.
        If (Not IsDate(Nascimento.Text) OrElse Tela.Calcula_Idade(Nascimento.Text) < 18) And CheckBox9.Checked = True Then
            MessageBox.Show("Somente para Maiores de 18 anos, pois pederá exibir cenas e imagens de sexo")
            CheckBox9.Checked = False
        End If

    End Sub

    Private Sub Nome_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nome.TextChanged
        ' Setting Nome.Text in Load makes it equal Tela.Nome, so loading adds nothing.
        If Nome.Text <> Tela.Nome Then CadAlt += 1
    End Sub

    Private Sub Email_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Email.TextChanged
        If Email.Text <> Tela.Email Then CadAlt += 1
    End Sub

    Private Sub Nascimento_ModifiedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nascimento.ModifiedChanged
        If Nascimento.Text <> Tela.Nascimento Then CadAlt += 1
    End Sub

    Private Sub Masculino_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Masculino.CheckedChanged
        ' Adds 1 whenever the shown choice differs from the stored Tela.Sexo.
        If Masculino.Checked = True And Tela.Sexo = "Feminino" Then CadAlt += 1
        If Feminino.Checked = True And Tela.Sexo = "Masculino" Then CadAlt += 1
    End Sub
    Function Cryptos(ByVal Texto As String) As String
        Dim Encrypt As String = StrReverse(Texto)
        Dim codigo As String
        Dim Resultado As String = ""
        Dim h As Integer
        ' Each character becomes three digits, e.g. "AB" reversed is "BA" and becomes "066065".
        For h = 0 To Encrypt.Length - 1
            codigo = Asc(Encrypt.Substring(h, 1))
            Resultado = Resultado & codigo.PadLeft(3, "0"c)
        Next
        Return Resultado

    End Function
    Function DeCryptos(ByVal Texto As String) As String
        ' A group that is not numeric is skipped and decoding goes on with the next group.
        On Error Resume Next
        Dim Resultado As String = Texto
        Dim Encrypt As String = ""
        Texto = ""
        Dim h As Integer
        ' Digits are taken three at a time, so a trailing group shorter than three is ignored.
        For h = 0 To Resultado.Length - 1
            Encrypt = Encrypt & Resultado.Substring(h, 1)
            If Encrypt.Length = 3 Then
                Texto = Texto & Chr(Int(Encrypt))
                Encrypt = ""
            End If
        Next
        Return StrReverse(Texto)
    End Function
    Private Sub BotaoImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BotaoImportar.Click
        Tela.ImportarFileDialog1.Filter = "Configurações MultiChat (*.dad)|*.dad"
        Tela.ImportarFileDialog1.Title = "Importar Dados de outro Computador"
        Tela.ImportarFileDialog1.ShowDialog()
        ' The form closes after the import dialog returns, whether or not a file was chosen.
        Close()
    End Sub
End Class
