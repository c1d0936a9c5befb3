''' <summary>
''' Credenciais (FormControles), modelos (FormModelos) e registro da licença (FormRegistro).
''' </summary>
<TestFixture>
Public Class TestesJanelas

    <SetUp>
    Public Sub Preparar()
        Ambiente.Limpar()
    End Sub

    <Test>
    Public Sub Controles_SalvarGravaRegistroEJanelaPrincipal()
        ' The default My.Forms instance is taken before saving, so the assertion below checks that
        ' FormControles updates that instance's public fields, not those of a new form.
        Dim principal = ConsultaIndisponibilidade.My.MyProject.Forms.Form1
        Dim controles As New FormControles
        controles.Show()
        controles.TextBoxClientID.Text = "cartorio-teste"
        controles.TextBoxClientSecret.Text = "segredo-teste"
        controles.TextBoxCPFUsuario.Text = "111.444.777-35"
        Using mensagens As New FechaMensagens
            controles.ButtonSalvar.PerformClick()
            Assert.That(mensagens.Textos, Has.Some.Contains("Dados salvos com sucesso!"))
        End Using

        Using chave = Registry.CurrentUser.OpenSubKey("Software\AppIndisponibilidade")
            Assert.That(chave.GetValue("ClientID"), [Is].EqualTo("cartorio-teste"))
            Assert.That(chave.GetValue("ClientSecret"), [Is].EqualTo("segredo-teste"))
            Assert.That(chave.GetValue("CPFUsuario"), [Is].EqualTo("111.444.777-35"))
        End Using
        Assert.That({principal.CLIENT_ID, principal.CLIENT_SECRET, principal.CPF_USUARIO},
                    [Is].EqualTo({"cartorio-teste", "segredo-teste", "111.444.777-35"}))

        ' A fresh FormControles must show the saved values, which checks that its load reads them
        ' back from the registry.
        Dim nova As New FormControles
        nova.Show()
        Assert.That({nova.TextBoxClientID.Text, nova.TextBoxClientSecret.Text, nova.TextBoxCPFUsuario.Text},
                    [Is].EqualTo({"cartorio-teste", "segredo-teste", "111.444.777-35"}))
    End Sub

    <Test>
    Public Sub Modelos_PadraoNaPrimeiraCargaESalvarRecarrega()
        ' Deleting modelos.txt first makes the form fall back to its default templates and, as
        ' asserted, create the file on first load.
        Dim caminho = Path.Combine(Application.StartupPath, "modelos.txt")
        File.Delete(caminho)

        Dim modelos As New FormModelos
        modelos.Show()
        Assert.That(File.Exists(caminho))
        Assert.That(modelos.TextBoxModeloPositivo.Text, Does.Contain("obtendo resultado POSITIVO"))
        Assert.That(modelos.TextBoxModeloNegativo.Text, Does.Contain("obtendo resultado NEGATIVO"))

        ' The positive template spans two lines, so the reload also checks that line breaks
        ' survive the round trip through the file.
        modelos.TextBoxModeloPositivo.Text = "Positivo {Nome}" & Environment.NewLine & "Ordens: {QtdOrdens}"
        modelos.TextBoxModeloNegativo.Text = "Negativo {Documento}"
        ' The save confirmation is a modal box; FechaMensagens closes it so PerformClick can
        ' return.
        Using New FechaMensagens
            modelos.ButtonSalvar.PerformClick()
        End Using
        modelos.Close()

        Dim recarregado As New FormModelos
        recarregado.Show()
        Assert.That(recarregado.TextBoxModeloPositivo.Text, [Is].EqualTo("Positivo {Nome}" & Environment.NewLine & "Ordens: {QtdOrdens}"))
        Assert.That(recarregado.TextBoxModeloNegativo.Text, [Is].EqualTo("Negativo {Documento}"))
        File.Delete(caminho)
    End Sub

    <Test>
    Public Sub Registro_AceitaCodigoValidoDestePCERecusaOsDemais()
        ' Ambiente.Limpar has removed both registry keys, so the form starts with no registration.
        Dim registro As New FormRegistro
        registro.Show()
        Assert.That(registro.LabelNomePC.Text, [Is].EqualTo(Environment.MachineName))
        Assert.That(registro.LabelRegistro.Text, [Is].EqualTo("Nenhum registro encontrado."))

        Using mensagens As New FechaMensagens
            ' Two codes are rejected: one for this PC that expired yesterday, and one valid for 30
            ' days but encoded for another machine name; neither may create either registry key.
            registro.TextBoxRegistro.Text = ModLicenca.CodificarDataComPC(DateTime.Today.AddDays(-1), Environment.MachineName)
            registro.ButtonRegistrar.PerformClick()
            registro.TextBoxRegistro.Text = ModLicenca.CodificarDataComPC(DateTime.Today.AddDays(30), "OUTRO-PC")
            registro.ButtonRegistrar.PerformClick()
            Assert.That(mensagens.Textos, Has.Count.EqualTo(2).And.All.Contains("Código inválido, expirado ou não pertence a este PC."))
        End Using
        Assert.That(Registry.CurrentUser.OpenSubKey("Software\AppIndisponibilidade"), [Is].Null)
        Assert.That(Registry.CurrentUser.OpenSubKey("Software\SecGenAppInd"), [Is].Null)

        ' A code for this PC, valid for 30 days, is accepted. The form stores the code text as
        ' Licenca, records today's date under SecGenAppInd\InstaladoEm in the same encoding, and
        ' closes itself.
        Dim valido = ModLicenca.CodificarDataComPC(DateTime.Today.AddDays(30), Environment.MachineName)
        registro.TextBoxRegistro.Text = valido
        Using mensagens As New FechaMensagens
            registro.ButtonRegistrar.PerformClick()
            Assert.That(mensagens.Textos, Has.Some.Contains("Registro efetuado com sucesso"))
        End Using
        Assert.That(registro.IsDisposed)
        Assert.That(Registry.CurrentUser.OpenSubKey("Software\AppIndisponibilidade").GetValue("Licenca"), [Is].EqualTo(valido))
        Dim instaladoEm = Registry.CurrentUser.OpenSubKey("Software\SecGenAppInd").GetValue("InstaladoEm").ToString()
        Assert.That(ModLicenca.DecodificarDataComPC(instaladoEm), [Is].EqualTo(DateTime.Today))
    End Sub
End Class
