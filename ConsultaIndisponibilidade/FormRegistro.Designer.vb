<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormRegistro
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
        LabelRegistro = New Label()
        TextBoxRegistro = New TextBox()
        ButtonRegistrar = New Button()
        Label2 = New Label()
        LabelNomePC = New Label()
        ButtonPagarPix = New Button()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(21, 149)
        Label1.Name = "Label1"
        Label1.Size = New Size(404, 15)
        Label1.TabIndex = 0
        Label1.Text = "Contato - Fulano de Tal - 00-90000-0000 - contato@suporte.example"
        ' 
        ' LabelRegistro
        ' 
        LabelRegistro.AutoSize = True
        LabelRegistro.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LabelRegistro.ForeColor = Color.Red
        LabelRegistro.Location = New Point(12, 9)
        LabelRegistro.Name = "LabelRegistro"
        LabelRegistro.Size = New Size(32, 15)
        LabelRegistro.TabIndex = 2
        LabelRegistro.Text = "-----"
        ' 
        ' TextBoxRegistro
        ' 
        TextBoxRegistro.Location = New Point(21, 92)
        TextBoxRegistro.Name = "TextBoxRegistro"
        TextBoxRegistro.Size = New Size(204, 23)
        TextBoxRegistro.TabIndex = 3
        ' 
        ' ButtonRegistrar
        ' 
        ButtonRegistrar.Location = New Point(234, 92)
        ButtonRegistrar.Name = "ButtonRegistrar"
        ButtonRegistrar.Size = New Size(112, 23)
        ButtonRegistrar.TabIndex = 4
        ButtonRegistrar.Text = "Registrar"
        ButtonRegistrar.UseVisualStyleBackColor = True
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(21, 43)
        Label2.Name = "Label2"
        Label2.Size = New Size(131, 15)
        Label2.TabIndex = 5
        Label2.Text = "Nome do Computador:"
        ' 
        ' LabelNomePC
        ' 
        LabelNomePC.AutoSize = True
        LabelNomePC.Location = New Point(158, 43)
        LabelNomePC.Name = "LabelNomePC"
        LabelNomePC.Size = New Size(27, 15)
        LabelNomePC.TabIndex = 6
        LabelNomePC.Text = "----"
        ' 
        ' ButtonPagarPix
        ' 
        ButtonPagarPix.Location = New Point(336, 9)
        ButtonPagarPix.Name = "ButtonPagarPix"
        ButtonPagarPix.Size = New Size(99, 23)
        ButtonPagarPix.TabIndex = 7
        ButtonPagarPix.Text = "Pagar com Pix"
        ButtonPagarPix.UseVisualStyleBackColor = True
        ' 
        ' FormRegistro
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(447, 173)
        Controls.Add(ButtonPagarPix)
        Controls.Add(LabelNomePC)
        Controls.Add(Label2)
        Controls.Add(ButtonRegistrar)
        Controls.Add(TextBoxRegistro)
        Controls.Add(LabelRegistro)
        Controls.Add(Label1)
        Name = "FormRegistro"
        Text = "Registro"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents LabelRegistro As Label
    Friend WithEvents TextBoxRegistro As TextBox
    Friend WithEvents ButtonRegistrar As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents LabelNomePC As Label
    Friend WithEvents ButtonPagarPix As Button
End Class
