''' <summary>
''' Tests the smaller forms: Denunciar, Importar with account import and password recovery,
''' MensOffLineForm and VerMensEnvOFF. Each test creates accounts on the chat server with NovaConta,
''' drives a form inside Run, and then checks the ordered Mensagens list. Where a form talks to the
''' server, the test also checks Log or the server's own pages. Validation is tested by clicking
''' first with data missing, so each refusal leaves a message ahead of the success message.
''' </summary>
Public Class DialogosTests

    Public Sub New()
        Limpar()
    End Sub

    <Fact>
    Public Sub DenunciarExigeTipoEDescricaoEDepoisEnvia()
        Dim email As String = "", senha As String = ""
        Dim destino As String = NovaConta("Davi", email, senha)
        Run(Sub()
                Dim d As WindowsMulti1.Denunciar = Forms.Denunciar
                d.destino = destino
                d.Show()
                d.Descricao.Text = "Mandou imagens ofensivas na sala várias vezes."
                ' No report type is chosen yet, so this first click is refused even though the
                ' description is long.
                d.Button2.PerformClick()
                d.Ofensivo.Checked = True
                d.Descricao.Text = "Curta demais"
                ' With a type chosen but a short description, the second click is refused.
                d.Button2.PerformClick()
                ' The & and + must reach the server unchanged, as the Log assertion below
                ' requires.
                d.Descricao.Text = "Mandou imagens ofensivas & piadas + insultos na sala."
                d.Button2.PerformClick()
                ' A sent report closes the form.
                Assert.True(d.IsDisposed)
            End Sub)
        Assert.Equal({"|Favor informar qual o tipo de denúncia", "|Favor informar mais detalhes sobre a denúncia", "Denúncia Registrada|Denúncia registrada com Sucesso" & vbCrLf & "Esta será analisada em breve!"}, Mensagens)
        ' The sender is logged as 0, the ID Tela holds when no account is loaded.
        Assert.Contains("Denúncia de 0 contra " & destino & " (Ofensivo): Mandou imagens ofensivas & piadas + insultos na sala.", Log())
    End Sub

    <Fact>
    Public Sub ImportarContaPorEmailESenha()
        Dim email As String = "", senha As String = ""
        Dim id As String = NovaConta("Eva", email, senha)
        Dim foto As String = EnviarFoto(id)
        Run(Sub()
                Dim i As WindowsMulti1.Importar = Forms.Importar
                i.Show()
                i.Email.Text = email
                ' The wrong password gives the error that is checked as Mensagens(0).
                i.Senha.Text = "errada"
                i.BTImportarDadosConta.PerformClick()
                i.Senha.Text = senha
                i.BTImportarDadosConta.PerformClick()
            End Sub)
        Assert.Equal("Erro|Email errado e ou Senha errada," & vbCrLf & "favor verificar os dados digitados", Mensagens(0))
        Assert.Equal("Dados Recuperados|Dados Recuperados com Sucesso", Mensagens(1))
        Assert.Equal({id, email, senha}, Ler(Function() {Forms.Tela.ID.ToString(), Forms.Tela.Email, Forms.Tela.Senha}))
        ' The configuration file receives the full decrypted record, ending with an empty blocks
        ' field after the password.
        Assert.Equal(id & "||Eva||" & email & "||03/03/1993||Feminino||Amizade%%||" & senha & "||", Forms.Configs.DeCryptos(File.ReadAllText(Path.Combine(Biblioteca, "configuracoes.dad"))))
        ' The photo stored on the server is downloaded into Biblioteca as <ID>.jpg.
        Assert.Equal(File.ReadAllBytes(foto), File.ReadAllBytes(Path.Combine(Biblioteca, id & ".jpg")))

        ' An account without a photo on the server.
        Dim semFoto As String = NovaConta("Ely", email, senha)
        Run(Sub()
                Forms.Importar.Show()
                Forms.Importar.Email.Text = email
                Forms.Importar.Senha.Text = senha
                Forms.Importar.BTImportarDadosConta.PerformClick()
            End Sub)
        ' Only one message is expected here, so Mensagens holds just what the last Run recorded.
        Assert.Equal({"Dados Recuperados|Dados Recuperados com Sucesso"}, Mensagens)
        Assert.StartsWith(semFoto & "||Ely||", Forms.Configs.DeCryptos(File.ReadAllText(Path.Combine(Biblioteca, "configuracoes.dad"))))
    End Sub

    <Fact>
    Public Sub RecuperarSenhaParaEmailConhecidoEDesconhecido()
        Dim email As String = "", senha As String = ""
        NovaConta("Fabi", email, senha)
        Run(Sub()
                Dim i As WindowsMulti1.Importar = Forms.Importar
                i.Show()
                i.EmailRec.Text = email
                i.BTRecuperarSenha.PerformClick()
                ' An unknown address gets an error.
                i.EmailRec.Text = "ninguem@exemplo.com"
                i.BTRecuperarSenha.PerformClick()
                i.Close()
            End Sub)
        Assert.Equal({"Recuperação de Senha|Sua senha foi enviada para seu Email," & vbCrLf & "favor verificar em sua conta dentro de alguns instantes",
                      "Erro|Email não encontrado," & vbCrLf & "favor verificar os dados digitados"}, Mensagens)
        ' The recovery mails the account's existing password, not a new one, as the logged text
        ' shows.
        Assert.Equal(2, Log().Count(Function(l) l = "Senha enviada para " & email & ": " & senha))
    End Sub

    <Fact>
    Public Sub MensagemOffLineEnviadaEApagada()
        Dim email As String = "", senha As String = ""
        Dim origem As String = NovaConta("Gil", email, senha)
        Dim destino As String = NovaConta("Hugo", email, senha)
        Run(Sub()
                ' The message's sender is the ID Tela holds, so it is set to the first account.
                Forms.Tela.ID = CInt(origem)
                Dim m As WindowsMulti1.MensOffLineForm = Forms.MensOffLineForm
                m.Destino = destino
                m.Show()
                m.Titulo.Text = "Oi"
                m.Mensagem.Text = "Quando você volta?"
                ' The first send has no subject and is refused. Adding a title lets the second
                ' send through.
                m.BTAceitar.PerformClick()
                m.Titulo.Text = "Saudades"
                m.BTAceitar.PerformClick()
            End Sub)
        Assert.Equal({"|Favor escrever um Assunto e uma mensagem", "Mensagem enviada|Sua mensagem foi enviada com Sucesso"}, Mensagens)
        ' The recipient's page shows the subject in bold above the text. Each entry carries an id
        ' of the form MensOFF<number>, and the message ID is taken from it.
        Dim recebidas As String = Web.PostDadosWeb("http://chatserver.example/UsuMensOFF.php", "ID=" & destino & "&Bloqueios=")
        Assert.Contains("<b>Saudades</b><br>Quando você volta?", recebidas)
        Dim mensID As String = Text.RegularExpressions.Regex.Match(recebidas, "id=""MensOFF(\d+)""").Groups(1).Value

        Run(Sub()
                Dim v As WindowsMulti1.VerMensEnvOFF = Forms.VerMensEnvOFF
                v.MensID = mensID
                v.Destino = destino
                v.Show()
                ' Deleting needs both the message ID and its recipient. Afterwards the subject is
                ' gone from the recipient's page.
                v.BTEliminarMens.PerformClick()
            End Sub)
        Assert.Equal({"Mensagem apagada|Mensagem apagada com Sucesso"}, Mensagens)
        Assert.DoesNotContain("Saudades", Web.PostDadosWeb("http://chatserver.example/UsuMensOFF.php", "ID=" & destino & "&Bloqueios="))
    End Sub
End Class
