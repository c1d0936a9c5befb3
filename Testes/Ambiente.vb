Imports System.Net.Sockets
Imports System.Reflection

''' <summary>
''' Sobe os stand-ins em processo numa porta livre e aponta as configurações do programa para eles.
''' </summary>
<SetUpFixture>
Public Class Ambiente
    Friend Shared Servidor As Stubs.ServidorStub

    <OneTimeSetUp>
    Public Sub Iniciar()
        Dim livre As New TcpListener(Net.IPAddress.Loopback, 0)
        livre.Start()
        Dim porta = CType(livre.LocalEndpoint, Net.IPEndPoint).Port
        livre.Stop()

        Servidor = New Stubs.ServidorStub(porta, Path.Combine(TestContext.CurrentContext.TestDirectory, "dados-cnib.json"))
        Servidor.Iniciar()
        ConsultaIndisponibilidade.My.MySettings.Default("UrlBaseCnib") = $"http://127.0.0.1:{porta}/cnib/"
        ConsultaIndisponibilidade.My.MySettings.Default("UrlBasePix") = $"http://127.0.0.1:{porta}/pix/"
    End Sub

    <OneTimeTearDown>
    Public Sub Parar()
        Servidor.Parar()
    End Sub

    ' Cada teste começa sem credenciais, licença nem janelas abertas
    Friend Shared Sub Limpar()
        For Each janela In Application.OpenForms.Cast(Of Form)().ToList()
            janela.Close()
        Next
        Registry.CurrentUser.DeleteSubKeyTree("Software\AppIndisponibilidade", False)
        Registry.CurrentUser.DeleteSubKeyTree("Software\SecGenAppInd", False)
    End Sub

    Friend Shared Sub EsperarAte(condicao As Func(Of Boolean), segundos As Double)
        Dim limite = DateTime.Now.AddSeconds(segundos)
        While Not condicao() AndAlso DateTime.Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub
End Class

''' <summary>
''' Fecha as caixas de mensagem modais abertas durante o teste e guarda "título: texto" de cada uma.
''' </summary>
Friend Class FechaMensagens
    Implements IDisposable

    Public ReadOnly Textos As New List(Of String)
    Private WithEvents Relogio As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub Relogio_Tick(sender As Object, e As EventArgs) Handles Relogio.Tick
        For Each caixa In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Dim texto = caixa.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(caixa)
            Textos.Add($"{caixa.Text}: {texto}")
            caixa.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Relogio.Dispose()
    End Sub
End Class
