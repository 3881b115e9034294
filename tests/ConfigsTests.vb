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
                Assert.True(Forms.Configs.Visible)
                Forms.Configs.Close()
            End Sub)
        Assert.Contains("Erro: Falta Dados|Dados Incompletos" & vbCrLf & "Favor preencher todos os Campos antes de Gravar", Mensagens)
    End Sub

    <Fact>
    Public Sub ConteudoAdultoSoParaMaioresDe18()
        Dim menor, maior As Boolean
        Run(Sub()
                Dim c As WindowsMulti1.Configs = Forms.Configs
                c.Show()
                c.Nascimento.Text = Date.Today.AddYears(-17).ToString("dd/MM/yyyy")
                c.CheckBox9.Checked = True
                menor = c.CheckBox9.Checked
                c.Nascimento.Text = Date.Today.AddYears(-18).AddDays(-1).ToString("dd/MM/yyyy")
                c.CheckBox9.Checked = True
                maior = c.CheckBox9.Checked
                c.Close()
            End Sub)
        Assert.False(menor)
        Assert.True(maior)
        Assert.Single(Mensagens, Function(m) m.Contains("Somente para Maiores de 18 anos"))
    End Sub
End Class
