''' <summary>
''' Tests the Configs form: it refuses to save with an empty field, allows the adult-content box
''' only from age 18, and registers and then alters an account. Form actions run inside Run, and
''' results are checked through Mensagens, Log, the Biblioteca folder and the chat server's own
''' answers. The last test depends on its order: the registration yields the ID, the password read
''' from Log and the upload count that the alteration step then relies on.
''' </summary>
Public Class ConfigsTests

    Public Sub New()
        Limpar()
    End Sub

    <Fact>
    Public Sub RecusaCamposVazios()
        Run(Sub()
                Forms.Configs.Show()
                Forms.Configs.Nome.Text = ""
                Forms.Configs.BotaoGravar.PerformClick()
                ' A refused save leaves the form open.
                Assert.True(Forms.Configs.Visible)
                Forms.Configs.Close()
            End Sub)
        Assert.Contains("Erro: Falta Dados|Dados Incompletos" & vbCrLf & "Favor preencher todos os Campos antes de Gravar", Mensagens)
    End Sub

    <Fact>
    Public Sub ConteudoAdultoSoParaMaioresDe18()
        Dim semData, menor, maior As Boolean
        Run(Sub()
                Dim c As WindowsMulti1.Configs = Forms.Configs
                c.Show()
                c.CheckBox9.Checked = True
                ' With the birth date empty, CheckBox9 does not stay checked.
                semData = c.CheckBox9.Checked
                ' A date exactly 17 years ago gives age 17, so the box is refused again.
                c.Nascimento.Text = Date.Today.AddYears(-17).ToString("dd/MM/yyyy")
                c.CheckBox9.Checked = True
                menor = c.CheckBox9.Checked
                ' A date 18 years and one day ago passes. Only the two refusals produce the
                ' warning counted below.
                c.Nascimento.Text = Date.Today.AddYears(-18).AddDays(-1).ToString("dd/MM/yyyy")
                c.CheckBox9.Checked = True
                maior = c.CheckBox9.Checked
                c.Close()
            End Sub)
        Assert.False(semData Or menor)
        Assert.True(maior)
        Assert.Equal(2, Mensagens.Where(Function(m) m.Contains("Somente para Maiores de 18 anos")).Count())
    End Sub
    <Fact>
    Public Sub RegistraComFotoEDepoisAlteraONome()
        Dim email As String = Guid.NewGuid().ToString("N") & "+bia@exemplo.com"
        Dim config As String = Path.Combine(Biblioteca, "configuracoes.dad")
        Dim id As Integer
        Run(Sub()
                Dim c As WindowsMulti1.Configs = Forms.Configs
                c.Show()
                c.Nome.Text = "Bia"
                c.Email.Text = email
                c.Nascimento.Text = "03/03/1993"
                ' What Alterar Imagem sets before its file dialog, which the test answers itself.
                GetType(WindowsMulti1.Configs).GetField("ObjetoS", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(c, "Imagem")
                ' Confirmar answers the Carregar dialog with branco.jpg from the imagens folder
                ' under Diretorio.
                Confirmar(c.Carregar, Path.Combine(Diretorio, "imagens", "branco.jpg"))
                c.BotaoGravar.PerformClick()
                ' Gravar leaves the new account's ID in Tela, where it is read.
                id = Forms.Tela.ID
            End Sub)
        Assert.True(id > 0)
        Assert.Contains(Mensagens, Function(m) m.Contains("Cadastro criado com sucesso: Registro ID: " & id))
        Dim foto As Byte() = File.ReadAllBytes(Path.Combine(Biblioteca, id & ".jpg"))
        ' The local photo must match the bytes the server serves for that ID, which proves the
        ' upload.
        Assert.Equal(foto, New Net.WebClient().DownloadData("http://chatserver.example/Logados_Fotos/" & id & ".jpg"))

        ' The account as a file import leaves it, with its password and blocks; then a new photo and name.
        Dim senha As String = Log().Last(Function(l) l.StartsWith("Senha enviada para " & email)).Split(" "c).Last()
        File.WriteAllText(config, Forms.Configs.Cryptos(id & "||Bia||" & email & "||03/03/1993||Feminino||||" & senha & "||'3'"))
        ' Uploads are counted before the alteration, so exactly one more is expected after it.
        Dim fotos As Integer = Log().Count(Function(l) l.Contains("/UploadFotoMChat.php"))
        Dim lida As WindowsMulti1.Tela = Nothing
        Dim fotoMostrada As Boolean
        Run(Sub()
                ' Setting Forms.Tela to Nothing makes the next read build a new Tela, which loads
                ' the file written above.
                Forms.Tela = Nothing
                lida = Forms.Tela
                lida.Diretorio = Diretorio
                lida.Show()
                Forms.Configs.Show()
                ' When it opens, Configs shows the photo already stored for the account.
                fotoMostrada = Forms.Configs.PictureBox1.Image IsNot Nothing
                Forms.Configs.Nome.Text = "Beatriz"
                GetType(WindowsMulti1.Configs).GetField("ObjetoS", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Forms.Configs, "Imagem")
                Confirmar(Forms.Configs.Carregar, Path.Combine(Diretorio, "imagens", "branco.jpg"))
                Forms.Configs.BotaoGravar.PerformClick()
                lida.Close()
            End Sub)
        Assert.True(fotoMostrada)
        Assert.Equal(id, lida.ID)
        Assert.Equal(email, lida.Email)
        Assert.Contains("Dados Alterados|Dados de Cadastro alterados com Sucesso" & vbCrLf & "OK", Mensagens)
        ' The rewritten file keeps the ID, email, password and blocks, and changes the name field.
        Assert.Equal(id & "||Beatriz||" & email & "||03/03/1993||Feminino||||" & senha & "||'3'", Forms.Configs.DeCryptos(File.ReadAllText(config)))
        ' The server's copy of the account, fetched the way an import fetches it, also carries the
        ' new name.
        Assert.StartsWith(id & "||Beatriz||", Web.PostDadosWeb("https://chatservice.example/ImportaMChat.php", "Email=" & Uri.EscapeDataString(email) & "&Senha=" & senha))
        Assert.Equal(fotos + 1, Log().Count(Function(l) l.Contains("/UploadFotoMChat.php")))
    End Sub
End Class
