''' <summary>
''' Pagamento da licença com Pix (FormPagamentoLicenca aberto por FormRegistro), contra o stand-in de pagamentos.
''' </summary>
<TestFixture>
Public Class TestesPix

    <SetUp>
    Public Sub Preparar()
        Ambiente.Limpar()
    End Sub

    ''' <summary>
    ''' The payment window is reachable only through FormRegistro's Pix button; Single fails the
    ''' test if that click opened none or more than one.
    ''' </summary>
    Private Function AbrirPagamento() As FormPagamentoLicenca
        Dim registro As New FormRegistro
        registro.Show()
        registro.ButtonPagarPix.PerformClick()
        Return Application.OpenForms.OfType(Of FormPagamentoLicenca)().Single()
    End Function

    Private Function Validade() As DateTime
        Return ModLicenca.DecodificarDataComPC(Registry.CurrentUser.OpenSubKey("Software\AppIndisponibilidade").GetValue("Licenca").ToString())
    End Function

    <Test>
    Public Sub GerarMostraQRCode_PendenteNaoRenova_AprovadoRenova30Dias()
        ' Starts with 10 days left, so the renewal can be seen adding to the current expiry: 10 +
        ' 30 gives 40 days from today.
        ModLicenca.RenovarLicenca(10)
        Dim pagamento = AbrirPagamento()
        ' RadioButton1 is the plan that the assertion below prices at 29.90.
        pagamento.RadioButton1.Checked = True
        pagamento.ButtonGerarPix.PerformClick()

        Dim id = ConsultaIndisponibilidade.My.Settings.UltimoIdPagamento
        Assert.That(pagamento.PictureBoxQR.Image, [Is].Not.Null)
        ' The countdown starts at five minutes.
        Assert.That(pagamento.LabelContador.Text, Does.EndWith("05:00"))
        Assert.That(Ambiente.Servidor.Pix.Pagamentos(id)("transaction_amount").ToObject(Of Decimal)(), [Is].EqualTo(29.9D))
        Assert.That(ConsultaIndisponibilidade.My.Settings.UltimoPixCopiaCola, [Is].EqualTo(Ambiente.Servidor.Pix.Pagamentos(id)("point_of_interaction")("transaction_data")("qr_code").ToString()))

        ' A primeira verificação (5 s) encontra o pagamento pendente
        Ambiente.EsperarAte(Function() False, 6)
        ' Waiting past the first check leaves the window open and the expiry unchanged, so a
        ' pending payment neither closes the window nor extends the license.
        Assert.That(pagamento.IsDisposed, [Is].False)
        Assert.That(Validade(), [Is].EqualTo(DateTime.Today.AddDays(10)))

        Ambiente.Servidor.Pix.Pagamentos(id)("status") = "approved"
        Using mensagens As New FechaMensagens
            Ambiente.EsperarAte(Function() pagamento.IsDisposed, 8)
            Assert.That(mensagens.Textos, Has.Some.Contains("Licença renovada por 30 dias."))
        End Using
        Assert.That(pagamento.IsDisposed)
        Assert.That(Validade(), [Is].EqualTo(DateTime.Today.AddDays(40)))
    End Sub

    <Test>
    Public Sub SemPlanoDaErro_CancelarCancelaNoServico()
        Dim pagamento = AbrirPagamento()
        Using mensagens As New FechaMensagens
            ' With all three plans cleared, generation fails with one error message and no QR
            ' image.
            pagamento.RadioButton1.Checked = False
            pagamento.RadioButton2.Checked = False
            pagamento.RadioButton3.Checked = False
            pagamento.ButtonGerarPix.PerformClick()
            Assert.That(mensagens.Textos, Has.Count.EqualTo(1).And.Some.StartsWith("Erro: Erro ao gerar QR Code Pix:"))
            Assert.That(pagamento.PictureBoxQR.Image, [Is].Null)

            pagamento.RadioButton2.Checked = True
            pagamento.ButtonGerarPix.PerformClick()
            Dim id = ConsultaIndisponibilidade.My.Settings.UltimoIdPagamento
            Assert.That(Ambiente.Servidor.Pix.Pagamentos(id)("status").ToString(), [Is].EqualTo("pending"))

            ' Cancelling reaches the service, as the stored status shows, and clears both the
            ' image and the saved copy-and-paste text.
            pagamento.ButtonCancelar.PerformClick()
            Assert.That(mensagens.Textos, Has.Some.Contains("Cobrança cancelada manualmente."))
            Assert.That(Ambiente.Servidor.Pix.Pagamentos(id)("status").ToString(), [Is].EqualTo("cancelled"))
            Assert.That(pagamento.PictureBoxQR.Image, [Is].Null)
            Assert.That(ConsultaIndisponibilidade.My.Settings.UltimoPixCopiaCola, [Is].Empty)
        End Using
    End Sub
End Class
