Imports Microsoft.Win32
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' Janela principal: consulta um CPF/CNPJ na CNIB e monta o texto da certidão pelos modelos.
''' </summary>
Public Class Form1
    ' Credenciais do serviço; FormControles as atualiza ao salvar
    Public CLIENT_ID As String = ""
    Public CLIENT_SECRET As String = ""
    Public CPF_USUARIO As String = ""

    ''' <summary>
    ''' Opens the key read-only; when it does not exist yet, the three fields stay empty and
    ''' ButtonConsultar_Click stops at its credentials check.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Carrega as credenciais gravadas por FormControles
        Dim regKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\AppIndisponibilidade", False)
        If regKey IsNot Nothing Then
            CLIENT_ID = regKey.GetValue("ClientID", "").ToString()
            CLIENT_SECRET = regKey.GetValue("ClientSecret", "").ToString()
            CPF_USUARIO = regKey.GetValue("CPFUsuario", "").ToString()
            regKey.Close()
        End If
    End Sub

    ''' <summary>
    ''' The license is the encoded Licenca value under the same key as the credentials. It counts as
    ''' valid through the whole day it names, because the decoded date is compared with today at
    ''' midnight: a code for today passes, one for yesterday fails.
    ''' </summary>
    Private Function LicencaValida() As Boolean
        Dim chave = Registry.CurrentUser.OpenSubKey("Software\AppIndisponibilidade", False)
        If chave Is Nothing Then Return False

        Dim codigo As String = chave.GetValue("Licenca", "").ToString()
        chave.Close()

        ' Código ausente, inválido ou de outro PC decodifica como DateTime.MinValue
        Return ModLicenca.DecodificarDataComPC(codigo) >= DateTime.Today
    End Function

    Private Sub ButtonConsultar_Click(sender As Object, e As EventArgs) Handles ButtonConsultar.Click
        ' The license is checked before any input, so without a license not even an empty document
        ' is reported; FormRegistro opens modeless and the query is abandoned.
        If Not LicencaValida() Then
            MessageBox.Show("Licença ausente, inválida ou expirada. Registre o programa.", "Licença", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Dim f As New FormRegistro
            f.Show()
            Return
        End If

        ' Strips every non-digit, so "529.982.247-25" becomes "52998224725", and input made only
        ' of punctuation such as " ./- " becomes empty and is rejected below; no length or
        ' check-digit validation happens here.
        Dim documento As String = Regex.Replace(TextBoxDocumento.Text, "\D", "")
        If documento = "" Then
            MessageBox.Show("Informe o CPF ou CNPJ.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' The three values come from the public fields, not from a fresh registry read at click
        ' time.
        If CLIENT_ID = "" OrElse CLIENT_SECRET = "" OrElse CPF_USUARIO = "" Then
            MessageBox.Show("Preencha client_id, client_secret e cpfUsuario em Controles.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim resposta As JObject
        Try
            ' Both requests share one WebClient, so headers set for the token call persist:
            ' Content-Type is overwritten before the second call. Relative paths resolve against
            ' UrlBaseCnib, which needs a trailing slash for "oauth/token" to append to it instead
            ' of replacing its last segment.
            Using cliente As New WebClient With {.Encoding = Encoding.UTF8, .BaseAddress = My.Settings.UrlBaseCnib}
                ' Token OAuth com as credenciais do cliente
                cliente.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
                ' Both secrets are percent-escaped because the body is form-encoded; a refused
                ' login arrives as a WebException with the HTTP status in its message, caught
                ' below.
                Dim token = JObject.Parse(cliente.UploadString("oauth/token",
                    $"grant_type=client_credentials&client_id={Uri.EscapeDataString(CLIENT_ID)}&client_secret={Uri.EscapeDataString(CLIENT_SECRET)}"))

                ' Consulta do documento
                cliente.Headers(HttpRequestHeader.Authorization) = "Bearer " & token.Value(Of String)("access_token")
                cliente.Headers(HttpRequestHeader.ContentType) = "application/json"
                ' The user's CPF is sent with punctuation removed, the same way as the document.
                Dim pedido = JsonConvert.SerializeObject(New With {.documento = documento, .cpfUsuario = Regex.Replace(CPF_USUARIO, "\D", "")})
                resposta = JObject.Parse(cliente.UploadString("consulta", pedido))
            End Using
        Catch ex As Exception
            ' Any failure, whether network, HTTP status or unparsable JSON, ends the click here
            ' and leaves TextBoxResultado unchanged.
            MessageBox.Show("Erro na consulta:" & vbCrLf & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        Dim indisponivel = resposta.Value(Of Boolean)("indisponivel")
        Dim dataHora = resposta.Value(Of DateTime)("dataHora")

        ' Os modelos vêm do mesmo modelos.txt que FormModelos edita
        Dim modelo As String
        ' A hidden FormModelos instance serves only to load the templates into its text boxes; it
        ' is disposed at End Using without being shown.
        Using modelos As New FormModelos
            modelos.CarregarModelos()
            modelo = If(indisponivel, modelos.TextBoxModeloPositivo.Text, modelos.TextBoxModeloNegativo.Text)
        End Using

        ' Each placeholder is replaced literally, so a placeholder not listed here stays in the
        ' text as typed. With the test data, two orders turn {Protocolos} into
        ' "202401.0001.00000001-IA, 202403.0002.00000047-IA", {QtdOrdens} into "2", and {Data} and
        ' {Hora} come from the service's dataHora, not the local clock.
        TextBoxResultado.Text = modelo.
            Replace("{Indisponivel}", If(indisponivel, "SIM", "NÃO")).
            Replace("{Documento}", resposta.Value(Of String)("documento")).
            Replace("{Nome}", resposta.Value(Of String)("nome")).
            Replace("{Data}", dataHora.ToString("dd/MM/yyyy")).
            Replace("{Hora}", dataHora.ToString("HH:mm:ss")).
            Replace("{Hash}", resposta.Value(Of String)("hash")).
            Replace("{QtdOrdens}", resposta.Value(Of String)("quantidadeOrdens")).
            Replace("{Protocolos}", String.Join(", ", resposta("protocolos").Values(Of String)()))

        ' The toast only echoes the result already written to the text box; TestesConsulta finds
        ' it as a Label on this form whose text starts with "Resultado".
        If indisponivel Then
            UtilToast.MostrarToastMsg(Me, "Resultado: POSITIVO", Color.Red, 4000)
        Else
            UtilToast.MostrarToastMsg(Me, "Resultado: NEGATIVO", Color.Green, 4000)
        End If
    End Sub

    ''' <summary>
    ''' Each of these buttons opens a new modeless instance on every click, so repeated clicks give
    ''' several windows of the same kind.
    ''' </summary>
    Private Sub ButtonControles_Click(sender As Object, e As EventArgs) Handles ButtonControles.Click
        Dim f As New FormControles
        f.Show()
    End Sub

    Private Sub ButtonModelos_Click(sender As Object, e As EventArgs) Handles ButtonModelos.Click
        Dim f As New FormModelos
        f.Show()
    End Sub

    Private Sub ButtonRegistro_Click(sender As Object, e As EventArgs) Handles ButtonRegistro.Click
        Dim f As New FormRegistro
        f.Show()
    End Sub
End Class
