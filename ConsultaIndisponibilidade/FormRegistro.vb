Imports Microsoft.Win32

''' <summary>
''' Registers a license for this machine and shows its expiry date. A code is Base64 of UTF-8 text
''' "hexTicks:machineName", so ticks 255 on machine PC1 give "FF:PC1", then "RkY6UEMx".
''' DecodificarDataComPC returns DateTime.MinValue for any failure, and both the load handler and
''' the register button treat that value as invalid.
''' </summary>
Public Class FormRegistro

    ' --- Codificação/decodificação segura ---
    Public Function CodificarData(data As DateTime) As String
        ' Codifica data para string hexadecimal reversível
        Return data.Ticks.ToString("X")
    End Function

    Private Function DecodificarData(codigo As String) As DateTime
        Try
            Dim ticks As Long = Convert.ToInt64(codigo, 16) Xor CLng(&H5A5A5A5A5A5A5A5A)
            Return New DateTime(ticks)
        Catch
            Return DateTime.MinValue
        End Try
    End Function

    ' --- Inicialização e verificação de registro ---
    Private Sub FormRegistro_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LabelNomePC.Text = Environment.MachineName

        Dim chave = Registry.CurrentUser.OpenSubKey("Software\AppIndisponibilidade", False)
        If chave Is Nothing Then
            LabelRegistro.Text = "Nenhum registro encontrado."
            Return
        End If

        Dim codigo As String = chave.GetValue("Licenca", "").ToString()
        chave.Close()

        ' Load shows the stored date even if it has passed; only registration rejects expired
        ' codes.
        Dim validade As DateTime = DecodificarDataComPC(codigo)
        If validade = DateTime.MinValue Then
            LabelRegistro.Text = "Registro inválido ou corrompido."
            Return
        End If

        LabelRegistro.Text = $"Registrado até: {validade:dd/MM/yyyy}"
    End Sub

    Private Sub ButtonRegistrar_Click(sender As Object, e As EventArgs) Handles ButtonRegistrar.Click
        Dim codigo = TextBoxRegistro.Text.Trim()
        Dim novaValidade = DecodificarDataComPC(codigo)

        ' A date equal to today passes, since only dates strictly before today are refused.
        If novaValidade = DateTime.MinValue OrElse novaValidade < DateTime.Today Then
            MessageBox.Show("Código inválido, expirado ou não pertence a este PC.", "Erro de Registro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' Salvar o código na chave de registro
        Using key = Registry.CurrentUser.CreateSubKey("Software\AppIndisponibilidade")
            key.SetValue("Licenca", codigo)
        End Using

        ' Salvar InstaladoEm com base na máquina e data atual
        Using key = Registry.CurrentUser.CreateSubKey("Software\SecGenAppInd")
            Dim machineName As String = Environment.MachineName
            Dim instaladoEm As String = CodificarDataComPC(DateTime.Today, machineName)
            key.SetValue("InstaladoEm", instaladoEm)
        End Using

        MessageBox.Show($"Registro efetuado com sucesso até {novaValidade:dd/MM/yyyy} neste PC ({Environment.MachineName}).", "Registro Concluído", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' The form closes only after both registry writes succeed.
        Me.Close()
    End Sub

    Public Function CodificarDataComPC(data As DateTime, machineName As String) As String
        Dim hex As String = data.Ticks.ToString("X")
        Dim texto As String = $"{hex}:{machineName}"
        Dim bytes = System.Text.Encoding.UTF8.GetBytes(texto)
        Return Convert.ToBase64String(bytes)
    End Function

    Public Function DecodificarDataComPC(codigo As String) As DateTime
        Try
            Dim bytes = Convert.FromBase64String(codigo.Trim())
            Dim texto = System.Text.Encoding.UTF8.GetString(bytes)
            ' An extra colon in the text yields more than two parts and the code is rejected.
            Dim partes = texto.Split(":"c)

            ' A code made for another machine name fails here even if its date is valid.
            If partes.Length <> 2 OrElse partes(1) <> Environment.MachineName Then
                Return DateTime.MinValue
            End If

            ' Bad hex, or ticks outside DateTime's range, throw and fall into the Catch below.
            Dim ticks As Long = Convert.ToInt64(partes(0), 16)
            Return New DateTime(ticks)
        Catch
            Return DateTime.MinValue
        End Try
    End Function

    Private Sub ButtonPagarPix_Click(sender As Object, e As EventArgs) Handles ButtonPagarPix.Click
        ' The payment form opens without blocking this one.
        Dim f As New FormPagamentoLicenca
        f.Show()
    End Sub
End Class
