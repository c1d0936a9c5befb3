' STAND-IN: not the real services. One loopback HttpListener that serves the stand-in for the
' CNIB consultation service under /cnib/ (CnibStub) and the one for the Pix payment service
' under /pix/ (PixStub). Run as a program: Stubs.exe <porta> <arquivo de dados>; the tests host
' it in-process.
Imports Newtonsoft.Json

Public Class ServidorStub
    Private ReadOnly ouvinte As New HttpListener
    Public ReadOnly Cnib As CnibStub
    Public ReadOnly Pix As New PixStub

    Public Sub New(porta As Integer, arquivoDados As String)
        Cnib = New CnibStub(arquivoDados)
        ouvinte.Prefixes.Add($"http://127.0.0.1:{porta}/")
    End Sub

    Public Sub Iniciar()
        ouvinte.Start()
        Dim atendente As New Threading.Thread(AddressOf Atender) With {.IsBackground = True}
        atendente.Start()
    End Sub

    Public Sub Parar()
        ouvinte.Close()
    End Sub

    ''' <summary>
    ''' Requests are served one at a time on this single background thread, so a slow request holds
    ''' up the ones behind it; the real CNIB and Pix services handle concurrent requests.
    ''' </summary>
    Private Sub Atender()
        While ouvinte.IsListening
            Dim contexto As HttpListenerContext
            Try
                contexto = ouvinte.GetContext()
            Catch ex As Exception
                Return
            End Try

            Dim pedido = contexto.Request
            Dim corpo As String
            Using leitor As New StreamReader(pedido.InputStream, Encoding.UTF8)
                corpo = leitor.ReadToEnd()
            End Using

            Dim caminho = pedido.Url.AbsolutePath
            Dim resposta As Tuple(Of Integer, Object)
            If caminho.StartsWith("/cnib/") Then
                resposta = Cnib.Atender(pedido.HttpMethod, caminho.Substring(6), pedido.Headers("Authorization"), corpo)
            ElseIf caminho.StartsWith("/pix/") Then
                resposta = Pix.Atender(pedido.HttpMethod, caminho.Substring(5), corpo)
            Else
                resposta = Tuple.Create(404, CObj(New With {.erro = "rota desconhecida"}))
            End If

            Dim bytes = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(resposta.Item2))
            contexto.Response.StatusCode = resposta.Item1
            contexto.Response.ContentType = "application/json; charset=utf-8"
            contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
            contexto.Response.Close()
        End While
    End Sub
End Class

Module Programa
    Sub Main(args As String())
        Dim servidor As New ServidorStub(CInt(args(0)), args(1))
        servidor.Iniciar()
        Console.WriteLine($"Stand-ins em http://127.0.0.1:{args(0)}/cnib/ e http://127.0.0.1:{args(0)}/pix/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
