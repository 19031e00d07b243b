''' <summary>
''' Best tour so far, shown by the smart search at each improvement while the message mode is on.
''' </summary>
Public Class Form2

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click 'Continua la ricerca
        Me.Close()
    End Sub
End Class
