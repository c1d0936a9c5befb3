Imports Microsoft.Win32
Imports System.Text

Module ModLicenca

    Public Function CodificarDataComPC(data As DateTime, machineName As String) As String
        Dim hex As String = data.Ticks.ToString("X") ' Converte ticks para hexadecimal
        Dim texto As String = $"{hex}:{machineName}" ' Concatena com o nome do computador
        Dim bytes = System.Text.Encoding.UTF8.GetBytes(texto) ' Converte para bytes
        Return Convert.ToBase64String(bytes) ' Codifica em Base64
    End Function

    Public Function DecodificarDataComPC(codigo As String) As DateTime
        Try
            Dim bytes = Convert.FromBase64String(codigo.Trim()) ' Decodifica Base64
            Dim texto = System.Text.Encoding.UTF8.GetString(bytes) ' Converte para string
            Dim partes = texto.Split(":"c) ' Divide em partes

            If partes.Length <> 2 OrElse partes(1) <> Environment.MachineName Then
                Return DateTime.MinValue ' Retorna mínima se não for válido
            End If

            Dim ticks As Long = Convert.ToInt64(partes(0), 16) ' Converte hex para long
            Return New DateTime(ticks) ' Cria DateTime a partir dos ticks

        Catch
            Return DateTime.MinValue ' Retorna mínima em caso de erro
        End Try
    End Function

    Public Sub RenovarLicenca(diasAdicionar As Integer)
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\AppIndisponibilidade") ' Cria ou abre a chave de registro

        Dim codigoAtual As String = TryCast(key.GetValue("Licenca"), String) ' Obtém o código de licença atual
        Dim dataAtual As DateTime = DateTime.Today ' Data atual

        If Not String.IsNullOrEmpty(codigoAtual) Then ' Se já houver uma licença registrada
            Dim dataLicencaAtual As DateTime = DecodificarDataComPC(codigoAtual) ' Decodifica a data de validade atual
            If dataLicencaAtual > DateTime.Today Then
                ' Caso ainda esteja válida, soma a partir da validade atual
                dataAtual = dataLicencaAtual
            End If
        End If

        Dim novaData As DateTime = dataAtual.AddDays(diasAdicionar) ' Calcula a nova data de validade
        Dim nomePC As String = Environment.MachineName ' Obtém o nome do computador
        Dim novoCodigo As String = CodificarDataComPC(novaData, nomePC) ' Codifica a nova data com o nome do PC

        key.SetValue("Licenca", novoCodigo) ' Salva o novo código de licença no registro
    End Sub

End Module
