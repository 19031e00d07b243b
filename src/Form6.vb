''' <summary>
''' Licence dialog opened by Form1's Button10, closed by its Button1.
''' </summary>
Public Class Form6

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click 'Chiudi
        Me.Close()
    End Sub
End Class
