' STAND-IN for the CNIB consultation service (national registry of asset unavailability
' orders): a working replacement that answers from its data file (accepted client credentials,
' people and orders), not the real registry.
Imports System.Security.Cryptography
Imports System.Web

Public Class CnibStub
    Private ReadOnly dados As JObject
    Private ReadOnly tokens As New HashSet(Of String)

    Public Sub New(arquivoDados As String)
        dados = JObject.Parse(File.ReadAllText(arquivoDados))
    End Sub

    Friend Function Atender(metodo As String, rota As String, autorizacao As String, corpo As String) As Tuple(Of Integer, Object)
        If metodo = "POST" AndAlso rota = "oauth/token" Then
            Dim campos = HttpUtility.ParseQueryString(corpo)
            Dim aceito = dados("clientes").Any(Function(c) c.Value(Of String)("client_id") = campos("client_id") AndAlso
                                                          c.Value(Of String)("client_secret") = campos("client_secret"))
            If campos("grant_type") <> "client_credentials" OrElse Not aceito Then
                Return Tuple.Create(401, CObj(New With {.error = "invalid_client"}))
            End If
            Dim token = Guid.NewGuid().ToString("N")
            ' Tokens stay valid until the stub stops, although expires_in reports 3600 seconds; an
            ' OAuth server rejects a token once that time has passed.
            tokens.Add(token)
            Return Tuple.Create(200, CObj(New With {.access_token = token, .token_type = "Bearer", .expires_in = 3600}))
        End If

        If metodo = "POST" AndAlso rota = "consulta" Then
            If autorizacao Is Nothing OrElse Not autorizacao.StartsWith("Bearer ") OrElse Not tokens.Contains(autorizacao.Substring(7)) Then
                Return Tuple.Create(401, CObj(New With {.error = "invalid_token"}))
            End If
            Dim pedido = JObject.Parse(corpo)
            Dim documento = pedido.Value(Of String)("documento")
            Dim cpfUsuario = pedido.Value(Of String)("cpfUsuario")
            If String.IsNullOrEmpty(documento) OrElse String.IsNullOrEmpty(cpfUsuario) Then
                Return Tuple.Create(400, CObj(New With {.error = "documento e cpfUsuario são obrigatórios"}))
            End If

            Dim protocolos = dados("ordens").Where(Function(o) o.Value(Of String)("documento") = documento).
                                             Select(Function(o) o.Value(Of String)("protocolo")).ToArray()
            Dim pessoa = dados("pessoas").FirstOrDefault(Function(p) p.Value(Of String)("documento") = documento)
            Dim dataHora = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss")
            Dim hash As String
            Using sha = SHA256.Create()
                hash = BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes($"{documento}|{cpfUsuario}|{dataHora}"))).Replace("-", "")
            End Using

            Return Tuple.Create(200, CObj(New With {
                documento,
                .nome = If(pessoa Is Nothing, "", pessoa.Value(Of String)("nome")),
                .indisponivel = protocolos.Length > 0,
                .quantidadeOrdens = protocolos.Length,
                protocolos,
                hash,
                dataHora
            }))
        End If

        Return Tuple.Create(404, CObj(New With {.error = "rota desconhecida"}))
    End Function
End Class
