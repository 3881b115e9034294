''' <summary>
''' Runs a chat client window whose state lives partly in these fields and partly in two WebBrowser
''' pages: UOnline lists the users on the server as photo tiles, and ChatTela is the chat room. On
''' load it reads the encrypted profile file and fetches the start HTML for both panes plus an ad
''' list. Going online builds CodCon, registers with the server, fills UOnline and starts TimerChat,
''' whose ticks hand a feed to CarregaMensagens; that method dispatches each "||"-separated line as
''' an invitation, an acceptance, a connect or disconnect event, or a chat message. UConectados is
''' rebuilt from the tiles inside the chat page's "Online" div and then copied into that page's
''' hidden fields, and it also filters incoming messages and decides whether the room tab may open.
''' ID must be loaded before going online, and CriaCodCon must run before any post that sends CSE.
''' </summary>
Public Class Tela

    Dim Versao As Integer = 1000
    Public ID As Integer = 0
    Public Nome As String = ""
    Public Email As String = ""
    Public Nascimento As String = ""
    Public Sexo As String = ""
    Public Interesses As String = ""
    Public Senha As String = ""
    Public Bloqueios As String = ""
    Dim Foto As Image
    Public Idade As Integer = 0
    ''' <summary>
    ''' Base folder for every local path this form builds, under "\Bibliotecas" for profile, sounds
    ''' and pictures and under "/imagens" for the chat page's control icons.
    ''' </summary>
    Public Diretorio As String = Application.StartupPath
    ''' <summary>
    ''' Set to "Emoticons", "Gifs" or "Sons" by ChatTela_MouseDown just before a Multimedia window
    ''' is shown.
    ''' </summary>
    Public MultiDir As String = ""
    Public MultiArq As String = ""
    ''' <summary>
    ''' Session code from CriaCodCon; it goes out as the CSE value of every message post and is
    ''' written into the chat page's CSE field.
    ''' </summary>
    Public CodCon As Long = 0
    ''' <summary>
    ''' The text is compared literally, to "Conectado" in FormClosing and to "Desconectado" in the
    ''' tab handler, so these two spellings are the only states.
    ''' </summary>
    Public EstadoCon As String = "Desconectado"
    ''' <summary>
    ''' IDs this user has invited; the -1 bound makes it start with zero elements, EnviarConviteUsu
    ''' appends to it, and UOnline_MouseDown reads it to block a second invitation.
    ''' </summary>
    Public UCEnviados(-1) As String
    ''' <summary>
    ''' IDs of the users linked in the chat room. Soma_Logado and Remove_Logado rebuild it from the
    ''' page, and going offline empties it. It filters incoming messages and, when empty, keeps the
    ''' room tab closed.
    ''' </summary>
    Public UConectados(-1) As String
    ''' <summary>
    ''' Timestamp of the last feed line handled; CarregaMensagens ignores lines whose timestamp is
    ''' not above it, so polling the same feed again does not repeat messages.
    ''' </summary>
    Public UltimoTempo As Double = 0.0
    Public ArqComando As String = ""

    Dim wc As New Web
    ''' <summary>
    ''' Seconds. On its own it gives an ad interval of 1200 s, which is 20 minutes; Tela_Load
    ''' shortens it when ads are present.
    ''' </summary>
    Dim TempoPubli As Integer = 1200
    ''' <summary>
    ''' Ad lines of the form "type||link||content", taken from the third part of the start data.
    ''' </summary>
    Dim Publicidade(-1) As String
    ''' <summary>
    ''' Running counter that gives ad elements the names publiX0, publiX1 and so on.
    ''' </summary>
    Dim PubliNum As Integer

    ''' <summary>
    ''' When the form closes while online, this tells the server and then broadcasts a SeDesconecta
    ''' event so that peers drop this user. If the server does not answer "OK", its reply is shown,
    ''' but the close is not cancelled.
    ''' </summary>
    Private Sub Tela_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If EstadoCon = "Conectado" Then
            Dim PostData2 As String = "ID=" & ID
            Dim DesConecta As String = wc.PostDadosWeb("http://chatserver.example/DesConectaMChat.php", PostData2)
            If DesConecta = "OK" Then
                MessageBox.Show("Você agora está offline", "Conexão")
                EstadoCon = "Desconectado"
                Me.FicarOnlineToolStripMenuItem1.Text = "Ficar &Online"
                ' The payload is "ID||||SeDesconecta||Nome", which puts the sender, an empty
                ' recipient, the type and the text in the same order as positions 1 to 4 that
                ' CarregaMensagens reads from feed lines.
                PostData2 = "DMensC=" & Uri.EscapeDataString(ID.ToString() & "||||SeDesconecta||" & Nome) & "&CSE=" & CodCon.ToString() & "&Nome=" & Uri.EscapeDataString(Nome) & "&Usuario=" & ID
                DesConecta = wc.PostDadosWeb("http://chatserver.example/multimensagem5532.php", PostData2)
            Else
                MessageBox.Show(DesConecta, "ERRO")
            End If
        End If
    End Sub

    Private Sub Tela_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without the profile file the user is sent to Configs and ID stays 0, and
        ' FicarOnlineToolStripMenuItem1_Click refuses to go online while ID is 0.
        If My.Computer.FileSystem.FileExists(Diretorio + "\Bibliotecas\configuracoes.dad") Then
            Dim DadosConf As String = My.Computer.FileSystem.ReadAllText(Diretorio + "\Bibliotecas\configuracoes.dad")
            DadosConf = Configs.DeCryptos(DadosConf)
            ' The limit of 8 keeps any further "||" inside the last field, Bloqueios. Fields 6 and
            ' 7 are optional, so a file with six fields leaves Senha and Bloqueios empty.
            Dim DC() As String = Split(DadosConf, "||", 8)
            ' The text is converted to Integer implicitly, so a non-numeric first field throws
            ' here.
            ID = DC(0)
            Nome = DC(1)
            Email = DC(2)
            Nascimento = DC(3)
            Sexo = DC(4)
            Interesses = DC(5)
            If DC.Count() > 6 Then Senha = DC(6)
            If DC.Count() > 7 Then Bloqueios = DC(7)
            Idade = Me.Calcula_Idade(Nascimento)
        Else
            MsgBox("Para conseguir acessar as Salas é necessário definir as configurações", MsgBoxStyle.DefaultButton2, "OPS!!!")
            Configs.Show()
        End If

        ' This is the default interval of 1,200,000 ms, and it stands unless the download below
        ' brings ads.
        TimerPubli.Interval = TempoPubli * 1000
        Try
            Dim DadosTela As String = wc.RequestDadosWeb("http://chatserver.example/DonTela.multi")
            If DadosTela.Length > 10 Then
                ' The reply is cut at the long run of carets into the UOnline HTML, the ChatTela
                ' HTML and the ad list. A reply with fewer than three parts throws, and the Catch
                ' handles that like a lost connection.
                Dim DadosQuebrado() As String = Split(DadosTela, "^^^^^^^^^^^^^^^^^^^^^^^^^")
                Me.UOnline.DocumentText = DadosQuebrado(0)
                Me.ChatTela.DocumentText = DadosQuebrado(1)
                Dim Publicidade As String = DadosQuebrado(2)
                If Publicidade.Length > 10 Then
                    Me.Publicidade = Publicidade.Split(New Char() {Chr(10)}, StringSplitOptions.RemoveEmptyEntries)
                    ' The division gives a Double. With 4 ads, 1200 / 4 + 60 = 360, so the
                    ' interval is 360000 ms. With 7 ads, 1200 / 7 + 60 ≈ 231.43, and the implicit
                    ' conversion to Integer rounds the product to 231429 ms.
                    TimerPubli.Interval = (TempoPubli / Me.Publicidade.Count() + 60) * 1000
                End If
            End If
        Catch ex As Exception
            ' Any failure while fetching or splitting the start data closes the whole form.
            MessageBox.Show("Falha de Conexão com a Internet" & vbNewLine & "Verifique sua conexão e tente novamente")
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Gets whole years by turning the span from birth to today into a Date counted from year 1,
    ''' then subtracting 1 from its year. A span of 400 days lands on day 35 of year 2, so the age
    ''' is 1. Convert.ToDateTime parses with the current culture, and a date it cannot read throws.
    ''' </summary>
    Function Calcula_Idade(ByVal datana As String) As Integer
        Dim dtnasc As Date = Convert.ToDateTime(datana)
        Dim ts As TimeSpan = Date.Today - dtnasc
        Dim convdata As Date = New Date(ts.Ticks)
        With convdata
            Calcula_Idade = .Year - 1
        End With

    End Function

    Private Sub SairToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SairToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ConfiguraçõesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfiguraçõesToolStripMenuItem.Click
        Configs.Show()
    End Sub

    ''' <summary>
    ''' Any error from the download or the parsing is swallowed, so a failed poll just waits for the
    ''' next tick.
    ''' </summary>
    Private Sub TimerChat_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerChat.Tick
        Try
            Dim DadosChat As String = wc.RequestDadosWeb("http://chatserver.example/PaPoChat.multi")
            CarregaMensagens(DadosChat)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Each line is "time||sender||recipients||type||text". Val turns a non-numeric time into 0,
    ''' which is never above the starting UltimoTempo of 0, so such lines are skipped. The
    ''' recipients field may hold several IDs joined by "%%".
    ''' </summary>
    Sub CarregaMensagens(ByRef DadosChat As String)
        Dim TempoMens As Double = 0.0
        Dim LinhasMens() As String = Split(DadosChat, Chr(10))
        If LinhasMens.Count() > 0 Then
            For Each LinhaMens As String In LinhasMens
                Dim DadosMen() As String = Split(LinhaMens, "||")
                If DadosMen.Count() > 2 Then
                    TempoMens = Val(DadosMen(0))
                    Dim ParaMen() As String = Split(DadosMen(2), "%%")
                    ' Lines must be newer than the last one handled. With UltimoTempo at 100 and
                    ' lines timed 101, 99 and 105, the lines at 101 and 105 are handled and the
                    ' line at 99 is skipped.
                    If TempoMens > UltimoTempo Then
                        ' An invitation is shown only when the recipient field equals this user's
                        ' ID. The invitation window gets the sender's server photo, the sender's
                        ' name from field 4 and the sender's ID from field 1.
                        If DadosMen(3) = "Convite" Then
                            If ID.ToString() = DadosMen(2) Then
                                ConviteRecebido.PictureBox1.LoadAsync("http://chatserver.example/Logados_Fotos/" & DadosMen(1) & ".jpg")
                                ConviteRecebido.TextoNomeUsu.Text = DadosMen(4)
                                ConviteRecebido.CNome = DadosMen(4)
                                ConviteRecebido.CID = DadosMen(1)
                                ConviteRecebido.Show()
                            End If
                        ElseIf DadosMen(3) = "ConviteAceito" Then
                            If Not UConectados.Contains(DadosMen(1)) Then
                                If ID.ToString() = DadosMen(2) Then
                                    Soma_Logado(DadosMen(1), DadosMen(4))
                                    MessageBox.Show("Parabéns " & DadosMen(4) & " aceitou seu convite" & vbNewLine & "Agora é só clicar na guia Sala de Bate-Papo para interagir", "PARABÉNS", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End If
                        ElseIf DadosMen(3) = "SeConecta" Then
                            ' Field 4 of a SeConecta line carries
                            ' "Nome[[Nascimento[[Sexo[[Interesses", as
                            ' FicarOnlineToolStripMenuItem1_Click builds it. This user's own event
                            ' is skipped so that they get no tile of their own.
                            If DadosMen(1) <> ID.ToString() Then
                                AdicionaIDOnline(DadosMen(1), DadosMen(4))
                            End If
                        ElseIf DadosMen(3) = "SeDesconecta" Then
                            If DadosMen(1) <> ID.ToString() Then
                                ' A departing user is taken out of both the chat room and the
                                ' online list.
                                Remove_Logado(DadosMen(1))
                                ApagaIDOnline(DadosMen(1))
                            End If
                        Else
                            ' A chat line is shown when this user sent it, when any of its "%%"
                            ' recipients is linked in the room, or when this user is one of the
                            ' recipients. A non-empty type field here is treated as a media file
                            ' name.
                            If (ID.ToString() = DadosMen(1)) Or (Array.FindIndex(ParaMen, AddressOf EstaConectado) > -1) Or (ParaMen.Contains(ID.ToString())) Then
                                Incluir_Mensagem(DadosMen(4))
                                If DadosMen(3) <> "" Then
                                    Incluir_Comando(DadosMen(3))
                                End If
                            End If
                        End If
                        ' The timestamp moves forward for every newer line, even when the line was
                        ' not displayed.
                        UltimoTempo = TempoMens
                    End If
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Predicate for Array.FindIndex in CarregaMensagens; it scans the whole of UConectados and
    ''' returns True if any entry equals p.
    ''' </summary>
    Function EstaConectado(ByVal p As String) As Boolean
        Dim Achou As Integer = 0
        For Each ConU As String In UConectados
            If ConU = p Then
                Achou = 1
            End If
        Next
        If Achou = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The text is HTML-encoded, so markup in a message is shown literally. A "[...]" segment is
    ''' cut out of the text, and if it ends in .gif or .jpg it becomes an image whose SRC is the raw
    ''' segment.
    ''' </summary>
    Sub Incluir_Mensagem(ByRef Mensagem As String)
        Dim Doc As HtmlDocument = Me.ChatTela.Document
        Dim Elemento As HtmlElement = Doc.CreateElement("DIV")
        Elemento.SetAttribute("CLASS", "Mensagem")
        Elemento.InnerHtml = Net.WebUtility.HtmlEncode(Mensagem)
        ' For "Oi [a.gif] tudo", InStr gives 4 for "[" and 10 for "]", so ParaPost2 is 6.
        ' Substring(4, 5) yields "a.gif", and Remove(3, 7) leaves "Oi  tudo". With no "]", or a
        ' "]" before the "[", ParaPost2 is not positive and the text stays whole.
        Dim ParaPost As Integer = InStr(Mensagem, "[")
        Dim ParaPost2 As Integer = InStr(Mensagem, "]") - ParaPost
        If ParaPost > 0 And ParaPost2 > 0 Then
            Dim Post2Zero As String = Mensagem.Substring(ParaPost, ParaPost2 - 1)
            ' Mensagem is ByRef, so this removal also changes the caller's variable or array
            ' element.
            Mensagem = Mensagem.Remove(ParaPost - 1, ParaPost2 + 1)
            Elemento.InnerHtml = Net.WebUtility.HtmlEncode(Mensagem)
            If Post2Zero.ToLower() Like "*.gif" Or Post2Zero.ToLower() Like "*.jpg" Then
                Dim txtArquivo As HtmlElement = Doc.CreateElement("IMG")
                txtArquivo.SetAttribute("CLASS", "Comando")
                txtArquivo.SetAttribute("HSPACE", "6")
                txtArquivo.SetAttribute("SRC", Post2Zero)
                Elemento.AppendChild(txtArquivo)
            End If
        End If
        Dim Area As HtmlElement = Doc.GetElementById("Tela")
        Area.AppendChild(Elemento)
        Doc = Nothing

    End Sub
    ''' <summary>
    ''' On Error Resume Next lets any failure go by silently, such as a missing "Tela" element or a
    ''' missing file. IndexOf &gt; 0 needs the extension to come after at least one character. These
    ''' files are read from the local Bibliotecas folder, unlike the images in messages.
    ''' </summary>
    Sub Incluir_Comando(ByRef Comando As String)
        On Error Resume Next
        Dim Doc As HtmlDocument = Me.ChatTela.Document
        Dim ArqLer As String
        If Comando.ToLower().IndexOf(".gif") > 0 Or Comando.ToLower().IndexOf(".jpg") > 0 Then
            Dim Elemento As HtmlElement = Doc.CreateElement("IMG")
            Elemento.SetAttribute("CLASS", "Comando")
            Elemento.SetAttribute("SRC", Diretorio + "\Bibliotecas\" + Comando.Trim())
            Dim Area As HtmlElement = Doc.GetElementById("Tela")
            Area.AppendChild(Elemento)
        ElseIf Comando.ToLower().IndexOf(".wav") > 0 Then
            ArqLer = Diretorio + "\Bibliotecas\" + Comando.Trim()
            Sound.playSound(ArqLer)
        End If
        Doc = Nothing
    End Sub
    ''' <summary>
    ''' Adds a 64×64 photo tile with id CID to the chat page's "Online" div, then rebuilds
    ''' UConectados from the ids of every IMG in that div, so the page holds the master list. The
    ''' hidden fields Usuario, Nome and CSE and the control icons are filled only while empty or
    ''' still about:blank, but Conectados is always rewritten with the "%%"-joined IDs, the same
    ''' separator CarregaMensagens splits recipients on.
    ''' </summary>
    Sub Soma_Logado(ByVal CID As String, ByVal CNome As String)
        Dim SomaOnline As String = ""
        Dim Doc As HtmlDocument = Me.ChatTela.Document
        Dim Elemento As HtmlElement = Doc.CreateElement("IMG")
        Elemento.Name = CID
        Elemento.Id = CID
        Elemento.SetAttribute("SRC", "http://chatserver.example/Logados_Fotos/" & CID & ".jpg")
        Elemento.SetAttribute("TITLE", CNome)
        Elemento.SetAttribute("HSPACE", "6")
        Elemento.SetAttribute("VSPACE", "6")
        Elemento.SetAttribute("WIDTH", "64")
        Elemento.SetAttribute("HEIGHT", "64")
        Dim Area As HtmlElement = Doc.GetElementById("Online")
        Area.AppendChild(Elemento)

        For Each Dado As HtmlElement In Doc.GetElementById("Online").GetElementsByTagName("IMG")
            If Not SomaOnline = "" Then
                SomaOnline += ";"
            End If
            SomaOnline += Dado.Id
        Next
        UConectados = Split(SomaOnline, ";")
        If Doc.GetElementById("Usuario").GetAttribute("value") = "" Then
            Doc.GetElementById("Usuario").SetAttribute("value", ID)
        End If
        If Doc.GetElementById("Nome").GetAttribute("value") = "" Then
            Doc.GetElementById("Nome").SetAttribute("value", Nome)
        End If
        Doc.GetElementById("Conectados").SetAttribute("value", String.Join("%%", UConectados))
        If Doc.GetElementById("IncluirIMG").GetAttribute("SRC") = "about:blank" Then
            Doc.GetElementById("IncluirIMG").SetAttribute("SRC", Diretorio + "/imagens/Camera.png")
        End If
        If Doc.GetElementById("IncluirSom").GetAttribute("SRC") = "about:blank" Then
            Doc.GetElementById("IncluirSom").SetAttribute("SRC", Diretorio + "/imagens/MusicPlayer5.png")
        End If
        If Doc.GetElementById("IncluirVideo").GetAttribute("SRC") = "about:blank" Then
            Doc.GetElementById("IncluirVideo").SetAttribute("SRC", Diretorio + "/imagens/Clapperboard.png")
        End If
        If Doc.GetElementById("ApagarMM").GetAttribute("SRC") = "about:blank" Then
            Doc.GetElementById("ApagarMM").SetAttribute("SRC", Diretorio + "/imagens/Block.png")
        End If
        If Doc.GetElementById("MultiMCopia").GetAttribute("SRC") = "about:blank" Then
            Doc.GetElementById("MultiMCopia").SetAttribute("SRC", Diretorio + "/imagens/branco.jpg")
        End If
        ' An empty CSE field marks a document that has not been set up yet. The click handler is
        ' attached only then, so one document does not get it twice.
        If Doc.GetElementById("CSE").GetAttribute("value") = "" Then
            Doc.GetElementById("CSE").SetAttribute("value", CodCon)
            AddHandler Doc.Body.MouseDown, AddressOf ChatTela_MouseDown
        End If
        Doc = Nothing
    End Sub

    ''' <summary>
    ''' Removes the element whose id is CID, then rebuilds UConectados from the remaining tiles and
    ''' refills the page fields as Soma_Logado does. An id that is not in the page changes nothing.
    ''' </summary>
    Sub Remove_Logado(ByVal CID As String)
        Dim SomaOnline As String = ""
        Dim Doc As HtmlDocument = Me.ChatTela.Document
        If Doc.GetElementById(CID) IsNot Nothing Then
            Doc.GetElementById(CID).OuterHtml = ""
            For Each Dado As HtmlElement In Doc.GetElementById("Online").GetElementsByTagName("IMG")
                If Not SomaOnline = "" Then
                    SomaOnline += ";"
                End If
                SomaOnline += Dado.Id
            Next
            ' When the last tile goes, the list becomes empty and the view returns to tab 0,
            ' because the room tab needs at least one linked user.
            If Not SomaOnline = "" Then
                UConectados = Split(SomaOnline, ";")
            Else
                UConectados = New String() {}
                TabControl1.SelectedIndex = 0
            End If
            If Doc.GetElementById("Usuario").GetAttribute("value") = "" Then
                Doc.GetElementById("Usuario").SetAttribute("value", ID)
            End If
            If Doc.GetElementById("Nome").GetAttribute("value") = "" Then
                Doc.GetElementById("Nome").SetAttribute("value", Nome)
            End If
            Doc.GetElementById("Conectados").SetAttribute("value", String.Join("%%", UConectados))
            If Doc.GetElementById("IncluirIMG").GetAttribute("SRC") = "about:blank" Then
                Doc.GetElementById("IncluirIMG").SetAttribute("SRC", Diretorio + "/imagens/Camera.png")
            End If
            If Doc.GetElementById("IncluirSom").GetAttribute("SRC") = "about:blank" Then
                Doc.GetElementById("IncluirSom").SetAttribute("SRC", Diretorio + "/imagens/MusicPlayer5.png")
            End If
            If Doc.GetElementById("IncluirVideo").GetAttribute("SRC") = "about:blank" Then
                Doc.GetElementById("IncluirVideo").SetAttribute("SRC", Diretorio + "/imagens/Clapperboard.png")
            End If
            If Doc.GetElementById("ApagarMM").GetAttribute("SRC") = "about:blank" Then
                Doc.GetElementById("ApagarMM").SetAttribute("SRC", Diretorio + "/imagens/Block.png")
            End If
            If Doc.GetElementById("MultiMCopia").GetAttribute("SRC") = "about:blank" Then
                Doc.GetElementById("MultiMCopia").SetAttribute("SRC", Diretorio + "/imagens/branco.jpg")
            End If
            If Doc.GetElementById("CSE").GetAttribute("value") = "" Then
                Doc.GetElementById("CSE").SetAttribute("value", CodCon)
                AddHandler Doc.Body.MouseDown, AddressOf ChatTela_MouseDown
            End If
        End If
        Doc = Nothing
    End Sub

    ''' <summary>
    ''' DocumentCompleted can also fire for frames, so the ReadyState test waits for the whole page.
    ''' After a reload this restores the hidden fields, but only while someone is linked.
    ''' </summary>
    Private Sub ChatTela_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles ChatTela.DocumentCompleted
        If Me.ChatTela.ReadyState = WebBrowserReadyState.Complete And UConectados.Count() > 0 Then
            Dim EsteDoc As HtmlDocument = Me.ChatTela.Document
            If EsteDoc.GetElementById("Usuario").GetAttribute("value") = "" Then
                EsteDoc.GetElementById("Usuario").SetAttribute("value", ID)
            End If
            If EsteDoc.GetElementById("Nome").GetAttribute("value") = "" Then
                EsteDoc.GetElementById("Nome").SetAttribute("value", Nome)
            End If
            ' Unlike Soma_Logado and Remove_Logado, this fills Conectados only when the field is
            ' empty.
            If EsteDoc.GetElementById("Conectados").GetAttribute("value") = "" Then
                EsteDoc.GetElementById("Conectados").SetAttribute("value", String.Join("%%", UConectados))
            End If
            If EsteDoc.GetElementById("IncluirIMG").GetAttribute("SRC") = "about:blank" Then
                EsteDoc.GetElementById("IncluirIMG").SetAttribute("SRC", Diretorio + "/imagens/Camera.png")
            End If
            If EsteDoc.GetElementById("IncluirSom").GetAttribute("SRC") = "about:blank" Then
                EsteDoc.GetElementById("IncluirSom").SetAttribute("SRC", Diretorio + "/imagens/MusicPlayer5.png")
            End If
            If EsteDoc.GetElementById("IncluirVideo").GetAttribute("SRC") = "about:blank" Then
                EsteDoc.GetElementById("IncluirVideo").SetAttribute("SRC", Diretorio + "/imagens/Clapperboard.png")
            End If
            If EsteDoc.GetElementById("ApagarMM").GetAttribute("SRC") = "about:blank" Then
                EsteDoc.GetElementById("ApagarMM").SetAttribute("SRC", Diretorio + "/imagens/Block.png")
            End If
            ' The media preview is reset on every completed load, not only when it is blank.
            EsteDoc.GetElementById("MultiMCopia").SetAttribute("SRC", Diretorio + "/imagens/branco.jpg")
            If EsteDoc.GetElementById("CSE").GetAttribute("value") = "" Then
                EsteDoc.GetElementById("CSE").SetAttribute("value", CodCon)
                AddHandler EsteDoc.Body.MouseDown, AddressOf ChatTela_MouseDown
            End If
            EsteDoc = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Hit-tests the element under a left click. A tile in "Online" selects that user as the
    ''' recipient by writing the tile's id to ParaID and the tile's title to Para. An icon inside
    ''' "CTR" either clears the chosen media or opens a new Multimedia window for one folder.
    ''' </summary>
    Private Sub ChatTela_MouseDown(ByVal sender As Object, ByVal e As HtmlElementEventArgs)
        If e.MouseButtonsPressed = Windows.Forms.MouseButtons.Left Then
            Dim ele As HtmlElement = ChatTela.Document.GetElementFromPoint(e.ClientMousePosition)
            If ele.TagName = "IMG" And ele.Parent.Id = "Online" Then
                With ChatTela.Document
                    .GetElementById("ParaID").SetAttribute("VALUE", ele.Id)
                    .GetElementById("Para").InnerHtml = ele.GetAttribute("TITLE")
                End With
            End If
            If ele.TagName = "IMG" And ele.Parent.Id = "CTR" Then
                If ele.Id = "ApagarMM" Then
                    With ChatTela.Document
                        .GetElementById("MultiMCopia").SetAttribute("SRC", Diretorio + "/imagens/branco.jpg")
                        ' Clearing MultimidiaX together with the preview image drops the
                        ' attachment that was chosen.
                        .GetElementById("MultimidiaX").SetAttribute("VALUE", "")
                    End With
                ElseIf ele.Id = "IncluirIMG" Then
                    MultiDir = "Emoticons"
                    Dim Novajanela As New Multimidea
                    ' A new window is created on every click, and MultiDir is assigned before
                    ' Show.
                    Novajanela.Show()
                ElseIf ele.Id = "IncluirVideo" Then
                    MultiDir = "Gifs"
                    Dim Novajanela As New Multimidea
                    Novajanela.Show()
                ElseIf ele.Id = "IncluirSom" Then
                    MultiDir = "Sons"
                    Dim Novajanela As New Multimidea
                    Novajanela.Show()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks a random ad and appends it to the chat as a link titled "Publicidade MultiChat".
    ''' Random.Next's upper bound is exclusive, so the index runs from 0 to Count - 1. A "Texto" ad
    ''' sets the link's HTML from field 2, and a "Banner" ad puts an image with that source inside
    ''' the link. Any other type still appends the heading with an empty link.
    ''' </summary>
    Private Sub TimerPubli_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerPubli.Tick
        If Publicidade.Count() = 0 Then
            Exit Sub
        End If
        Dim DadosPubli() As String
        Dim Random As New Random()
        Dim RandomNumber As Integer = Random.Next(0, Publicidade.Count())
        DadosPubli = Split(Publicidade(RandomNumber), "||")
        Dim Doc As HtmlDocument = Me.ChatTela.Document
        Dim div As HtmlElement = Doc.CreateElement("DIV")
        div.InnerHtml = "<p><b>Publicidade MultiChat</b><br>"
        div.SetAttribute("CLASS", "Publicidade")
        Dim txtPubli As HtmlElement = Doc.CreateElement("A")
        txtPubli.SetAttribute("HREF", DadosPubli(1))
        txtPubli.SetAttribute("TARGET", "_blank")
        Select Case DadosPubli(0)
            Case "Texto"
                txtPubli.InnerHtml = DadosPubli(2)
                txtPubli.Name = "publiX" & PubliNum
                PubliNum += 1
            Case "Banner"
                Dim BnrPubli As HtmlElement = Doc.CreateElement("IMG")
                BnrPubli.Name = "publiX" & PubliNum
                PubliNum += 1
                BnrPubli.SetAttribute("SRC", DadosPubli(2))
                txtPubli.AppendChild(BnrPubli)
        End Select
        div.AppendChild(txtPubli)
        Dim Area As HtmlElement = Doc.GetElementById("Tela")
        Area.AppendChild(div)
        Doc = Nothing

    End Sub
    ''' <summary>
    ''' Each load creates a new document, so the click handler is attached to the new body every
    ''' time loading completes.
    ''' </summary>
    Private Sub UOnline_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles UOnline.DocumentCompleted
        If UOnline.ReadyState = WebBrowserReadyState.Complete Then
            Dim EsteDoc As HtmlDocument
            EsteDoc = UOnline.Document
            AddHandler EsteDoc.Body.MouseDown, AddressOf UOnline_MouseDown
            EsteDoc = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The menu caption serves as the online/offline switch.
    ''' </summary>
    Private Sub FicarOnlineToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FicarOnlineToolStripMenuItem1.Click
        If ID = 0 Then
            MsgBox("Para conseguir acessar as Salas é necessário definir as configurações", MsgBoxStyle.DefaultButton2, "OPS!!!")
            Configs.Show()
        Else
            If Me.FicarOnlineToolStripMenuItem1.Text = "Ficar &Online" Then
                ' CodCon has to exist before PostData is built, because the CSE value is taken
                ' from it.
                CriaCodCon()
                Dim PostData As String = "ID=" + ID.ToString() & "&Nome=" & Uri.EscapeDataString(Nome) & "&Email=" & Uri.EscapeDataString(Email) & "&Nascimento=" & Nascimento & "&Sexo=" & Sexo & "&Preferencias=" & Uri.EscapeDataString(Interesses) & "&CSE=" & CodCon.ToString()
                Dim ConectaX As String = wc.PostDadosWeb("http://chatserver.example/ConectaMChat.php", PostData)
                If ConectaX = "OK" Then
                    EstadoCon = "Conectado"
                    ' The users pane's HTML is saved first, so that going offline can put it back
                    ' once server tiles have been added.
                    DesconectadosUM = Me.UOnline.Document.GetElementById("Uonline").InnerHtml
                    UOnline.Document.GetElementById("Desconectado").InnerHtml = ""
                    LeUsuOnline()
                    Me.FicarOnlineToolStripMenuItem1.Text = "&Desconectar"
                    TimerChat.Start()
                    ' The profile is joined with "[[", the format that AdicionaIDOnline splits on
                    ' the other clients.
                    PostData = "DMensC=" & Uri.EscapeDataString(ID.ToString() & "||||SeConecta||" & Nome & "[[" & Nascimento & "[[" & Sexo & "[[" & Interesses) & "&CSE=" & CodCon.ToString() & "&Nome=" & Uri.EscapeDataString(Nome) & "&Usuario=" & ID
                    ConectaX = wc.PostDadosWeb("http://chatserver.example/multimensagem5532.php", PostData)
                    MessageBox.Show("Você agora está online", "Conexão")
                End If
            Else
                Dim PostData2 As String = "ID=" & ID
                Dim DesConecta As String = wc.PostDadosWeb("http://chatserver.example/DesConectaMChat.php", PostData2)
                If DesConecta = "OK" Then
                    MessageBox.Show("Você agora está offline", "Conexão")
                    ' Going offline restores the saved users pane, stops polling and empties the
                    ' room, and the broadcast comes last.
                    UOnline.Document.GetElementById("Uonline").InnerHtml = DesconectadosUM
                    EstadoCon = "Desconectado"
                    TimerChat.Stop()
                    Me.FicarOnlineToolStripMenuItem1.Text = "Ficar &Online"
                    ChatTela.Document.GetElementById("Online").InnerHtml = "<b>Conectados</b><br>"
                    TabControl1.SelectedIndex = 0
                    UConectados = New String() {}
                    PostData2 = "DMensC=" & Uri.EscapeDataString(ID.ToString() & "||||SeDesconecta||" & Nome) & "&CSE=" & CodCon.ToString() & "&Nome=" & Uri.EscapeDataString(Nome) & "&Usuario=" & ID
                    DesConecta = wc.PostDadosWeb("http://chatserver.example/multimensagem5532.php", PostData2)
                Else
                    MessageBox.Show(DesConecta, "ERRO")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each line the server returns becomes a tile in "Uonline" whose id is the user ID, so
    ''' ApagaIDOnline can later find it. Field 0 is the ID, field 2 the name used as TITLE, field 5
    ''' the CLASS and field 6 the ALT.
    ''' </summary>
    Sub LeUsuOnline()
        Dim PostData2 As String = "ID=" + ID.ToString()
        Dim UOn As String = wc.PostDadosWeb("http://chatserver.example/QuenEstaOn.php", PostData2)
        Dim LinhasMens() As String = Split(UOn, Chr(10))
        If LinhasMens.Count() > 0 Then
            For Each LinhaMens As String In LinhasMens
                Dim DadosMen() As String = Split(LinhaMens, "||")
                If DadosMen.Count() > 2 Then
                    Dim Doc As HtmlDocument = UOnline.Document
                    Dim Elemento As HtmlElement = Doc.CreateElement("IMG")
                    Elemento.Name = DadosMen(0)
                    Elemento.Id = DadosMen(0)
                    Elemento.SetAttribute("SRC", "http://chatserver.example/Logados_Fotos/" & DadosMen(0) & ".jpg")
                    Elemento.SetAttribute("ALT", DadosMen(6))
                    Elemento.SetAttribute("TITLE", DadosMen(2))
                    Elemento.SetAttribute("CLASS", DadosMen(5))
                    Elemento.SetAttribute("HSPACE", "6")
                    Elemento.SetAttribute("VSPACE", "6")
                    Elemento.SetAttribute("WIDTH", "64")
                    Elemento.SetAttribute("HEIGHT", "64")
                    Dim Area As HtmlElement = Doc.GetElementById("Uonline")
                    Area.AppendChild(Elemento)
                    Doc = Nothing
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Removes the tile by id; an unknown id does nothing.
    ''' </summary>
    Private Sub ApagaIDOnline(ByVal CID As String)
        Dim Doc As HtmlDocument = UOnline.Document
        If Doc.GetElementById(CID) IsNot Nothing Then
            Doc.GetElementById(CID).OuterHtml = ""
        End If
        Doc = Nothing
    End Sub
    ''' <summary>
    ''' DadosU is "Nome[[Nascimento[[Sexo[[Interesses". Part 0 becomes the TITLE, part 2 the CLASS
    ''' and part 3 the ALT, and the birth date in part 1 is not used.
    ''' </summary>
    Private Sub AdicionaIDOnline(ByVal CID As String, ByVal DadosU As String)
        Dim DadosMen() As String = Split(DadosU, "[[")
        If DadosMen.Count() > 2 Then
            Dim Doc As HtmlDocument = UOnline.Document
            Dim Elemento As HtmlElement = Doc.CreateElement("IMG")
            Elemento.Name = CID
            Elemento.Id = CID
            Elemento.SetAttribute("SRC", "http://chatserver.example/Logados_Fotos/" & CID & ".jpg")
            Elemento.SetAttribute("ALT", DadosMen(3))
            Elemento.SetAttribute("TITLE", DadosMen(0))
            Elemento.SetAttribute("CLASS", DadosMen(2))
            Elemento.SetAttribute("HSPACE", "6")
            Elemento.SetAttribute("VSPACE", "6")
            Elemento.SetAttribute("WIDTH", "64")
            Elemento.SetAttribute("HEIGHT", "64")
            Dim Area As HtmlElement = Doc.GetElementById("Uonline")
            Area.AppendChild(Elemento)
            Doc = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Clicking a tile leads to one of three results: a notice that the user is already linked, a
    ''' notice that an invitation is still pending, or a new invitation.
    ''' </summary>
    Private Sub UOnline_MouseDown(ByVal sender As Object, ByVal e As HtmlElementEventArgs)
        If e.MouseButtonsPressed = Windows.Forms.MouseButtons.Left Then
            Dim ele As HtmlElement = UOnline.Document.GetElementFromPoint(e.ClientMousePosition)
            If ele.TagName = "IMG" And ele.Parent.Id = "Uonline" Then
                If UConectados.Contains(ele.Id) Then
                    MessageBox.Show("Você já está conectado com " & ele.GetAttribute("TITLE") & vbNewLine & "Clique na guia SALA DE BATE-PAPO para iniciar a conversa", "ATENÇÃO")
                ElseIf UCEnviados.Contains(ele.Id) Then
                    MessageBox.Show("Você já está enviou Convite para " & ele.GetAttribute("TITLE") & vbNewLine & "Aguarde a resposta dele", "ATENÇÃO")
                Else
                    Me.EnviarConviteUsu(ele.Id)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends "myID||CID||Convite||Nome", which the other client's CarregaMensagens accepts because
    ''' field 2 matches its ID.
    ''' </summary>
    Private Sub EnviarConviteUsu(ByVal CID As String)
        Dim DadosPost As String = "DMensC=" & Uri.EscapeDataString(ID.ToString() & "||" & CID & "||Convite||" & Nome) & "&CSE=" & CodCon.ToString() & "&Nome=" & Uri.EscapeDataString(Nome) & "&Usuario=" & ID
        Dim EnCO As String = wc.PostDadosWeb("http://chatserver.example/multimensagem5532.php", DadosPost)
        If EnCO = "OK" Then
            ' The list is grown by joining and splitting on ",". {"7"} becomes "7", then "7,12",
            ' then {"7","12"}. An empty list joins to "", so the result is just {"12"}.
            Dim VetCEnviados As String = String.Join(",", UCEnviados)
            If VetCEnviados <> "" Then
                VetCEnviados += ","
            End If
            VetCEnviados += CID
            UCEnviados = Split(VetCEnviados, ",")
            MessageBox.Show("Seu convite foi enviado com Sucesso" & vbNewLine & "Aguarde a resposta dele para iniciar a conversa", "Convite enviado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' The acceptance goes to CID, whose client then adds this user through Soma_Logado. This
    ''' method does not change UConectados itself.
    ''' </summary>
    Sub ConfirmarConviteUsu(ByVal CID As String)
        Dim PostData As String = "DMensC=" & Uri.EscapeDataString(ID.ToString() & "||" & CID & "||ConviteAceito||" & Nome) & "&CSE=" & CodCon.ToString() & "&Nome=" & Uri.EscapeDataString(Nome) & "&Usuario=" & ID
        Dim ConAceito As String = wc.PostDadosWeb("http://chatserver.example/multimensagem5532.php", PostData)
        If ConAceito = "OK" Then
            MessageBox.Show("Seu convite foi confirmado com Sucesso")
        End If

    End Sub
    ''' <summary>
    ''' The server's reply is either "OK" or an error text, and the error text is shown as it is.
    ''' </summary>
    Sub EnviarMensOFF(ByVal Titulo As String, ByVal Mensagem As String, ByVal Destino As String)
        Dim PostData As String = "ID=" & ID.ToString() & "&Destino=" & Destino & "&Titulo=" & Uri.EscapeDataString(Titulo) & "&Mensagem=" & Uri.EscapeDataString(Mensagem) & "&CSE=" & CodCon.ToString()
        Dim EnMO As String = wc.PostDadosWeb("http://chatserver.example/EnviaMensOFF.php", PostData)
        If EnMO = "OK" Then
            MessageBox.Show("Sua mensagem foi enviada com Sucesso", "Mensagem enviada", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(EnMO, "ERRO")
        End If
    End Sub
    Sub DeletarMensOFF(ByVal MensID As String, ByVal Destino As String)
        Dim PostData As String = "ID=" & ID.ToString() & "&MensID=" & MensID & "&Destino=" & Destino
        Dim DelMO As String = wc.PostDadosWeb("http://chatserver.example/DeletaMensOFF.php", PostData)
        If DelMO = "OK" Then
            MessageBox.Show("Mensagem apagada com Sucesso", "Mensagem apagada")
        Else
            MessageBox.Show(DelMO, "ERRO")
        End If
    End Sub
    ''' <summary>
    ''' The server's reply is inserted into the "MensOFF" element as raw HTML.
    ''' </summary>
    Sub AtualizaUsuMensOFF()
        Dim PostData As String = "ID=" & ID.ToString() & "&Bloqueios=" & Bloqueios
        Dim UsuMO As String = wc.PostDadosWeb("http://chatserver.example/UsuMensOFF.php", PostData)
        UOnline.Document.GetElementById("MensOFF").InnerHtml = UsuMO
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Setting the index back to 0 raises this handler again with index 0, and that call stops
        ' TimerPubli. Ads therefore run only while the room tab is showing.
        If TabControl1.SelectedIndex = 1 And (UConectados.Count() = 0 Or EstadoCon = "Desconectado") Then
            TabControl1.SelectedIndex = 0
            MessageBox.Show("Para acessar a sala é necessário:" & vbNewLine & " 1. Estar online" & vbNewLine & "2. Estar conectado com 1 ou mais usuários", "OPS!")
        Else
            If TabControl1.SelectedIndex = 1 Then
                TimerPubli.Start()
            Else
                TimerPubli.Stop()
            End If
            If TabControl1.SelectedIndex = 2 Then
                ' The help page is loaded again each time its tab is selected.
                AjudaMChat.Navigate("http://chatserver.example/AJUDAMULTICHAT.html")
            End If
        End If
    End Sub

    Private Sub ExportarMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarMenuItem.Click
        If My.Computer.FileSystem.FileExists(Diretorio + "\Bibliotecas\configuracoes.dad") Then
            Me.ExportarFileDialog1.Filter = "Configurações MultiChat (*.dad)|*.dad"
            Me.ExportarFileDialog1.Title = "Exportar Dados para outro Computador"
            ExportarFileDialog1.ShowDialog()
        Else
            MessageBox.Show("Não existem configurações para serem exportadas", "ERRO")
        End If
    End Sub

    ''' <summary>
    ''' The encrypted text is copied as it is, so the import on another machine can decrypt it with
    ''' Configs.DeCryptos in the same way.
    ''' </summary>
    Private Sub ExportarFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ExportarFileDialog1.FileOk
        Dim DadosConf As String = My.Computer.FileSystem.ReadAllText(Diretorio + "\Bibliotecas\configuracoes.dad")
        My.Computer.FileSystem.WriteAllText(Me.ExportarFileDialog1.FileName, DadosConf, False)
    End Sub

    Private Sub ImportarDadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportarDadosToolStripMenuItem.Click
        Me.ImportarFileDialog1.Filter = "Configurações MultiChat (*.dad)|*.dad"
        Me.ImportarFileDialog1.Title = "Importar Dados de outro Computador"
        ImportarFileDialog1.ShowDialog()
    End Sub

    Private Sub ImportarFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ImportarFileDialog1.FileOk
        Dim DadosConf As String = My.Computer.FileSystem.ReadAllText(Me.ImportarFileDialog1.FileName)
        ' The file must be longer than 60 characters and contain "051". If it does, it overwrites
        ' the local profile before parsing, and the parsing follows Tela_Load.
        If DadosConf.Length > 60 And DadosConf.Contains("051") Then
            My.Computer.FileSystem.WriteAllText(Diretorio + "\Bibliotecas\configuracoes.dad", DadosConf, False)
            DadosConf = Configs.DeCryptos(DadosConf)
            Dim DC() As String = Split(DadosConf, "||", 8)
            ID = DC(0)
            Nome = DC(1)
            Email = DC(2)
            Nascimento = DC(3)
            Sexo = DC(4)
            Interesses = DC(5)
            If DC.Count() > 6 Then Senha = DC(6)
            If DC.Count() > 7 Then Bloqueios = DC(7)
            Idade = Me.Calcula_Idade(Nascimento)
            ' The local photo is replaced with the server's copy for the imported ID.
            If My.Computer.FileSystem.FileExists(Diretorio + "\Bibliotecas\" + ID.ToString() + ".jpg") Then
                My.Computer.FileSystem.DeleteFile(Diretorio + "\Bibliotecas\" + ID.ToString() + ".jpg")
            End If
            Try
                My.Computer.Network.DownloadFile("http://chatserver.example/Logados_Fotos/" & ID.ToString() & ".jpg", Diretorio + "\Bibliotecas\" + ID.ToString + ".jpg")
            Catch ex As Net.WebException
                ' An account without a photo on the server is imported all the same.
            End Try
        Else
            MessageBox.Show("Arquivo com dados Invalidos ou Corrompido", "Falha")
        End If
    End Sub
    ''' <summary>
    ''' Builds a nine-digit number from the three-digit character codes of the first three letters
    ''' of Nome, padded with spaces, then multiplies it by ID. For "Ana" with ID 7: 065, 110 and 097
    ''' make 65110097, and times 7 that is 455770691. "Al" pads to "Al ", which gives 065108032.
    ''' </summary>
    Private Sub CriaCodCon()
        Dim CodigoCon As String = ""
        Dim DigitosMax As Integer = 2
        For Index As Integer = 0 To DigitosMax
            Dim codLetra As Integer = Asc(Nome.PadRight(3).Substring(Index, 1))
            CodigoCon += codLetra.ToString().PadLeft(3, "0"c)
        Next
        CodCon = CLng(CodigoCon) * ID
    End Sub

    ''' <summary>
    ''' Users pane HTML saved when going online and restored when going offline.
    ''' </summary>
    Dim DesconectadosUM As String

End Class
