Imports System.IO

Public Class FormPagamentoLicenca
    ''' <summary>
    ''' Amount of the chosen plan, set when a Pix code is generated.
    ''' </summary>
    Private valorSelecionado As Decimal
    ''' <summary>
    ''' License days for the chosen plan, fixed at generation time and later passed to
    ''' RenovarLicenca on payment.
    ''' </summary>
    Private diasLicenca As Integer
    ''' <summary>
    ''' Countdown in seconds; each TimerContador tick subtracts one.
    ''' </summary>
    Private tempoRestante As Integer = 300 ' 5 minutos

    Private Sub FormPagamentoLicenca_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TimerVerificacao.Interval = 5000 ' 5 segundos para verificação
        TimerContador.Interval = 1000 ' 1 segundo para contador
        PictureBoxQR.SizeMode = PictureBoxSizeMode.Zoom
        LabelContador.Text = ""
    End Sub

    Private Sub ButtonGerarPix_Click(sender As Object, e As EventArgs) Handles ButtonGerarPix.Click
        ' Each single-line If also guards the statement after the colon. If no option is checked,
        ' both fields keep their previous values, which start at zero.
        If RadioButton1.Checked Then valorSelecionado = 29.9D : diasLicenca = 30
        If RadioButton2.Checked Then valorSelecionado = 149.9D : diasLicenca = 180
        If RadioButton3.Checked Then valorSelecionado = 249.9D : diasLicenca = 365

        Try
            ' The returned Base64 string is decoded into an image, scaled into a 240x240 bitmap
            ' and stored in settings as the last QR code.
            Dim base64 = PixCobranca.GerarQRCodePix(valorSelecionado, $"Renovação: {diasLicenca} dias")
            Dim bytes = Convert.FromBase64String(base64)
            Dim img As Image = Image.FromStream(New MemoryStream(bytes))
            PictureBoxQR.Image = New Bitmap(img, New Size(240, 240))
            My.Settings.UltimoQRCodeBase64 = base64
            My.Settings.Save()
            ' Resetting the countdown before the timers start gives a regenerated code the full
            ' five minutes.
            tempoRestante = 300
            LabelContador.Text = "⏳ Tempo restante: 05:00"
            TimerContador.Start()
            TimerVerificacao.Start()

        Catch ex As Exception
            MessageBox.Show("Erro ao gerar QR Code Pix:" & vbCrLf & ex.Message, "Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ButtonCancelar_Click(sender As Object, e As EventArgs) Handles ButtonCancelar.Click
        Dim paymentId = My.Settings.UltimoIdPagamento

        ' Only a positive stored payment id is cancelled. The timers and screen are cleared either
        ' way.
        If paymentId > 0 Then
            PixCobranca.CancelarPagamento(paymentId)
            MessageBox.Show("Cobrança cancelada manualmente.", "Cancelado",
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Para timers
        TimerContador.Stop()
        TimerVerificacao.Stop()

        ' Limpa interface
        PictureBoxQR.Image = Nothing
        LabelContador.Text = ""
        ' 🔄 Reseta o código copia e cola no settings
        My.Settings.UltimoPixCopiaCola = String.Empty
    End Sub


    Private Sub TimerContador_Tick(sender As Object, e As EventArgs) Handles TimerContador.Tick
        tempoRestante -= 1
        ' Integer division gives minutes and Mod gives seconds, so 299 shows as 04:59.
        LabelContador.Text = $"⏳ Tempo restante: {tempoRestante \ 60:D2}:{tempoRestante Mod 60:D2}"

        ' Both timers stop before cancelling, so no later verification tick can renew an expired
        ' charge.
        If tempoRestante <= 0 Then
            TimerContador.Stop()
            TimerVerificacao.Stop()

            Dim paymentId = My.Settings.UltimoIdPagamento
            If paymentId > 0 Then
                PixCobranca.CancelarPagamento(paymentId)
            End If

            PictureBoxQR.Image = Nothing
            MessageBox.Show("Tempo esgotado. Cobrança cancelada automaticamente.", "Pix Expirado",
                        MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' 🔄 Reseta o código copia e cola no settings
            My.Settings.UltimoPixCopiaCola = String.Empty
        End If
    End Sub

    Private Sub TimerVerificacao_Tick(sender As Object, e As EventArgs) Handles TimerVerificacao.Tick
        Dim paymentId = My.Settings.UltimoIdPagamento
        ' Polled every five seconds using the id in settings, which this form never writes.
        If PixCobranca.VerificarPagamento(paymentId) Then
            TimerVerificacao.Stop()
            TimerContador.Stop()
            ' Renews with the day count captured when the code was generated, not the option
            ' currently checked.
            ModLicenca.RenovarLicenca(diasLicenca)
            MessageBox.Show($"✅ Licença renovada por {diasLicenca} dias.", "Sucesso",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Closing the form runs FormClosing, which cancels the stored payment id if it is
            ' positive.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Every close path, whether by the user or after a successful payment, goes through this
    ''' cancellation and clears the copy-and-paste code.
    ''' </summary>
    Private Sub FormPagamentoLicenca_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim paymentId = My.Settings.UltimoIdPagamento
        If paymentId > 0 Then
            PixCobranca.CancelarPagamento(paymentId)
        End If
        ' 🔄 Reseta o código copia e cola no settings
        My.Settings.UltimoPixCopiaCola = String.Empty
    End Sub

    Private Sub ButtonCopiarCodigo_Click(sender As Object, e As EventArgs) Handles ButtonCopiarCodigo.Click
        ' This form only clears this setting, so the button works only after the value has been
        ' stored in settings.
        Dim copiaECola = My.Settings.UltimoPixCopiaCola

        If Not String.IsNullOrEmpty(copiaECola) Then
            Clipboard.SetText(copiaECola)
            MessageBox.Show("🔗 Código Pix copiado com sucesso!", "Pix Copia e Cola",
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Nenhum código Pix gerado ainda.", "Aviso",
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

End Class
