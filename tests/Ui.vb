' Test helper: runs each test body on one Windows Forms thread, where the program's default
' forms live, and answers every message box the code shows, keeping its caption and text.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui
    Public ReadOnly Mensagens As New List(Of String)
    Private Alvo As Control

    Friend ReadOnly Property Forms As WindowsMulti1.My.MyProject.MyForms
        Get
            Return WindowsMulti1.My.MyProject.Forms
        End Get
    End Property

    ' The test host is not the program's own exe, so Tela is pointed at the build's folder.
    Public ReadOnly Diretorio As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
    Public ReadOnly Biblioteca As String = Path.Combine(Diretorio, "Bibliotecas")

    ' Starts a test as a fresh start of the program: no configuration and new forms.
    Sub Limpar()
        Run(Sub()
                If File.Exists(Path.Combine(Biblioteca, "configuracoes.dad")) Then File.Delete(Path.Combine(Biblioteca, "configuracoes.dad"))
                Forms.Configs = Nothing
                Forms.Tela = Nothing
                Forms.Tela.Diretorio = Diretorio
            End Sub)
    End Sub

    ' The chat server's replacement, which tests/run.sh starts on the port that http_proxy names,
    ' logs every line to the file that CHATSERVER_LOG names.
    Friend ReadOnly Web As New WindowsMulti1.Web

    Function Log() As String()
        Using leitor As New StreamReader(New FileStream(Environment.GetEnvironmentVariable("CHATSERVER_LOG"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return leitor.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ' Uploads a photo for the account as Configs does, and returns its file.
    Function EnviarFoto(ByVal id As String) As String
        Dim foto As String = Path.Combine(Path.GetTempPath(), id & ".jpg")
        File.Copy(Path.Combine(Diretorio, "imagens", "branco.jpg"), foto, True)
        Call New Net.WebClient().UploadFile("http://servidor.example/UploadFotoMChat.php", foto)
        Return foto
    End Function

    ' Whether the server lists the account among those online.
    Function EstaOnline(ByVal id As String) As Boolean
        Return Web.PostDadosWeb("http://chatserver.example/QuenEstaOn.php", "ID=0").Split(CChar(vbLf)).Any(Function(l) l.StartsWith(id & "||"))
    End Function

    ' Registers an account as Configs does and returns its ID and the password the server "mailed".
    Function NovaConta(ByVal nome As String, ByRef email As String, ByRef senha As String) As String
        email = Guid.NewGuid().ToString("N") & "+teste@exemplo.com"
        Dim id As String = Web.PostDadosWeb("http://servidor.example/RegistraMChat.php", "ID=0&Nome=" & nome & "&Email=" & Uri.EscapeDataString(email) & "&Nascimento=03/03/1993&Sexo=Feminino&Preferencias=Amizade%%")
        Dim procurado As String = "Senha enviada para " & email & ": "
        senha = Log().Last(Function(l) l.StartsWith(procurado)).Substring(procurado.Length)
        Return id
    End Function

    Sub Run(ByVal acao As Action)
        If Alvo Is Nothing Then Iniciar()
        Dim erro As Exception = Nothing
        Alvo.Invoke(Sub()
                        Mensagens.Clear()
                        Try
                            acao()
                        Catch ex As Exception
                            erro = ex
                        End Try
                    End Sub)
        If erro IsNot Nothing Then Throw New Exception(erro.ToString() & vbLf & String.Join(vbLf, Log()), erro)
    End Sub

    ' Answers a file dialog with a file, as its OK button does, without showing it.
    Sub Confirmar(ByVal dialogo As FileDialog, ByVal arquivo As String)
        dialogo.FileName = arquivo
        GetType(FileDialog).GetMethod("OnFileOk", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dialogo, {New ComponentModel.CancelEventArgs()})
    End Sub

    ' Reads a value on the UI thread, where the program's default forms are.
    Function Ler(Of T)(ByVal valor As Func(Of T)) As T
        Dim lido As T
        Run(Sub() lido = valor())
        Return lido
    End Function

    Private Sub Iniciar()
        Dim pronto As New Threading.ManualResetEvent(False)
        Dim t As New Threading.Thread(Sub()
                                          Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
                                          Alvo = New Control()
                                          Alvo.CreateControl()
                                          Dim h = Alvo.Handle
                                          Dim relogio As New Timer With {.Interval = 50}
                                          AddHandler relogio.Tick, AddressOf FecharMensagens
                                          relogio.Start()
                                          pronto.Set()
                                          Application.Run()
                                      End Sub)
        t.IsBackground = True
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        pronto.WaitOne()
    End Sub

    Private Sub FecharMensagens(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim campo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If campo IsNot Nothing AndAlso f.Visible Then
                Mensagens.Add(f.Text & "|" & CStr(campo.GetValue(f)))
                f.Close()
            End If
        Next
    End Sub
End Module
