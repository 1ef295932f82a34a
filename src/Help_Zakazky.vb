''' <summary>
''' Form that closes itself in response to a click on Button1.
''' </summary>
Public Class Help_Zakazky

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Close()

    End Sub
End Class
