''' <summary>
''' Form whose single handler closes the window once Button1 is clicked.
''' </summary>
Public Class Help_Optimalizace

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()

    End Sub
End Class
