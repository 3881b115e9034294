''' <summary>
''' Tests the configuration file configuracoes.dad in Biblioteca: exporting it, importing a chosen
''' file over it, and reading it when Tela starts. Each test runs its form actions inside Run,
''' answers file dialogs with Confirmar, and checks the recorded Mensagens, written as title|text.
''' xUnit builds a new instance for every test, so the constructor's Limpar runs before each one.
''' Records go through Configs.Cryptos, with fields joined by || in the order ID, name, email, birth
''' date, sex, interests, password and blocks.
''' </summary>
Public Class ArquivoTests
    Private ReadOnly Config As String = Path.Combine(Biblioteca, "configuracoes.dad")

    Public Sub New()
        Limpar()
    End Sub

    <Fact>
    Public Sub ExportarCopiaConfiguracaoOuAvisaQueNaoExiste()
        Dim destino As String = Path.GetTempFileName()
        Run(Sub() Forms.Tela.ExportarMenuItem.PerformClick())
        ' With no configuration file present, the export reports an error.
        Assert.Contains("ERRO|Não existem configurações para serem exportadas", Mensagens)

        File.WriteAllText(Config, "057124124049")
        Run(Sub() Confirmar(Forms.Tela.ExportarFileDialog1, destino))
        ' The export copies the stored text unchanged, so the copy is compared with exactly what
        ' was written.
        Assert.Equal("057124124049", File.ReadAllText(destino))
    End Sub

    <Fact>
    Public Sub ImportarRecusaArquivoCurto()
        Dim origem As String = Path.GetTempFileName()
        File.WriteAllText(origem, "051051051")
        Run(Sub() Confirmar(Forms.Tela.ImportarFileDialog1, origem))
        Assert.Contains("Falha|Arquivo com dados Invalidos ou Corrompido", Mensagens)
        ' A rejected import creates no configuration file and leaves the ID at 0.
        Assert.False(File.Exists(Config))
        Assert.Equal(0, Ler(Function() Forms.Tela.ID))
    End Sub

    <Fact>
    Public Sub InicioLeConfiguracaoDeOitoCampos()
        Dim t As WindowsMulti1.Tela = Nothing
        Run(Sub()
                File.WriteAllText(Config, Forms.Configs.Cryptos("7||Ana||ana@exemplo.com||01/02/1990||Feminino||Sério%%||segredo||'3','4'"))
                t = Forms.Tela
                t.Show()
                If Not t.IsDisposed Then t.Close()
            End Sub)
        Assert.Equal(7, t.ID)
        Assert.Equal("Feminino", t.Sexo)
        Assert.Equal("Sério%%", t.Interesses)
        Assert.Equal("segredo", t.Senha)
        Assert.Equal("'3','4'", t.Bloqueios)
    End Sub
    <Fact>
    Public Sub ImportarArquivoLeOsCamposEBaixaAFoto()
        Dim email As String = "", senha As String = ""
        Dim id As String = NovaConta("Caio", email, senha)
        Dim foto As String = EnviarFoto(id)
        Dim origem As String = Path.GetTempFileName()
        Run(Sub()
                File.WriteAllText(origem, Forms.Configs.Cryptos(id & "||Caio||" & email & "||03/03/1993||Masculino||Amizade%%||" & senha & "||"))
                Confirmar(Forms.Tela.ImportarFileDialog1, origem)
            End Sub)
        Assert.Equal({id, "Caio", senha}, Ler(Function() {Forms.Tela.ID.ToString(), Forms.Tela.Nome, Forms.Tela.Senha}))
        ' The chosen file is copied as is into the configuration file, as well as being parsed
        ' into Tela's fields.
        Assert.Equal(File.ReadAllText(origem), File.ReadAllText(Config))
        ' Importing also downloads the account's photo from the server into Biblioteca as
        ' <ID>.jpg.
        Assert.Equal(File.ReadAllBytes(foto), File.ReadAllBytes(Path.Combine(Biblioteca, id & ".jpg")))

        ' An account without a photo on the server.
        Dim semFoto As String = NovaConta("Dani", email, senha)
        Run(Sub()
                File.WriteAllText(origem, Forms.Configs.Cryptos(semFoto & "||Dani||" & email & "||03/03/1993||Feminino||Amizade%%||" & senha & "||"))
                Confirmar(Forms.Tela.ImportarFileDialog1, origem)
            End Sub)
        ' When there is nothing to download, the import still fills in the ID and name.
        Assert.Equal({semFoto, "Dani"}, Ler(Function() {Forms.Tela.ID.ToString(), Forms.Tela.Nome}))
    End Sub
End Class
