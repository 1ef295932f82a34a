Public Class AboutTests

    <Fact>
    Public Sub About_menu_in_Zakazky_opens_the_window_and_its_button_closes_it()
        Ui.Bezet(Sub()
                     Formy.Zakazky.Show()
                     Formy.Zakazky.miAbout.PerformClick()
                     Dim okno = Formy.About
                     Assert.True(okno.Visible)
                     Assert.Contains("Bottlenec", okno.Label1.Text)
                     okno.Button1.PerformClick()
                     Assert.True(okno.IsDisposed)
                 End Sub)
    End Sub
End Class
