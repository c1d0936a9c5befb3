<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormModelos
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
        TextBoxModeloPositivo = New TextBox()
        TextBoxModeloNegativo = New TextBox()
        ButtonSalvar = New Button()
        Label1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        SuspendLayout()
        ' 
        ' TextBoxModeloPositivo
        ' 
        TextBoxModeloPositivo.Location = New Point(12, 33)
        TextBoxModeloPositivo.Multiline = True
        TextBoxModeloPositivo.Name = "TextBoxModeloPositivo"
        TextBoxModeloPositivo.Size = New Size(776, 93)
        TextBoxModeloPositivo.TabIndex = 6
        ' 
        ' TextBoxModeloNegativo
        ' 
        TextBoxModeloNegativo.Location = New Point(12, 163)
        TextBoxModeloNegativo.Multiline = True
        TextBoxModeloNegativo.Name = "TextBoxModeloNegativo"
        TextBoxModeloNegativo.Size = New Size(776, 93)
        TextBoxModeloNegativo.TabIndex = 7
        ' 
        ' ButtonSalvar
        ' 
        ButtonSalvar.Location = New Point(713, 333)
        ButtonSalvar.Name = "ButtonSalvar"
        ButtonSalvar.Size = New Size(75, 23)
        ButtonSalvar.TabIndex = 8
        ButtonSalvar.Text = "Salvar"
        ButtonSalvar.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(12, 259)
        Label1.Name = "Label1"
        Label1.Size = New Size(538, 15)
        Label1.TabIndex = 9
        Label1.Text = "Use variáveis: {Indisponivel}, {Documento}, {Nome}, {Data}, {Hora}, {Hash}, {QtdOrdens}, {Protocolos}"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(12, 15)
        Label2.Name = "Label2"
        Label2.Size = New Size(93, 15)
        Label2.TabIndex = 10
        Label2.Text = "Modelo Positivo"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(12, 145)
        Label3.Name = "Label3"
        Label3.Size = New Size(99, 15)
        Label3.TabIndex = 11
        Label3.Text = "Modelo Negativo"
        ' 
        ' FormModelos
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(800, 450)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(ButtonSalvar)
        Controls.Add(TextBoxModeloNegativo)
        Controls.Add(TextBoxModeloPositivo)
        Name = "FormModelos"
        Text = "FormModelos"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TextBoxModeloPositivo As TextBox
    Friend WithEvents TextBoxModeloNegativo As TextBox
    Friend WithEvents ButtonSalvar As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
End Class
