''' <summary>
''' Form whose only coded behavior is closing itself when Button1 is clicked.
''' </summary>
Public Class Help_Detail

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Close()

    End Sub
End Class
