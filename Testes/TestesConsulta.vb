''' <summary>
''' Consultar na janela principal, contra o stand-in da CNIB (dados-cnib.json).
''' </summary>
<TestFixture>
Public Class TestesConsulta

    ''' <summary>
    ''' Each test starts with no license and no open windows, and without modelos.txt, so the
    ''' default templates are used; the credentials are written before Form1 exists so that
    ''' Form1_Load reads them.
    ''' </summary>
    <SetUp>
    Public Sub Preparar()
        Ambiente.Limpar()
        File.Delete(Path.Combine(Application.StartupPath, "modelos.txt"))
        Using chave = Registry.CurrentUser.CreateSubKey("Software\AppIndisponibilidade")
            chave.SetValue("ClientID", "cartorio-teste")
            chave.SetValue("ClientSecret", "segredo-teste")
            chave.SetValue("CPFUsuario", "111.444.777-35")
        End Using
    End Sub

    ''' <summary>
    ''' A new Form1 is shown so its Load runs after Preparar. PerformClick runs the handler
    ''' synchronously, so the result is in place when this returns.
    ''' </summary>
    Private Function Consultar(documento As String) As Form1
        Dim principal As New Form1
        principal.Show()
        principal.TextBoxDocumento.Text = documento
        principal.ButtonConsultar.PerformClick()
        Return principal
    End Function

    ''' <summary>
    ''' Gives null when no Label on the form starts with "Resultado".
    ''' </summary>
    Private Function Toast(principal As Form1) As String
        Return principal.Controls.OfType(Of Label)().Select(Function(l) l.Text).FirstOrDefault(Function(t) t.StartsWith("Resultado"))
    End Function

    <Test>
    Public Sub DocumentoComOrdensDaTextoPositivo()
        ' A 30-day license is granted first, because ButtonConsultar_Click checks it before
        ' anything else.
        ModLicenca.RenovarLicenca(30)
        Using mensagens As New FechaMensagens
            Dim principal = Consultar("529.982.247-25")
            Assert.That(mensagens.Textos, [Is].Empty)
            Assert.That(principal.TextBoxResultado.Text, Does.StartWith("Certifico").And.Contains("em nome de MARIA DA SILVA documento 52998224725, obtendo resultado POSITIVO").
                        And.Contains($"na data de {DateTime.Now:dd/MM/yyyy} às ").
                        And.Contains("Quantidade de Ordens: 2. Protocolos: 202401.0001.00000001-IA, 202403.0002.00000047-IA."))
            Assert.That(principal.TextBoxResultado.Text, Does.Match("HASH [0-9A-F]{64},"))
            Assert.That(Toast(principal), [Is].EqualTo("Resultado: POSITIVO"))
        End Using
    End Sub

    <Test>
    Public Sub DocumentoSemOrdensDaTextoNegativo()
        ModLicenca.RenovarLicenca(30)
        Using mensagens As New FechaMensagens
            Dim principal = Consultar("111.444.777-35")
            Assert.That(principal.TextBoxResultado.Text, Does.Contain("em nome de JOAO PEREIRA documento 11144477735, obtendo resultado NEGATIVO"))
            Assert.That(Toast(principal), [Is].EqualTo("Resultado: NEGATIVO"))
        End Using
    End Sub

    <Test>
    Public Sub SemLicencaAbreRegistroSemConsultar()
        Using mensagens As New FechaMensagens
            ' With no license in the registry, the click shows exactly one message and opens
            ' FormRegistro without reaching the service.
            Dim principal = Consultar("529.982.247-25")
            Assert.That(mensagens.Textos, [Is].EqualTo({"Licença: Licença ausente, inválida ou expirada. Registre o programa."}))
            Assert.That(principal.TextBoxResultado.Text, [Is].Empty)
            Assert.That(Application.OpenForms.OfType(Of FormRegistro)().Count(), [Is].EqualTo(1))
        End Using
    End Sub

    <Test>
    Public Sub DocumentoVazioECredenciaisErradasDaoMensagem()
        ModLicenca.RenovarLicenca(30)
        ' Only ClientSecret is overwritten after Preparar, so Form1_Load reads a secret the token
        ' endpoint refuses, and the second click's error message carries the 401.
        Registry.CurrentUser.CreateSubKey("Software\AppIndisponibilidade").SetValue("ClientSecret", "errado")
        Using mensagens As New FechaMensagens
            ' Spaces and punctuation alone reduce to an empty document, so this first click gives
            ' the "Informe" warning before any request.
            Dim principal = Consultar(" ./- ")
            principal.TextBoxDocumento.Text = "529.982.247-25"
            principal.ButtonConsultar.PerformClick()
            Assert.That(mensagens.Textos(0), [Is].EqualTo("Aviso: Informe o CPF ou CNPJ."))
            Assert.That(mensagens.Textos(1), Does.StartWith("Erro: Erro na consulta:").And.Contains("401"))
            Assert.That(principal.TextBoxResultado.Text, [Is].Empty)
        End Using
    End Sub
End Class
