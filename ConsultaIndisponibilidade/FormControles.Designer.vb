<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormControles
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        TextBoxClientID = New TextBox()
        TextBoxClientSecret = New TextBox()
        TextBoxCPFUsuario = New TextBox()
        Label1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        ButtonSalvar = New Button()
        SuspendLayout()
        ' 
        ' TextBoxClientID
        ' 
        TextBoxClientID.Location = New Point(83, 37)
        TextBoxClientID.Name = "TextBoxClientID"
        TextBoxClientID.Size = New Size(131, 23)
        TextBoxClientID.TabIndex = 0
        ' 
        ' TextBoxClientSecret
        ' 
        TextBoxClientSecret.Location = New Point(83, 66)
        TextBoxClientSecret.Name = "TextBoxClientSecret"
        TextBoxClientSecret.Size = New Size(337, 23)
        TextBoxClientSecret.TabIndex = 1
        ' 
        ' TextBoxCPFUsuario
        ' 
        TextBoxCPFUsuario.Location = New Point(83, 95)
        TextBoxCPFUsuario.Name = "TextBoxCPFUsuario"
        TextBoxCPFUsuario.Size = New Size(131, 23)
        TextBoxCPFUsuario.TabIndex = 2
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(26, 40)
        Label1.Name = "Label1"
        Label1.Size = New Size(51, 15)
        Label1.TabIndex = 3
        Label1.Text = "client_id"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(5, 69)
        Label2.Name = "Label2"
        Label2.Size = New Size(72, 15)
        Label2.TabIndex = 4
        Label2.Text = "client_secret"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(13, 98)
        Label3.Name = "Label3"
        Label3.Size = New Size(64, 15)
        Label3.TabIndex = 5
        Label3.Text = "cpfUsuario"
        ' 
        ' ButtonSalvar
        ' 
        ButtonSalvar.Location = New Point(84, 131)
        ButtonSalvar.Name = "ButtonSalvar"
        ButtonSalvar.Size = New Size(75, 23)
        ButtonSalvar.TabIndex = 6
        ButtonSalvar.Text = "Salvar"
        ButtonSalvar.UseVisualStyleBackColor = True
        ' 
        ' FormControles
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(445, 247)
        Controls.Add(ButtonSalvar)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(TextBoxCPFUsuario)
        Controls.Add(TextBoxClientSecret)
        Controls.Add(TextBoxClientID)
        Name = "FormControles"
        Text = "Controles"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TextBoxClientID As TextBox
    Friend WithEvents TextBoxClientSecret As TextBox
    Friend WithEvents TextBoxCPFUsuario As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ButtonSalvar As Button
End Class
