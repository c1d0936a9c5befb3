Imports System.Net
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' Cobranças Pix da licença no serviço de pagamentos (endereço e token em My.Settings).
''' </summary>
Module PixCobranca

    Private Function NovoCliente() As WebClient
        Dim cliente As New WebClient With {.Encoding = Encoding.UTF8, .BaseAddress = My.Settings.UrlBasePix}
        cliente.Headers(HttpRequestHeader.Authorization) = "Bearer " & My.Settings.TokenAcessoPix
        cliente.Headers(HttpRequestHeader.ContentType) = "application/json"
        Return cliente
    End Function

    ' Cria a cobrança e devolve o QR Code em PNG base64; guarda o id e o copia e cola em My.Settings
    Public Function GerarQRCodePix(valor As Decimal, descricao As String) As String
        Using cliente = NovoCliente()
            Dim pedido = JsonConvert.SerializeObject(New With {.transaction_amount = valor, .description = descricao, .payment_method_id = "pix"})
            Dim pagamento = JObject.Parse(cliente.UploadString("v1/payments", pedido))
            Dim dados = pagamento("point_of_interaction")("transaction_data")

            My.Settings.UltimoIdPagamento = pagamento.Value(Of Long)("id")
            My.Settings.UltimoPixCopiaCola = dados.Value(Of String)("qr_code")
            Return dados.Value(Of String)("qr_code_base64")
        End Using
    End Function

    ' Cancelamento sem retorno: uma cobrança já encerrada ou desconhecida é ignorada
    Public Sub CancelarPagamento(idPagamento As Long)
        Try
            Using cliente = NovoCliente()
                cliente.UploadString($"v1/payments/{idPagamento}", "PUT", "{""status"": ""cancelled""}")
            End Using
        Catch ex As WebException
        End Try
    End Sub

    ' True quando o pagamento foi aprovado; falha na consulta conta como não aprovado
    Public Function VerificarPagamento(idPagamento As Long) As Boolean
        Try
            Using cliente = NovoCliente()
                Dim pagamento = JObject.Parse(cliente.DownloadString($"v1/payments/{idPagamento}"))
                Return pagamento.Value(Of String)("status") = "approved"
            End Using
        Catch ex As WebException
            Return False
        End Try
    End Function
End Module
