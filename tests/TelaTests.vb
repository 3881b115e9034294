''' <summary>
''' Tests Tela, the main window: its start-up pages, going online and offline, invitations, the
''' handling of polled chat lines, the room tab's rules, help, blocks and the multimedia picker.
''' Abrir writes an account record and shows Tela as the program starts it, and most tests then
''' inspect the pages in its web browser controls by element ID. Several tests call CarregaMensagens
''' directly with lines of the form number||from||to||command||text, separated by line feeds,
''' instead of waiting for a poll. Accounts and server state come from NovaConta and from direct
''' posts to the chat server, and results are read back from the server's pages and its feed.
''' </summary>
Public Class TelaTests
    Private ReadOnly Config As String = Path.Combine(Biblioteca, "configuracoes.dad")

    Public Sub New()
        Limpar()
    End Sub

    ' Starts Tela as the program does, with an account in configuracoes.dad.
    Private Function Abrir(ByVal id As String, ByVal nome As String) As WindowsMulti1.Tela
        ' Only six fields are written, with no password or blocks, and Tela still starts from
        ' them.
        File.WriteAllText(Config, Forms.Configs.Cryptos(id & "||" & nome & "||" & nome & "@exemplo.com||03/03/1993||Feminino||Amizade%%"))
        Dim t As WindowsMulti1.Tela = Forms.Tela
        t.Show()
        Return t
    End Function

    <Fact>
    Public Sub InicioCarregaAsPaginasOuFechaSemServidor()
        Dim uonline, mensOff, sala, online As Boolean
        Dim fechada As Boolean
        Run(Sub()
                Dim t As WindowsMulti1.Tela = Abrir("1", "Ana")
                uonline = t.UOnline.Document.GetElementById("Uonline") IsNot Nothing
                mensOff = t.UOnline.Document.GetElementById("MensOFF") IsNot Nothing
                sala = t.ChatTela.Document.GetElementById("Tela") IsNot Nothing
                ' At start the online list holds only its heading.
                online = t.ChatTela.Document.GetElementById("Online").InnerHtml = "<b>Conectados</b><br>"
                ' Limpar runs again, so the second start begins afresh and its message is the only
                ' one asserted.
                Limpar()
                Dim proxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
                ' Routing requests through a proxy on local port 9 makes the start-up's requests
                ' fail, as happens when the connection is down.
                Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:9")
                Try
                    t = Abrir("1", "Ana")
                Finally
                    ' The default proxy is shared by the whole process, so it is restored even if
                    ' Abrir throws. Otherwise every later test's requests would fail.
                    Net.WebRequest.DefaultWebProxy = proxy
                End Try
                ' Without a reachable server, Tela shows the connection error and closes itself.
                fechada = t.IsDisposed
            End Sub)
        Assert.True(uonline And mensOff And sala And online)
        Assert.Equal({"|Falha de Conexão com a Internet" & vbNewLine & "Verifique sua conexão e tente novamente"}, Mensagens)
        Assert.True(fechada)
    End Sub

    <Fact>
    Public Sub FicarOnlineMostraQuemEstaOnlineEDesconectarRestaura()
        Dim email As String = "", senha As String = ""
        Dim outro As String = NovaConta("Lia", email, senha)
        ' The other account connects directly, so it appears in the online list once Tela goes
        ' online.
        Web.PostDadosWeb("http://chatserver.example/ConectaMChat.php", "ID=" & outro & "&CSE=5")
        ' A two-letter name and an ID over 30, whose connection code passes Integer's range.
        Dim id As String
        Do
            id = NovaConta("Ru", email, senha)
        Loop Until CInt(id) > 30
        Dim titulo, pai, antes, depois, vistoOnline As String
        Dim vistoOffline As Boolean
        Run(Sub()
                Dim t As WindowsMulti1.Tela = Abrir(id, "Ru")
                antes = t.UOnline.Document.GetElementById("Uonline").InnerHtml
                t.FicarOnlineToolStripMenuItem1.PerformClick()
                titulo = t.UOnline.Document.GetElementById(outro).GetAttribute("title")
                pai = t.UOnline.Document.GetElementById(outro).Parent.Id
                ' QuenEstaOn with ID 0 returns the raw online list. It is read while the account
                ' is still online.
                vistoOnline = Web.PostDadosWeb("http://chatserver.example/QuenEstaOn.php", "ID=0")
                t.FicarOnlineToolStripMenuItem1.PerformClick()
                depois = t.UOnline.Document.GetElementById("Uonline").InnerHtml
                vistoOffline = EstaOnline(id)
            End Sub)
        Assert.Equal({"Conexão|Você agora está online", "Conexão|Você agora está offline"}, Mensagens)
        Assert.Equal({"Lia", "Uonline"}, {titulo, pai})
        ' Going offline restores the online page to exactly what it was before.
        Assert.Equal(antes, depois)
        ' The expected code is 82117032 times the ID, computed as Long. For example, ID 31 gives
        ' 2545627992, which is above Integer's 2147483647.
        Assert.Contains(id & "||" & 82117032L * CInt(id) & "||Ru||", vistoOnline)
        Assert.False(vistoOffline)
        Dim feed As String = Web.RequestDadosWeb("http://chatserver.example/PaPoChat.multi")
        ' The feed must hold the connect line, whose text continues after [[, before the
        ' disconnect line.
        Assert.True(feed.IndexOf("||" & id & "||||SeConecta||Ru[[") < feed.IndexOf("||" & id & "||||SeDesconecta||Ru"))
    End Sub

    <Fact>
    Public Sub ConviteRecebidoEAceito()
        Dim nome, cid As String
        Run(Sub()
                Dim t As WindowsMulti1.Tela = Abrir("31", "Ana")
                t.CarregaMensagens("10||32||31||Convite||Bea")
                nome = Forms.ConviteRecebido.TextoNomeUsu.Text
                cid = Forms.ConviteRecebido.CID
                Forms.ConviteRecebido.BTAceitar.PerformClick()
            End Sub)
        Assert.Equal({"Bea", "32"}, {nome, cid})
        Assert.Equal({"|Seu convite foi confirmado com Sucesso"}, Mensagens)
        ' Accepting posts a ConviteAceito line from 31 to 32, carrying the acceptor's name, to the
        ' feed.
        Assert.Contains("||31||32||ConviteAceito||Ana", Web.RequestDadosWeb("http://chatserver.example/PaPoChat.multi"))
    End Sub

    <Fact>
    Public Sub CarregaMensagensNasPaginas()
        Dim sala, conectados, emOnline, mensagem, imagem, comando, aposSaida As String, textos As String()
        Dim quantas, aposVelha As Integer
        Run(Sub()
                Dim t As WindowsMulti1.Tela = Abrir("41", "Ana")
                ' Three lines arrive in one poll. The first is an accepted invite that puts 42 in
                ' the room. The second is a SeConecta whose text holds name, birth date, sex and
                ' interests separated by [[. The third is a room message whose command names an
                ' emoticon file and whose text holds [feliz.gif].
                t.CarregaMensagens("10||42||41||ConviteAceito||Bea" & vbLf & "11||43||||SeConecta||Caio[[01/01/1990[[Masculino[[Amizade%%" & vbLf & "12||42||41||Emoticons\branco.gif||Bea: oi [feliz.gif] tudo bem")
                sala = t.ChatTela.Document.GetElementById("42").GetAttribute("title")
                conectados = t.ChatTela.Document.GetElementById("Conectados").GetAttribute("value")
                emOnline = t.UOnline.Document.GetElementById("43").GetAttribute("title")
                Dim ultima As HtmlElement = t.ChatTela.Document.GetElementById("Tela").GetElementsByTagName("DIV").Cast(Of HtmlElement)().Last()
                quantas = t.ChatTela.Document.GetElementById("Tela").GetElementsByTagName("DIV").Count
                mensagem = ultima.InnerHtml
                ' [feliz.gif] is cut from the text and shown as an image, which leaves the double
                ' space asserted below. The command's file path is resolved under Diretorio's
                ' Bibliotecas folder.
                imagem = ultima.GetElementsByTagName("IMG")(0).GetAttribute("src")
                comando = t.ChatTela.Document.GetElementById("Tela").GetElementsByTagName("IMG").Cast(Of HtmlElement)().Last().GetAttribute("src")
                t.CarregaMensagens("9||42||41||||Bea: antiga" & vbLf & "13||42||||SeDesconecta||Bea" & vbLf & "14||43||||SeDesconecta||Caio")
                aposVelha = t.ChatTela.Document.GetElementById("Tela").GetElementsByTagName("DIV").Count
                aposSaida = t.ChatTela.Document.GetElementById("Online").InnerHtml & t.UOnline.Document.GetElementById("Uonline").InnerHtml
                ' A bracket left open does not stop the poll, and markup is shown as text.
                t.CarregaMensagens("15||42||41||||Bea: [sem fim" & vbLf & "16||42||41||||Bea: <b>oi</b>")
                ' Skip(aposVelha) keeps only the DIVs added by the last call.
                textos = t.ChatTela.Document.GetElementById("Tela").GetElementsByTagName("DIV").Cast(Of HtmlElement)().Skip(aposVelha).Select(Function(d) d.InnerHtml).ToArray()
            End Sub)
        Assert.Equal({"Bea", "42", "Caio", "feliz.gif"}, {sala, conectados, emOnline, imagem})
        Assert.StartsWith("Bea: oi  tudo bem<img", mensagem)
        Assert.Equal(Diretorio & "\Bibliotecas\Emoticons\branco.gif", comando)
        Assert.Contains(Mensagens, Function(m As String) m.StartsWith("PARABÉNS|Parabéns Bea aceitou seu convite"))
        Assert.Equal(quantas, aposVelha)
        Assert.DoesNotContain("42", aposSaida)
        Assert.DoesNotContain("43", aposSaida)
        Assert.Equal({"Bea: [sem fim", "Bea: &lt;b&gt;oi&lt;/b&gt;"}, textos)
    End Sub

    <Fact>
    Public Sub SalaSoComAlguemEPublicidadeNela()
        Dim email As String = "", senha As String = ""
        Dim id As String = NovaConta("Ivo", email, senha)
        Dim abas As New List(Of Integer)
        Dim texto, banner As Boolean
        Run(Sub()
                Dim t As WindowsMulti1.Tela = Abrir(id, "Ivo")
                ' While offline, choosing the room tab is refused and the selection returns to tab
                ' 0.
                t.TabControl1.SelectedIndex = 1
                abas.Add(t.TabControl1.SelectedIndex)
                t.FicarOnlineToolStripMenuItem1.PerformClick()
                ' Online but with nobody in the room, the tab is still refused, which gives the
                ' second OPS message.
                t.TabControl1.SelectedIndex = 1
                abas.Add(t.TabControl1.SelectedIndex)
                ' A huge message number keeps this line newer than any already handled. The
                ' accepted invite puts 52 in the room, so the third selection stays on tab 1.
                t.CarregaMensagens("99999999999999||52||" & id & "||ConviteAceito||Bea")
                t.TabControl1.SelectedIndex = 1
                abas.Add(t.TabControl1.SelectedIndex)
                ' OnTick is invoked by reflection 200 times, so the advertising timer fires
                ' without waiting for its interval.
                Dim tick = GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                For i As Integer = 1 To 200
                    tick.Invoke(t.TimerPubli, {EventArgs.Empty})
                    Threading.Thread.Sleep(3)
                Next
                ' The room's DIVs are searched for both advertising kinds: a text link, and a link
                ' holding one banner image.
                For Each ad As HtmlElement In t.ChatTela.Document.GetElementById("Tela").GetElementsByTagName("DIV")
                    Dim link As HtmlElement = ad.GetElementsByTagName("A")(0)
                    texto = texto Or (ad.GetAttribute("class") = "Publicidade" And link.InnerHtml = "Conheça a ajuda da sala de bate papo")
                    banner = banner Or (ad.GetAttribute("class") = "Publicidade" And link.GetElementsByTagName("IMG").Count = 1)
                Next
                ' Closing Tela while online takes the account offline, which gives the last
                ' message asserted.
                t.Close()
            End Sub)
        Assert.Equal("Conexão|Você agora está offline", Mensagens.Last())
        Assert.False(EstaOnline(id))
        Assert.Equal({0, 0, 1}, abas)
        Assert.Equal(2, Mensagens.Where(Function(m) m.StartsWith("OPS!|Para acessar a sala é necessário")).Count())
        Assert.True(texto And banner)
    End Sub

    <Fact>
    Public Sub AjudaCarregaAPagina()
        Dim titulo As String
        Run(Sub()
                Dim t As WindowsMulti1.Tela = Abrir("61", "Ana")
                ' Selecting the help tab loads the page that AjudaMChat shows.
                t.TabControl1.SelectedIndex = 2
                titulo = t.AjudaMChat.Document.Title
            End Sub)
        Assert.Equal("Ajuda", titulo)
    End Sub

    <Fact>
    Public Sub BloqDenMarcaBloqueadosEMensagensOffLineSemEles()
        Dim email As String = "", senha As String = ""
        Dim id As String = NovaConta("Jo", email, senha)
        Dim bloqueado As String = NovaConta("Kai", email, senha)
        Dim livre As String = NovaConta("Leo", email, senha)
        ' Both accounts leave an offline message for the tested account before Tela opens.
        For Each de As String In {bloqueado, livre}
            Web.PostDadosWeb("http://chatserver.example/EnviaMensOFF.php", "ID=" & de & "&Destino=" & id & "&Titulo=De " & de & "&Mensagem=Oi&CSE=1")
        Next
        Dim estilos As String(), mensOff As String
        Run(Sub()
                Dim t As WindowsMulti1.Tela = Abrir(id, "Jo")
                ' An ID blocked earlier that the page no longer lists comes first.
                t.Bloqueios = "'99999','" & bloqueado & "'"
                t.Email = email
                t.Senha = senha
                ' BloqDen opens after Tela's blocks, email and password are set. The record saved
                ' at the end carries them.
                Forms.BloqDen.Show()
                Dim pagina As HtmlDocument = Forms.BloqDen.BloqueiosNav.Document
                ' A blocked user's entry gets a red border and a free one gets none. Each entry
                ' carries the user's name in a nome attribute.
                estilos = {pagina.GetElementById(bloqueado).Style, pagina.GetElementById(livre).Style, pagina.GetElementById(livre).GetAttribute("nome")}
                ' Refreshing the offline messages leaves out those from blocked senders.
                t.AtualizaUsuMensOFF()
                mensOff = t.UOnline.Document.GetElementById("MensOFF").InnerHtml
                ' What a click with Bloquear saves; Mono reports no click in a page.
                GetType(WindowsMulti1.BloqDen).GetMethod("GravarAlts", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.BloqDen, Nothing)
            End Sub)
        Assert.Equal({"border:4px solid #FF5050", "", "Leo"}, estilos)
        Assert.Contains("De " & livre, mensOff)
        Assert.DoesNotContain("De " & bloqueado, mensOff)
        Assert.Contains("Dados Alterados|Dados de Bloqueios alterados com Sucesso" & vbCrLf & "OK", Mensagens)
        ' The server record ends with the password and the block list in its given order, still
        ' including the ID the page no longer lists.
        Assert.EndsWith("||" & senha & "||'99999','" & bloqueado & "'", Web.PostDadosWeb("https://chatservice.example/ImportaMChat.php", "Email=" & Uri.EscapeDataString(email) & "&Senha=" & senha))
    End Sub

    <Fact>
    Public Sub MultimideaPoeAEscolhaNaSala()
        Dim itens As String(), previa, escolha As String, icone As Boolean
        Run(Sub()
                Dim t As WindowsMulti1.Tela = Abrir("71", "Ana")
                ' MultiDir names the subfolder that Multimidea lists. The asserted list shows it
                ' holds only silencio.wav.
                t.MultiDir = "Sons"
                Dim m As New WindowsMulti1.Multimidea()
                m.Show()
                ' Controls(0) is the panel holding a PictureBox and a Label for each file.
                Dim caixas = m.Controls(0).Controls.OfType(Of PictureBox)().ToList()
                itens = m.Controls(0).Controls.OfType(Of Label)().Select(Function(l) l.Text).ToArray()
                icone = caixas(0).Image IsNot Nothing
                ' OnClick is invoked by reflection to click the first item.
                GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(caixas(0), {EventArgs.Empty})
                ' Choosing a sound previews the WAV icon from imagens and stores the file's path
                ' relative to Diretorio in MultimidiaX.
                previa = t.ChatTela.Document.GetElementById("MultiMCopia").GetAttribute("src")
                escolha = t.ChatTela.Document.GetElementById("MultimidiaX").GetAttribute("value")
            End Sub)
        Assert.Equal({"silencio.wav"}, itens)
        Assert.True(icone)
        Assert.Equal(Diretorio & "\imagens\audio-x-wav.png", previa)
        Assert.Equal("Sons\silencio.wav", escolha)
    End Sub
End Class
