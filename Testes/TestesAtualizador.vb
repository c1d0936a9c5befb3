Imports System.IO.Compression

''' <summary>
''' Atualizador.exe executado como processo, como o programa o chama.
''' </summary>
<TestFixture>
Public Class TestesAtualizador

    ''' <summary>
    ''' Runs Atualizador.exe from the test directory under mono and returns everything it wrote to
    ''' standard output; reading to the end before WaitForExit keeps a full output pipe from
    ''' blocking the child.
    ''' </summary>
    Private Function Executar(argumentos As String) As String
        Dim exe = Path.Combine(TestContext.CurrentContext.TestDirectory, "Atualizador.exe")
        Dim inicio As New ProcessStartInfo("mono", $"""{exe}"" {argumentos}") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        Using processo = Process.Start(inicio)
            Dim saida = processo.StandardOutput.ReadToEnd()
            processo.WaitForExit()
            Return saida
        End Using
    End Function

    <Test>
    Public Sub ExtraiSobreArquivoExistenteEApagaZip()
        ' Each run uses its own GUID-named temp folder: the zip holds a modelos.txt with "novo"
        ' and the app folder an older one with "velho", so the test can see both the overwrite and
        ' the zip's deletion.
        Dim raiz = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Dim origem = Directory.CreateDirectory(Path.Combine(raiz, "origem")).FullName
        Dim app = Directory.CreateDirectory(Path.Combine(raiz, "app")).FullName
        File.WriteAllText(Path.Combine(origem, "modelos.txt"), "novo")
        File.WriteAllText(Path.Combine(app, "modelos.txt"), "velho")
        Dim zip = Path.Combine(raiz, "atualizacao.zip")
        ZipFile.CreateFromDirectory(origem, zip)

        ' Both paths are quoted because the temp directory may contain spaces.
        Dim saida = Executar($"""{zip}"" ""{app}""")

        Assert.That(saida, Does.Contain("Atualizado com sucesso."))
        Assert.That(File.ReadAllText(Path.Combine(app, "modelos.txt")), [Is].EqualTo("novo"))
        Assert.That(File.Exists(zip), [Is].False)
        Directory.Delete(raiz, True)
    End Sub

    <Test>
    Public Sub UmArgumentoMostraUso()
        Assert.That(Executar("atualizacao.zip"), Does.Contain("Parâmetros inválidos! Esperado: Atualizador.exe [zipPath] [appPath]"))
    End Sub
End Class
