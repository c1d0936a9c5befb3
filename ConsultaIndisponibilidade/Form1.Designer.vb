<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Label1 = New Label()
        TextBoxDocumento = New TextBox()
        ButtonConsultar = New Button()
        TextBoxResultado = New TextBox()
        ButtonControles = New Button()
        ButtonModelos = New Button()
        ButtonRegistro = New Button()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(12, 15)
        Label1.Name = "Label1"
        Label1.Size = New Size(62, 15)
        Label1.TabIndex = 0
        Label1.Text = "CPF/CNPJ:"
        ' 
        ' TextBoxDocumento
        ' 
        TextBoxDocumento.Location = New Point(80, 12)
        TextBoxDocumento.Name = "TextBoxDocumento"
        TextBoxDocumento.Size = New Size(180, 23)
        TextBoxDocumento.TabIndex = 1
        ' 
        ' ButtonConsultar
        ' 
        ButtonConsultar.Location = New Point(266, 11)
        ButtonConsultar.Name = "ButtonConsultar"
        ButtonConsultar.Size = New Size(90, 25)
        ButtonConsultar.TabIndex = 2
        ButtonConsultar.Text = "Consultar"
        ButtonConsultar.UseVisualStyleBackColor = True
        ' 
        ' TextBoxResultado
        ' 
        TextBoxResultado.Location = New Point(12, 48)
        TextBoxResultado.Multiline = True
        TextBoxResultado.Name = "TextBoxResultado"
        TextBoxResultado.ReadOnly = True
        TextBoxResultado.ScrollBars = ScrollBars.Vertical
        TextBoxResultado.Size = New Size(776, 390)
        TextBoxResultado.TabIndex = 3
        ' 
        ' ButtonControles
        ' 
        ButtonControles.Location = New Point(518, 11)
        ButtonControles.Name = "ButtonControles"
        ButtonControles.Size = New Size(85, 25)
        ButtonControles.TabIndex = 4
        ButtonControles.Text = "Controles"
        ButtonControles.UseVisualStyleBackColor = True
        ' 
        ' ButtonModelos
        ' 
        ButtonModelos.Location = New Point(609, 11)
        ButtonModelos.Name = "ButtonModelos"
        ButtonModelos.Size = New Size(85, 25)
        ButtonModelos.TabIndex = 5
        ButtonModelos.Text = "Modelos"
        ButtonModelos.UseVisualStyleBackColor = True
        ' 
        ' ButtonRegistro
        ' 
        ButtonRegistro.Location = New Point(700, 11)
        ButtonRegistro.Name = "ButtonRegistro"
        ButtonRegistro.Size = New Size(88, 25)
        ButtonRegistro.TabIndex = 6
        ButtonRegistro.Text = "Registro"
        ButtonRegistro.UseVisualStyleBackColor = True
        ' 
        ' Form1
        ' 
        AcceptButton = ButtonConsultar
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(800, 450)
        Controls.Add(ButtonRegistro)
        Controls.Add(ButtonModelos)
        Controls.Add(ButtonControles)
        Controls.Add(TextBoxResultado)
        Controls.Add(ButtonConsultar)
        Controls.Add(TextBoxDocumento)
        Controls.Add(Label1)
        Name = "Form1"
        Text = "Consulta Indisponibilidade"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxDocumento As TextBox
    Friend WithEvents ButtonConsultar As Button
    Friend WithEvents TextBoxResultado As TextBox
    Friend WithEvents ButtonControles As Button
    Friend WithEvents ButtonModelos As Button
    Friend WithEvents ButtonRegistro As Button
End Class
