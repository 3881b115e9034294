' stubs/ChatServer: a small working replacement for the chat web server that WindowsMulti1 talks to.
' It listens on 127.0.0.1 as an HTTP proxy (http_proxy / https_proxy point at it): a request for one
' of the chat server's four host names is answered by its path, and an https request arrives as
' CONNECT and is answered over TLS with a certificate for those names (certificado.sh makes it).
' Users, who is online, the message feed, offline messages, photos and reports are kept in memory.
' Usage: mono ChatServer.exe [port] [certificates folder]
Module Program
    ReadOnly Hosts As String() = {"chatserver.example", "servidor.example", "chat.example", "chatservice.example"}
    ReadOnly Paginas As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "paginas")
    ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
    ReadOnly Trava As New Object
    ReadOnly Usuarios As New Dictionary(Of String, Dictionary(Of String, String))
    ReadOnly Online As New Dictionary(Of String, String)
    ReadOnly Mensagens As New List(Of String)
    ReadOnly MensagensOFF As New List(Of Dictionary(Of String, String))
    ReadOnly Fotos As New Dictionary(Of String, Byte())
    ReadOnly Denuncias As New List(Of Dictionary(Of String, String))
    ReadOnly Sorteio As New Random()
    Dim Certificado As Security.Cryptography.X509Certificates.X509Certificate2
    Dim UltimoTempo As Long
    Dim UltimaMensOFF As Integer

    Sub Main(ByVal args As String())
        Console.OutputEncoding = New UTF8Encoding(False)
        Dim porta As Integer = If(args.Length > 0, CInt(args(0)), 8642)
        Dim certs As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "certs"))
        Certificado = New Security.Cryptography.X509Certificates.X509Certificate2(Path.Combine(certs, "servidor.pfx"), "")
        Dim escuta As New TcpListener(IPAddress.Loopback, porta)
        escuta.Start()
        Registrar("ChatServer ouvindo em 127.0.0.1:" & porta)
        Do
            Dim cliente As TcpClient = escuta.AcceptTcpClient()
            Dim conexao As New Threading.Thread(Sub() Atender(cliente)) With {.IsBackground = True}
            conexao.Start()
        Loop
    End Sub

    Sub Registrar(ByVal texto As String)
        SyncLock Console.Out
            Console.WriteLine(texto)
            Console.Out.Flush()
        End SyncLock
    End Sub

    ' Answers the requests of one connection, kept open as long as the client keeps it.
    Sub Atender(ByVal cliente As TcpClient)
        Try
            Using cliente
                Dim fluxo As Stream = cliente.GetStream()
                Dim pedido As Pedido = LerPedido(fluxo)
                Dim tunel As String = Nothing
                If pedido IsNot Nothing AndAlso pedido.Metodo = "CONNECT" Then
                    tunel = pedido.Alvo.Split(":"c)(0)
                    Escrever(fluxo, "HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf, Nothing)
                    Dim tls As New Net.Security.SslStream(fluxo)
                    tls.AuthenticateAsServer(Certificado, False, Security.Authentication.SslProtocols.Tls12 Or Security.Authentication.SslProtocols.Tls11 Or Security.Authentication.SslProtocols.Tls, False)
                    fluxo = tls
                    pedido = LerPedido(fluxo)
                End If
                Do While pedido IsNot Nothing
                    Dim host As String = tunel
                    If pedido.Alvo.StartsWith("http://") Then
                        Dim endereco As New Uri(pedido.Alvo)
                        host = endereco.Host
                        pedido.Alvo = endereco.PathAndQuery
                    ElseIf host Is Nothing Then
                        host = Campo(pedido.Cabecalhos, "host").Split(":"c)(0)
                    End If
                    Dim status As String = "200 OK"
                    Dim tipo As String = "text/html; charset=utf-8"
                    Dim corpo As Byte()
                    If Not Hosts.Contains(host.ToLower()) Then
                        status = "502 Bad Gateway"
                        corpo = Encoding.UTF8.GetBytes("Host desconhecido: " & host)
                    Else
                        Dim resposta As Object
                        SyncLock Trava
                            resposta = Responder(pedido)
                        End SyncLock
                        If resposta Is Nothing Then
                            status = "404 Not Found"
                            corpo = Encoding.UTF8.GetBytes("Não encontrado: " & pedido.Alvo)
                        ElseIf TypeOf resposta Is Byte() Then
                            tipo = If(pedido.Alvo.EndsWith(".png"), "image/png", "image/jpeg")
                            corpo = resposta
                        Else
                            corpo = Encoding.UTF8.GetBytes(CStr(resposta))
                        End If
                    End If
                    Registrar(pedido.Metodo & " " & host & pedido.Alvo & " -> " & status)
                    Escrever(fluxo, "HTTP/1.1 " & status & vbCrLf & "Content-Type: " & tipo & vbCrLf & "Content-Length: " & corpo.Length & vbCrLf & vbCrLf, corpo)
                    ' The connection is always kept open for another request, whatever the
                    ' request's HTTP version or Connection header. HTTP/1.0 requests and
                    ' "Connection: close" ask the server to close it after the response.
                    pedido = LerPedido(fluxo)
                Loop
            End Using
        Catch ex As IOException
            ' The client closed the connection.
        Catch ex As Exception
            Registrar("Erro: " & ex.Message)
        End Try
    End Sub

    Class Pedido
        Public Metodo, Alvo As String
        Public Cabecalhos As New Dictionary(Of String, String)
        Public Corpo As Byte() = {}
    End Class

    Function LerPedido(ByVal fluxo As Stream) As Pedido
        Dim linhas As New List(Of String)
        Dim linha As New StringBuilder()
        Do
            Dim b As Integer = fluxo.ReadByte()
            If b < 0 Then Return Nothing
            If b = 10 Then
                If linha.Length = 0 Then Exit Do
                linhas.Add(linha.ToString())
                linha.Clear()
            ElseIf b <> 13 Then
                linha.Append(ChrW(b))
            End If
        Loop
        Dim partes As String() = linhas(0).Split(" "c)
        Dim pedido As New Pedido With {.Metodo = partes(0), .Alvo = partes(1)}
        For Each cab As String In linhas.Skip(1)
            Dim i As Integer = cab.IndexOf(":"c)
            If i > 0 Then pedido.Cabecalhos(cab.Substring(0, i).Trim().ToLower()) = cab.Substring(i + 1).Trim()
        Next
        ' A 100 Continue is sent for any Expect header, whatever its value. HTTP/1.1 servers
        ' answer 100 Continue only to "100-continue" and reply 417 Expectation Failed to any other
        ' expectation.
        If pedido.Cabecalhos.ContainsKey("expect") Then Escrever(fluxo, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf, Nothing)
        ' Only a Content-Length body is read. HTTP/1.1 servers must also accept Transfer-Encoding:
        ' chunked, but here a chunked body leaves Corpo empty, and its bytes are then read as the
        ' next request's lines.
        If pedido.Cabecalhos.ContainsKey("content-length") Then
            ReDim pedido.Corpo(CInt(pedido.Cabecalhos("content-length")) - 1)
            Dim lidos As Integer = 0
            Do While lidos < pedido.Corpo.Length
                Dim n As Integer = fluxo.Read(pedido.Corpo, lidos, pedido.Corpo.Length - lidos)
                If n <= 0 Then Exit Do
                lidos += n
            Loop
        End If
        Return pedido
    End Function

    Sub Escrever(ByVal fluxo As Stream, ByVal cabecalho As String, ByVal corpo As Byte())
        Dim bytes As Byte() = Latin1.GetBytes(cabecalho)
        fluxo.Write(bytes, 0, bytes.Length)
        If corpo IsNot Nothing Then fluxo.Write(corpo, 0, corpo.Length)
        fluxo.Flush()
    End Sub

    ' A form body or query: name=value pairs split on & and the first =, each value URL-decoded.
    Function Campos(ByVal texto As String) As Dictionary(Of String, String)
        Dim dados As New Dictionary(Of String, String)
        For Each par As String In texto.Split("&"c)
            Dim i As Integer = par.IndexOf("="c)
            If i > 0 Then dados(par.Substring(0, i)) = WebUtility.UrlDecode(par.Substring(i + 1))
        Next
        Return dados
    End Function

    Function Campo(ByVal dados As Dictionary(Of String, String), ByVal nome As String) As String
        Return If(dados.ContainsKey(nome), dados(nome), "")
    End Function

    Function Pagina(ByVal arquivo As String) As String
        Return File.ReadAllText(Path.Combine(Paginas, arquivo), Encoding.UTF8)
    End Function

    Function Responder(ByVal pedido As Pedido) As Object
        Dim caminho As String = pedido.Alvo.Split("?"c)(0)
        Dim dados As Dictionary(Of String, String) = Campos(If(pedido.Alvo.Contains("?"), pedido.Alvo.Substring(pedido.Alvo.IndexOf("?"c) + 1), ""))
        If pedido.Metodo = "POST" AndAlso Not Campo(pedido.Cabecalhos, "content-type").StartsWith("multipart/") Then
            dados = Campos(Encoding.UTF8.GetString(pedido.Corpo))
        End If
        Dim id As String = Campo(dados, "ID")
        Select Case caminho
            Case "/DonTela.multi"
                Dim separador As New String("^"c, 25)
                Return Pagina("Online.html") & separador & Pagina("Sala.html") & separador & Pagina("Publicidade.txt").TrimEnd(ChrW(13), ChrW(10))
            Case "/RegistraMChat.php"
                If Campo(dados, "Nome") = "" Or Campo(dados, "Email") = "" Or Campo(dados, "Nascimento") = "" Then Return "0"
                Dim novo As String = (Usuarios.Count + 1).ToString()
                Dim conta As New Dictionary(Of String, String) From {{"ID", novo}, {"Senha", Sorteio.Next(100000, 999999).ToString()}, {"Bloqueios", ""}}
                For Each nome As String In {"Nome", "Email", "Nascimento", "Sexo"}
                    conta(nome) = Campo(dados, nome)
                Next
                conta("Interesses") = Campo(dados, "Preferencias")
                Usuarios(novo) = conta
                Registrar("Senha enviada para " & conta("Email") & ": " & conta("Senha"))
                Return novo
            Case "/UploadFotoMChat.php"
                Dim texto As String = Latin1.GetString(pedido.Corpo)
                Dim limite As String = "--" & Campo(pedido.Cabecalhos, "content-type").Split({"boundary="}, StringSplitOptions.None)(1)
                Dim i As Integer = texto.IndexOf("filename=""") + 10
                Dim arquivo As String = Path.GetFileName(texto.Substring(i, texto.IndexOf(""""c, i) - i).Replace("\", "/"))
                Dim inicio As Integer = texto.IndexOf(vbCrLf & vbCrLf, i) + 4
                Fotos(Path.GetFileNameWithoutExtension(arquivo)) = Latin1.GetBytes(texto.Substring(inicio, texto.IndexOf(vbCrLf & limite, inicio) - inicio))
                Return "OK"
            Case "/AlteraMChat.php"
                If Not Usuarios.ContainsKey(id) Then Return "Usuário não encontrado"
                If dados.ContainsKey("Preferencias") Then dados("Interesses") = dados("Preferencias")
                For Each nome As String In {"Nome", "Email", "Senha", "Nascimento", "Sexo", "Interesses", "Bloqueios"}
                    If dados.ContainsKey(nome) Then Usuarios(id)(nome) = dados(nome)
                Next
                Return "OK"
            Case "/ConectaMChat.php"
                If Not Usuarios.ContainsKey(id) Then Return "Usuário não cadastrado"
                Online(id) = Campo(dados, "CSE")
                Return "OK"
            Case "/DesConectaMChat.php"
                If Not Online.Remove(id) Then Return "Usuário não está online"
                Return "OK"
            Case "/QuenEstaOn.php"
                Return String.Join(vbLf, From u In Online.Keys Where u <> id Let c = Usuarios(u)
                                         Select String.Join("||", u, Online(u), c("Nome"), c("Email"), c("Nascimento"), c("Sexo"), c("Interesses")))
            Case "/multimensagem5532.php"
                If Campo(dados, "DMensC") = "" Then Return "Falta Dados"
                UltimoTempo = Math.Max(UltimoTempo + 1, CLng(Date.UtcNow.Subtract(New Date(2000, 1, 1)).TotalMilliseconds))
                Mensagens.Add(UltimoTempo & "||" & dados("DMensC"))
                Return "OK"
            Case "/PaPoChat.multi"
                Return String.Join(vbLf, Mensagens.Skip(Math.Max(0, Mensagens.Count - 50)))
            Case "/UsuariosMChatI.php"
                Dim lista As New StringBuilder()
                For Each c In Usuarios.Values.Where(Function(u) u("ID") <> id)
                    lista.AppendFormat("<img id=""{0}"" usu=""{0}"" nome=""{1}"" title=""{1}"" src=""https://chat.example/Logados_Fotos/{0}.jpg"" width=""64"" height=""64"">", c("ID"), c("Nome")).AppendLine()
                Next
                Return Pagina("Usuarios.html").Replace("{usuarios}", lista.ToString())
            Case "/multimensDEN12532.php"
                If Campo(dados, "Origem") = "" Or Campo(dados, "Destino") = "" Or Campo(dados, "Descricao") = "" Then Return "Falta Dados"
                Denuncias.Add(dados)
                Registrar("Denúncia de " & dados("Origem") & " contra " & dados("Destino") & " (" & Campo(dados, "Tipos") & "): " & dados("Descricao"))
                Return "OK"
            Case "/ImportaMChat.php"
                If Campo(dados, "Email") = "" Or Campo(dados, "Senha") = "" Then Return "0"
                Dim conta = Usuarios.Values.FirstOrDefault(Function(u) u("Email") = dados("Email") And u("Senha") = dados("Senha"))
                If conta Is Nothing Then Return "1"
                Return String.Join("||", conta("ID"), conta("Nome"), conta("Email"), conta("Nascimento"), conta("Sexo"), conta("Interesses"), conta("Senha"), conta("Bloqueios"))
            Case "/RecuperaSenhaMChat.php"
                If Campo(dados, "Email") = "" Then Return "0"
                Dim conta = Usuarios.Values.FirstOrDefault(Function(u) u("Email") = dados("Email"))
                If conta Is Nothing Then Return "1"
                Registrar("Senha enviada para " & conta("Email") & ": " & conta("Senha"))
                Return "OK"
            Case "/EnviaMensOFF.php"
                If id = "" Or Campo(dados, "Destino") = "" Or Campo(dados, "Titulo") = "" Then Return "Falta Dados"
                UltimaMensOFF += 1
                MensagensOFF.Add(New Dictionary(Of String, String) From {{"MensID", UltimaMensOFF.ToString()}, {"De", id}, {"Para", dados("Destino")}, {"Titulo", dados("Titulo")}, {"Mensagem", Campo(dados, "Mensagem")}})
                Return "OK"
            Case "/DeletaMensOFF.php"
                Dim apagadas As Integer = MensagensOFF.RemoveAll(Function(m) m("MensID") = Campo(dados, "MensID") And
                    ((m("De") = id And m("Para") = Campo(dados, "Destino")) Or (m("Para") = id And m("De") = Campo(dados, "Destino"))))
                Return If(apagadas > 0, "OK", "Mensagem não encontrada")
            Case "/UsuMensOFF.php"
                Dim lista As New StringBuilder()
                For Each m In MensagensOFF.Where(Function(x) (x("Para") = id And Not Campo(dados, "Bloqueios").Contains("'" & x("De") & "'")) Or x("De") = id)
                    lista.AppendFormat("<div class=""{0}"" id=""MensOFF{1}"" de=""{2}"" para=""{3}""><b>{4}</b><br>{5}</div>", If(m("De") = id, "Enviada", "Recebida"), m("MensID"), m("De"), m("Para"), m("Titulo"), m("Mensagem")).AppendLine()
                Next
                Return lista.ToString()
        End Select
        If caminho.StartsWith("/Logados_Fotos/") Then
            Dim dono As String = Path.GetFileNameWithoutExtension(caminho)
            Return If(Fotos.ContainsKey(dono), Fotos(dono), Nothing)
        End If
        Dim estatico As String = Path.Combine(Paginas, caminho.TrimStart("/"c))
        If caminho.LastIndexOf("/"c) = 0 AndAlso File.Exists(estatico) Then
            If caminho.EndsWith(".html") Then Return File.ReadAllText(estatico, Encoding.UTF8)
            Return File.ReadAllBytes(estatico)
        End If
        Return Nothing
    End Function
End Module
