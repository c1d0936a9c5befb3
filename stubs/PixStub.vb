' STAND-IN for the Pix payment service (billing): not a real payment provider. Payments live
' in memory and stay pending; no HTTP route approves one, only a test's own in-process change
' of Pagamentos(id)("status").
Imports System.Globalization
Imports QRCoder

Public Class PixStub
    Public ReadOnly Pagamentos As New Dictionary(Of Long, JObject)
    Private ultimoId As Long = 1000

    Friend Function Atender(metodo As String, rota As String, corpo As String) As Tuple(Of Integer, Object)
        If metodo = "POST" AndAlso rota = "v1/payments" Then
            Dim pedido = JObject.Parse(corpo)
            Dim valor = pedido.Value(Of Decimal)("transaction_amount")
            If valor <= 0 Then Return Tuple.Create(400, CObj(New With {.message = "transaction_amount must be positive"}))

            ultimoId += 1
            ' The copy-and-paste text here is a plain PIX|id|amount|description string, not the
            ' EMV-format BR Code that a real Pix charge carries.
            Dim copiaCola = $"PIX|{ultimoId}|{valor.ToString("0.00", CultureInfo.InvariantCulture)}|{pedido.Value(Of String)("description")}"
            Dim png = New PngByteQRCode(New QRCodeGenerator().CreateQrCode(copiaCola, QRCodeGenerator.ECCLevel.M)).GetGraphic(10)
            Dim pagamento = JObject.FromObject(New With {
                .id = ultimoId,
                .status = "pending",
                .transaction_amount = valor,
                .description = pedido.Value(Of String)("description"),
                .point_of_interaction = New With {.transaction_data = New With {.qr_code = copiaCola, .qr_code_base64 = Convert.ToBase64String(png)}}
            })
            Pagamentos(ultimoId) = pagamento
            Return Tuple.Create(201, CObj(pagamento))
        End If

        Dim id As Long
        If Not rota.StartsWith("v1/payments/") OrElse Not Long.TryParse(rota.Substring(12), id) OrElse Not Pagamentos.ContainsKey(id) Then
            Return Tuple.Create(404, CObj(New With {.message = "payment not found"}))
        End If
        If metodo = "PUT" AndAlso JObject.Parse(corpo).Value(Of String)("status") = "cancelled" Then
            Pagamentos(id)("status") = "cancelled"
        End If
        Return Tuple.Create(200, CObj(Pagamentos(id)))
    End Function
End Class
