<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormPagamentoLicenca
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
        components = New ComponentModel.Container()
        RadioButton1 = New RadioButton()
        RadioButton2 = New RadioButton()
        RadioButton3 = New RadioButton()
        PictureBoxQR = New PictureBox()
        ButtonGerarPix = New Button()
        TimerVerificacao = New System.Windows.Forms.Timer(components)
        LabelContador = New Label()
        TimerContador = New System.Windows.Forms.Timer(components)
        ButtonCancelar = New Button()
        ButtonCopiarCodigo = New Button()
        CType(PictureBoxQR, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' RadioButton1
        ' 
        RadioButton1.AutoSize = True
        RadioButton1.Location = New Point(42, 38)
        RadioButton1.Name = "RadioButton1"
        RadioButton1.Size = New Size(118, 19)
        RadioButton1.TabIndex = 0
        RadioButton1.TabStop = True
        RadioButton1.Text = "30 dias -  R$ 29,90"
        RadioButton1.UseVisualStyleBackColor = True
        ' 
        ' RadioButton2
        ' 
        RadioButton2.AutoSize = True
        RadioButton2.Location = New Point(42, 63)
        RadioButton2.Name = "RadioButton2"
        RadioButton2.Size = New Size(127, 19)
        RadioButton2.TabIndex = 1
        RadioButton2.TabStop = True
        RadioButton2.Text = "180 dias - R$ 149,90"
        RadioButton2.UseVisualStyleBackColor = True
        ' 
        ' RadioButton3
        ' 
        RadioButton3.AutoSize = True
        RadioButton3.Location = New Point(42, 88)
        RadioButton3.Name = "RadioButton3"
        RadioButton3.Size = New Size(127, 19)
        RadioButton3.TabIndex = 2
        RadioButton3.TabStop = True
        RadioButton3.Text = "365 dias - R$ 249,90"
        RadioButton3.UseVisualStyleBackColor = True
        ' 
        ' PictureBoxQR
        ' 
        PictureBoxQR.Location = New Point(316, 12)
        PictureBoxQR.Name = "PictureBoxQR"
        PictureBoxQR.Size = New Size(220, 220)
        PictureBoxQR.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBoxQR.TabIndex = 3
        PictureBoxQR.TabStop = False
        ' 
        ' ButtonGerarPix
        ' 
        ButtonGerarPix.Location = New Point(42, 113)
        ButtonGerarPix.Name = "ButtonGerarPix"
        ButtonGerarPix.Size = New Size(121, 23)
        ButtonGerarPix.TabIndex = 4
        ButtonGerarPix.Text = "Gerar QRCODE"
        ButtonGerarPix.UseVisualStyleBackColor = True
        ' 
        ' LabelContador
        ' 
        LabelContador.AutoSize = True
        LabelContador.ForeColor = Color.Red
        LabelContador.Location = New Point(316, 235)
        LabelContador.Name = "LabelContador"
        LabelContador.Size = New Size(16, 15)
        LabelContador.TabIndex = 5
        LabelContador.Text = "..."
        ' 
        ' TimerContador
        ' 
        TimerContador.Interval = 1000
        ' 
        ' ButtonCancelar
        ' 
        ButtonCancelar.Location = New Point(42, 142)
        ButtonCancelar.Name = "ButtonCancelar"
        ButtonCancelar.Size = New Size(121, 23)
        ButtonCancelar.TabIndex = 6
        ButtonCancelar.Text = "Cancelar QRCODE"
        ButtonCancelar.UseVisualStyleBackColor = True
        ' 
        ' ButtonCopiarCodigo
        ' 
        ButtonCopiarCodigo.Location = New Point(235, 12)
        ButtonCopiarCodigo.Name = "ButtonCopiarCodigo"
        ButtonCopiarCodigo.Size = New Size(75, 45)
        ButtonCopiarCodigo.TabIndex = 7
        ButtonCopiarCodigo.Text = "Copiar Codigo QR"
        ButtonCopiarCodigo.UseVisualStyleBackColor = True
        ' 
        ' FormPagamentoLicenca
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(552, 270)
        Controls.Add(ButtonCopiarCodigo)
        Controls.Add(ButtonCancelar)
        Controls.Add(LabelContador)
        Controls.Add(ButtonGerarPix)
        Controls.Add(PictureBoxQR)
        Controls.Add(RadioButton3)
        Controls.Add(RadioButton2)
        Controls.Add(RadioButton1)
        Name = "FormPagamentoLicenca"
        Text = "Pagamento da Licença"
        CType(PictureBoxQR, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents PictureBoxQR As PictureBox
    Friend WithEvents ButtonGerarPix As Button
    Friend WithEvents TimerVerificacao As System.Windows.Forms.Timer
    Friend WithEvents LabelContador As Label
    Friend WithEvents TimerContador As System.Windows.Forms.Timer
    Friend WithEvents ButtonCancelar As Button
    Friend WithEvents ButtonCopiarCodigo As Button
End Class
