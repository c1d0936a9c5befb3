' Lets the user edit a client ID, a client secret and a CPF, which are kept per Windows user under
' HKEY_CURRENT_USER\Software\AppIndisponibilidade. On load, the text boxes are filled from any
' values already stored. On save, the values are written back to the registry, copied into Form1's
' fields and the form closes.
Imports Microsoft.Win32

Public Class FormControles

    Private Sub ButtonSalvar_Click(sender As Object, e As EventArgs) Handles ButtonSalvar.Click
        ' CreateSubKey opens the key for writing and creates it first if it does not exist yet.
        Dim regKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\AppIndisponibilidade")
        If regKey IsNot Nothing Then
            ' Salva o conteúdo das TextBoxes
            regKey.SetValue("ClientID", TextBoxClientID.Text)
            regKey.SetValue("ClientSecret", TextBoxClientSecret.Text)
            regKey.SetValue("CPFUsuario", TextBoxCPFUsuario.Text)
            regKey.Close()

            ' Atualiza as variáveis no Form1
            Form1.CLIENT_ID = TextBoxClientID.Text
            Form1.CLIENT_SECRET = TextBoxClientSecret.Text
            Form1.CPF_USUARIO = TextBoxCPFUsuario.Text

            MessageBox.Show("Dados salvos com sucesso!", "Sucesso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            MessageBox.Show("Erro ao acessar o registro.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub FormControles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' OpenSubKey returns Nothing until the first save creates the key, so the boxes keep their
        ' initial text.
        Dim regKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\AppIndisponibilidade", False)
        If regKey IsNot Nothing Then
            ' Carrega os valores salvos e preenche as TextBoxes
            If regKey.GetValue("ClientID") IsNot Nothing Then
                TextBoxClientID.Text = regKey.GetValue("ClientID").ToString()
            End If
            If regKey.GetValue("ClientSecret") IsNot Nothing Then
                TextBoxClientSecret.Text = regKey.GetValue("ClientSecret").ToString()
            End If
            If regKey.GetValue("CPFUsuario") IsNot Nothing Then
                TextBoxCPFUsuario.Text = regKey.GetValue("CPFUsuario").ToString()
            End If
            regKey.Close()

        End If
    End Sub
End Class
