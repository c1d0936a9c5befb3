''' <summary>
''' Shows a message label centered on a form, then removes and disposes it and its timer after the
''' given delay.
''' </summary>
Module UtilToast
    Public Sub MostrarToastMsg(hostForm As Form, mensagem As String, corBase As Color, tempoMs As Integer)
        ' Alpha 100 of 255 makes the background a partly transparent tint of corBase.
        Dim toast As New Label With {
            .Text = mensagem,
            .BackColor = Color.FromArgb(100, corBase),
            .ForeColor = Color.White,
            .AutoSize = False,
            .TextAlign = ContentAlignment.MiddleCenter,
            .Font = New Font("Segoe UI", 10, FontStyle.Bold),
            .Size = New Size(350, 40),
            .BorderStyle = BorderStyle.FixedSingle
        }

        ' Integer division centers the label; an 800-wide client area gives x = (800 - 350) \ 2 =
        ' 225.
        toast.Location = New Point(
            (hostForm.ClientSize.Width - toast.Width) \ 2,
            (hostForm.ClientSize.Height - toast.Height) \ 2
        )

        hostForm.Controls.Add(toast)
        hostForm.Controls.SetChildIndex(toast, 0)
        toast.BringToFront()

        Dim timer As New Timer With {.Interval = tempoMs}

        ' The first tick removes the label and stops and disposes the timer, so it fires only
        ' once.
        AddHandler timer.Tick, Sub()
                                   hostForm.Controls.Remove(toast)
                                   toast.Dispose()
                                   timer.Stop()
                                   timer.Dispose()
                               End Sub

        timer.Start()
    End Sub
End Module
